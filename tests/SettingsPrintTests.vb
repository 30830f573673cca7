Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection
Imports Esekisan

''' <summary>
''' The settings (Setting_F from the main window's 分類マスタ button: company, tax, options, category
''' name, opening the master, log; Kaisya_F; FilePath) and the print
''' of an estimate (F_print from the main window's 印刷 button, with PrintSet_f, SpKoumokuForm,
''' Printprev and the pages MitumoriPrint builds), on an estimate P001 with two work items and five
''' lines. No test needs a printer: the pages are drawn on bitmaps as the print system would ask.
''' </summary>
Public Class SettingsPrintTests

    ' P001: 電灯設備工事 15,000 + 102,000 + 3,600 = 120,600 and 動力設備工事 57,600 + 185,000 = 242,600
    ' (363,200 in all); man-hours 6.4 and 4.25 at the rate's 25,000 give labour of 160,000 + 106,300.
    Private Const EstimateSql As String =
        "INSERT INTO 見積マスタ (見積コード, 見積件名, 提出先, 担当者, 月日, ZeiFlg) VALUES ('P001', '工場電気設備工事', 'サンプル建設', '佐藤', '2024-05-01 00:00:00', 1);" &
        "INSERT INTO 計算基準 (原価労務単価, 提出労務単価, 見積コード) VALUES (20000, 25000, 'P001');" &
        "INSERT INTO 工事項目マスタ (工事項目コード, Node, 見積コード, 工事項目, 工事項目順番, 数量, 単位) VALUES (1, '\', 'P001', '電灯設備工事', 1, 1, '式');" &
        "INSERT INTO 工事項目マスタ (工事項目コード, Node, 見積コード, 工事項目, 工事項目順番, 数量, 単位) VALUES (2, '\', 'P001', '動力設備工事', 2, 1, '式');" &
        "INSERT INTO 材料集計表 (見積コード, 工事項目コード, 材料番号, 分類コード, 材料名, 規格, 原価数量, 単位, 原価単価, 工量, 提出数量, 提出単価) VALUES " &
        "('P001', 1, 1, 'A001', 'VVFケーブル', '2.0mm-3C', 100, 'm', 150, 0.02, 100, 150), ('P001', 1, 2, 'A001', 'LED照明器具', '40W形', 12, '台', 8500, 0.3, 12, 8500), " &
        "('P001', 1, 3, 'A001', 'スイッチ', '片切', 8, '個', 450, 0.1, 8, 450), ('P001', 2, 1, 'A001', 'CVケーブル', '22sq-3C', 45, 'm', 1280, 0.05, 45, 1280), " &
        "('P001', 2, 2, 'A001', '動力盤', '3φ200V', 1, '面', 185000, 2, 1, 185000);"

    Private Const Company As String =
        "[Company]" & vbLf & "Co_name=株式会社テスト電設" & vbLf & "Co_Titol=代表取締役" & vbLf & "Co_PreName=山田太郎" & vbLf &
        "Co_Address1=東京都千代田区1-2-3" & vbLf & "Co_Tel=03-1234-5678" & vbLf & "Co_Yuubin=100-0001" & vbLf

    ''' <summary>
    ''' 会社情報 typed in the settings is saved to the office file after the question, read again by the
    ''' next settings window, shown by the layout dialog and written on the cover.
    ''' </summary>
    <Fact>
    Public Sub CompanyInformationIsSavedAndShownInTheLayoutAndOnTheCover()
        UiThread.Run(Sub()
                         ' The empty office text means every company value the later dialogs and
                         ' cover show can only come from what this settings window saves.
                         Dim estimateFile As String = Start("company", "")
                         Dim main As Main_F = StartMain()
                         Try
                             ' The hook is registered before the toolbar click that opens the
                             ' window. Its action is posted with BeginInvoke, so it runs once the
                             ' window's message loop is pumping, and then 閉じる lets the opening
                             ' click return.
                             OnSettings(Sub(f)
                                            f.TextBox1.Text = "株式会社テスト電設"
                                            f.TextBox3.Text = "山田太郎"
                                            f.TextBox7.Text = "03-1234-5678"
                                            f.TextBox14.Text = "100-0001"
                                        End Sub)
                             ' The assertion expects exactly one message: the save question raised
                             ' because the four company fields were changed.
                             main.ToolStripButton7.PerformClick()
                             Assert.Equal({"会社情報の変更内容を保存しますか？"}, Messages)

                             Dim shown As String = Nothing
                             ' The second opening reads the saved fields back. Assert.Single then
                             ' shows that closing it unchanged asked nothing further.
                             OnSettings(Sub(f) shown = f.TextBox1.Text & " " & f.TextBox7.Text)
                             main.ToolStripButton7.PerformClick()
                             Assert.Equal("株式会社テスト電設 03-1234-5678", shown)
                             Assert.Single(Messages)

                             Dim labels As String = Nothing
                             OnPrint(Sub(f)
                                         ' The layout dialog is opened by F_print's Button1 from
                                         ' inside the print hook. Its own action is posted again
                                         ' with BeginInvoke, so it runs inside the layout dialog's
                                         ' loop rather than before the dialog exists.
                                         OnForm(Of PrintSet_f)(Sub(p) p.BeginInvoke(New Action(Sub()
                                                                                                   ' Hidden labels are left out of the join. The
                                                                                                   ' expected string therefore checks both which of the
                                                                                                   ' four labels are visible and their text, including
                                                                                                   ' the Tel: and 〒 prefixes the dialog adds.
                                                                                                   labels = String.Join(" ", {p.Label4, p.Label6, p.Label7, p.Label49}.Where(Function(l) l.Visible).Select(Function(l) l.Text))
                                                                                                   p.Button10.PerformClick()
                                                                                               End Sub)))
                                         f.Button1.PerformClick()
                                     End Sub)
                             main.Button3.PerformClick()
                             Assert.Equal("株式会社テスト電設 山田太郎 Tel:03-1234-5678 〒100-0001", labels)

                             ' Pages builds the cover data straight from the estimate file without
                             ' any dialog, and CoText is read through Field. Empty entries are
                             ' filtered out because only these four company values were ever set.
                             Dim prt As MitumoriPrint = Pages(estimateFile)
                             Assert.Equal({"株式会社テスト電設", "山田太郎", "Tel:03-1234-5678", "〒100-0001"}, Field(Of String())(prt, "CoText").Where(Function(s) s <> ""))
                         Finally
                             CloseMain(main)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' 消費税率: not a number, 0 and 31 are refused with the form's message, letters can't be typed, 8
    ''' is kept, and the tax that the totals with tax add follows it.
    ''' </summary>
    <Fact>
    Public Sub TaxRateOutsideOneToThirtyIsRefusedAndEightIsUsed()
        UiThread.Run(Sub()
                         ' Start resets sekisan.Zei to 0.1, so the 0.08 checked below can only
                         ' have come from the settings window.
                         Start("tax", "")
                         Dim main As Main_F = StartMain()
                         Try
                             Dim refused As New List(Of Boolean)
                             Dim letterTyped As Boolean
                             OnSettings(Sub(f)
                                            ' Each candidate is set and validated in turn, and a
                                            ' Cancel of True counts as refused. "abc", "0" and
                                            ' "31" give True and "8" gives False, which makes
                                            ' {True, True, True, False}. The three refusals each
                                            ' add the same message.
                                            For Each rate As String In {"abc", "0", "31", "8"}
                                                f.TextBox13.Text = rate
                                                Dim e As New System.ComponentModel.CancelEventArgs
                                                Raise(f.TextBox13, "OnValidating", e)
                                                refused.Add(e.Cancel)
                                            Next
                                            ' letterTyped is True only when the KeyPress handler
                                            ' leaves Handled unset. The assertion expects False,
                                            ' meaning the letter is swallowed.
                                            Dim key As New KeyPressEventArgs("a"c)
                                            Raise(f.TextBox13, "OnKeyPress", key)
                                            letterTyped = Not key.Handled
                                        End Sub)
                             main.ToolStripButton7.PerformClick()
                             Assert.Equal({True, True, True, False}, refused)
                             Assert.Equal(Enumerable.Repeat("30以下の数値を入れてください", 3), Messages)
                             Assert.False(letterTyped)
                             ' The rate typed as a percentage is stored as a fraction: 8 becomes
                             ' the text "0.08" under Main_F/zei and 0.08F in sekisan.Zei.
                             Assert.Equal("0.08", INI.ReadINI("Main_F", "zei", ""))
                             Assert.Equal(0.08F, sekisan.Zei)
                             ' 363,200 is P001's total from EstimateSql, and 363,200 × 0.08 =
                             ' 29,056.
                             Assert.Equal(29056, sekisan.ZeiCal(363200))
                         Finally
                             CloseMain(main)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' The options: the update check and the automatic authentication set on are still on when the
    ''' settings open again (opening them used to write both off), and the drag confirmation set off
    ''' is saved when they close.
    ''' </summary>
    <Fact>
    Public Sub OptionsKeepTheirStateWhenTheSettingsOpenAgain()
        UiThread.Run(Sub()
                         Start("options", "")
                         Dim main As Main_F = StartMain()
                         Try
                             OnSettings(Sub(f)
                                            ' CheckBox6 is switched off and back on so that its
                                            ' change handling runs for both states, and its final
                                            ' on state is what must survive.
                                            f.CheckBox4.Checked = True
                                            f.CheckBox7.Checked = False
                                            f.CheckBox6.Checked = False
                                            f.CheckBox6.Checked = True
                                        End Sub)
                             main.ToolStripButton7.PerformClick()
                             Dim shown As Boolean() = Nothing
                             ' The second opening must show the states stored by the first, {True,
                             ' False, True}, not states written when the window loads.
                             OnSettings(Sub(f) shown = {f.CheckBox4.Checked, f.CheckBox7.Checked, f.CheckBox6.Checked})
                             main.ToolStripButton7.PerformClick()
                             Assert.Equal({True, False, True}, shown)
                             ' The options are kept as the strings "True" and "False" in the
                             ' program INI, under the Setting_F and Authentication sections.
                             Assert.Equal("True", INI.ReadINI("Setting_F", "VerChk", ""))
                             Assert.Equal("False", INI.ReadINI("Setting_F", "DragChk", ""))
                             Assert.Equal("True", INI.ReadINI("Authentication", "Chk", ""))
                         Finally
                             CloseMain(main)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' 分類マスタ tab: clearing the selected category's name turns 更新 and 削除 off, so a category
    ''' can't be renamed to nothing; typing a name over the selected one leaves 更新 on. A name with
    ''' no code leaves 追加 off; with a new code it turns 追加 on.
    ''' </summary>
    <Fact>
    Public Sub ClearedCategoryCodeOrNameCannotBeSaved()
        UiThread.Run(Sub()
                         Start("category", "")
                         Dim main As Main_F = StartMain()
                         Try
                             Dim buttons As New List(Of Boolean)
                             OnSettings(Sub(f)
                                            ' TabPage4 is the category tab. The grid's row 2
                                            ' becomes the selected category.
                                            f.TabControl1.SelectedTab = f.TabPage4
                                            ' Setting CurrentCell does not raise CellClick. The
                                            ' click handler, which fills the text boxes from the
                                            ' row, is therefore raised directly for the same cell
                                            ' (column 0, row 2).
                                            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(2).Cells(0)
                                            Raise(f.DataGridView1, "OnCellClick", New DataGridViewCellEventArgs(0, 2))
                                            ' The recorded order is: Button3 and Button5 with a
                                            ' typed name (True, True), then both with the name
                                            ' cleared (False, False). After that comes Button4
                                            ' with no code (False), then Button4 with code "011"
                                            ' (True).
                                            f.TextBox12.Text = "電線管類"
                                            buttons.AddRange({f.Button3.Enabled, f.Button5.Enabled})
                                            f.TextBox12.Text = ""
                                            buttons.AddRange({f.Button3.Enabled, f.Button5.Enabled})
                                            f.TextBox11.Text = ""
                                            f.TextBox12.Text = "電線管類"
                                            ' Button4's state is tested after TextBox12's
                                            ' validation is raised, once with TextBox11 empty and
                                            ' once after "011" is typed. Validation is raised
                                            ' again after the code changes so the state is worked
                                            ' out afresh.
                                            Raise(f.TextBox12, "OnValidating", New System.ComponentModel.CancelEventArgs())
                                            buttons.Add(f.Button4.Enabled)
                                            f.TextBox11.Text = "011"
                                            Raise(f.TextBox12, "OnValidating", New System.ComponentModel.CancelEventArgs())
                                            buttons.Add(f.Button4.Enabled)
                                        End Sub)
                             main.ToolStripButton7.PerformClick()
                             Assert.Equal({True, True, False, False, False, True}, buttons)
                         Finally
                             CloseMain(main)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Kaisya_F, opened from the layout dialog's 会社情報の編集: the edited name is saved after the
    ''' question and the layout shows it.
    ''' </summary>
    <Fact>
    Public Sub CompanyEditorChangesTheLayout()
        UiThread.Run(Sub()
                         ' With Company written to Office.ini, the layout dialog first shows
                         ' 株式会社テスト電設 in Label4.
                         Dim estimateFile As String = Start("kaisya", Company)
                         Dim main As Main_F = StartMain()
                         Try
                             Dim before As String = Nothing, after As String = Nothing
                             OnPrint(Sub(f)
                                         OnForm(Of PrintSet_f)(Sub(p) p.BeginInvoke(New Action(Sub()
                                                                                                   before = p.Label4.Text
                                                                                                   ' The Kaisya_F hook is registered inside the layout
                                                                                                   ' action, before Button24 opens that editor. Its
                                                                                                   ' nested BeginInvoke makes the rename and Button1
                                                                                                   ' run inside the editor's own loop.
                                                                                                   OnForm(Of Kaisya_F)(Sub(k) k.BeginInvoke(New Action(Sub()
                                                                                                                                                          k.TextBox1.Text = "有限会社新社名"
                                                                                                                                                          k.Button1.PerformClick()
                                                                                                                                                      End Sub)))
                                                                                                   p.Button24.PerformClick()
                                                                                                   ' Label4 is read only after Button24's click
                                                                                                   ' returns, that is after the editor has closed. It
                                                                                                   ' therefore shows the layout dialog's text as
                                                                                                   ' refreshed from the saved name.
                                                                                                   after = p.Label4.Text
                                                                                                   p.Button10.PerformClick()
                                                                                               End Sub)))
                                         f.Button1.PerformClick()
                                     End Sub)
                             main.Button3.PerformClick()
                             Assert.Equal({"株式会社テスト電設", "有限会社新社名"}, {before, after})
                             Assert.Equal({"会社情報の変更内容を保存しますか？"}, Messages)
                             ' A fresh Pages call rereads the office file, so the cover's first
                             ' company line is the new name.
                             Assert.Equal("有限会社新社名", Field(Of String())(Pages(estimateFile), "CoText")(0))
                         Finally
                             CloseMain(main)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' 登録フォルダ: dropped folders are listed, moved, deleted and kept for the next opening (ten at
    ''' most); a double click hands the folder to the desktop's opener (xdg-open here), and one that
    ''' is gone is refused.
    ''' </summary>
    <Fact>
    Public Sub FolderListKeepsDroppedFoldersAndOpensThem()
        UiThread.Run(Sub()
                         Dim estimateFile As String = Start("folders", "")
                         Dim dir As String = Path.GetDirectoryName(estimateFile)
                         ' Two folders are made. "gone" is listed and then deleted later to reach
                         ' the missing-folder path.
                         Dim first As String = Directory.CreateDirectory(Path.Combine(dir, "見積フォルダ")).FullName
                         Dim second As String = Directory.CreateDirectory(Path.Combine(dir, "gone")).FullName
                         Dim oldPath As String = Nothing
                         ' The Finally block puts PATH back from oldPath, so FakeOpener changes
                         ' PATH. The returned file is where the opener's argument is expected to
                         ' appear.
                         Dim opened As String = FakeOpener(dir, "folders", oldPath)
                         Dim main As Main_F = StartMain()
                         Try
                             ' Twelve folders are dropped in all: first, second and
                             ' folder1..folder10.
                             Dim others As String() = Enumerable.Range(1, 10).Select(Function(n) Directory.CreateDirectory(Path.Combine(dir, "folder" & n)).FullName).ToArray()
                             OnFolders(Sub(f)
                                           ' The DragDrop handler is raised directly with a
                                           ' FileDrop data object holding the twelve full paths,
                                           ' in drop order.
                                           Raise(f.ListBox1, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {first, second}.Concat(others).ToArray()), 0, 10, 10, DragDropEffects.Copy, DragDropEffects.Copy))
                                           ' Moving index 1 puts second at the top. Deleting the
                                           ' new index 2 removes folder1, leaving eleven. The
                                           ' reopened list expects ten: second, first and
                                           ' folder2..folder9.
                                           f.ListBox1.SelectedIndex = 1
                                           f.Button2.PerformClick()
                                           f.ListBox1.SelectedIndex = 2
                                           f.ToolStripMenuItem2.PerformClick()
                                       End Sub)
                             main.ToolStripButton4.PerformClick()
                             ' The folder is deleted only after the list has been closed and
                             ' saved, so it is still listed when the window opens again.
                             Directory.Delete(second)

                             Dim listed As String() = Nothing
                             Dim failure As Exception = Nothing
                             OnFolders(Sub(f)
                                           listed = f.ListBox1.Items.Cast(Of String).ToArray()
                                           ' Handlers raised through reflection throw a
                                           ' TargetInvocationException. The inner exception is
                                           ' kept so that Assert.Null shows the double-click
                                           ' handling itself threw nothing.
                                           Try
                                               ' Index 1 is the deleted folder and must give the
                                               ' not-found message. Index 0 is first and must go to
                                               ' the opener.
                                               f.ListBox1.SelectedIndex = 1
                                               Raise(f.ListBox1, "OnDoubleClick", EventArgs.Empty)
                                               f.ListBox1.SelectedIndex = 0
                                               Raise(f.ListBox1, "OnDoubleClick", EventArgs.Empty)
                                           Catch ex As TargetInvocationException
                                               failure = ex.InnerException
                                           End Try
                                       End Sub)
                             main.ToolStripButton4.PerformClick()
                             Assert.Null(failure)
                             Assert.Equal({second, first}.Concat(others.Skip(1).Take(8)), listed)
                             Assert.Equal({"指定したフォルダがありません"}, Messages)
                             ' The opener runs outside the test, so WaitFor polls until the file
                             ' holds first's path.
                             WaitFor(Function() System.IO.File.Exists(opened) AndAlso System.IO.File.ReadAllText(opened).Trim() = first, what:="the folder to be opened")
                         Finally
                             Environment.SetEnvironmentVariable("PATH", oldPath)
                             CloseMain(main)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' logファイルを開く: the program's log file is handed to the desktop's opener (xdg-open here).
    ''' </summary>
    <Fact>
    Public Sub LogFileButtonOpensTheLog()
        UiThread.Run(Sub()
                         Dim estimateFile As String = Start("log", "")
                         Dim oldPath As String = Nothing
                         Dim opened As String = FakeOpener(Path.GetDirectoryName(estimateFile), "log", oldPath)
                         Dim main As Main_F = StartMain()
                         Try
                             Dim failure As Exception = Nothing
                             OnSettings(Sub(f)
                                            f.TabControl1.SelectedTab = f.TabPage5
                                            Try
                                                ' Any exception from the button is caught and kept,
                                                ' so the failure is reported by the assertion rather
                                                ' than inside the window's loop.
                                                f.Button13.PerformClick()
                                            Catch ex As Exception
                                                failure = ex
                                            End Try
                                        End Sub)
                             main.ToolStripButton7.PerformClick()
                             Assert.Null(failure)
                             ' The expected path is the one the application log's default file
                             ' writer uses.
                             Dim logFile As String = Esekisan.My.MyProject.Application.Log.DefaultFileLogWriter.FullLogFileName
                             WaitFor(Function() System.IO.File.Exists(opened) AndAlso System.IO.File.ReadAllText(opened).Trim() = logFile, what:="the log to be opened")
                         Finally
                             Environment.SetEnvironmentVariable("PATH", oldPath)
                             CloseMain(main)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' マスタファイルをエクセルで開く on the settings' master tab hands the master the settings name to
    ''' the desktop's opener (xdg-open here).
    ''' </summary>
    <Fact>
    Public Sub MasterTabOpensTheMaster()
        UiThread.Run(Sub()
                         Dim estimateFile As String = Start("master", "")
                         Dim dir As String = Path.GetDirectoryName(estimateFile)
                         Dim oldPath As String = Nothing
                         Dim opened As String = FakeOpener(dir, "master", oldPath)
                         Dim main As Main_F = StartMain()
                         Try
                             ' An empty master.xlsx is enough, since only its path is handed on.
                             ' The INI entry is written before the settings open so that Button8
                             ' finds it.
                             Dim master As String = Path.Combine(dir, "master.xlsx")
                             System.IO.File.WriteAllText(master, "")
                             INI.WriteINI("ZaiMaster", "MasFileName", master)
                             OnSettings(Sub(f)
                                            f.TabControl1.SelectedTab = f.TabPage3
                                            f.Button8.PerformClick()
                                        End Sub)
                             main.ToolStripButton7.PerformClick()
                             WaitFor(Function() System.IO.File.Exists(opened) AndAlso System.IO.File.ReadAllText(opened).Trim() = master, what:="the master to be opened")
                         Finally
                             Environment.SetEnvironmentVariable("PATH", oldPath)
                             CloseMain(main)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' 印刷: the special lines set in SpKoumokuForm (which is given the labour and estimate totals) are
    ''' added to the amount; the preview records the print date, which the list then shows, and
    ''' builds the cover, the summary and one detail page a work item.
    ''' </summary>
    <Fact>
    Public Sub PrintAddsTheSpecialLinesAndRecordsThePrintDate()
        UiThread.Run(Sub()
                         Dim estimateFile As String = Start("print", Company)
                         Dim main As Main_F = StartMain()
                         Try
                             Dim given As String = Nothing, amounts As String = Nothing, pageCount As Integer
                             OnPrint(Sub(f)
                                         ' The SpKoumokuForm hook is registered before F_print's
                                         ' Button2 opens it. Label5 and Label6 are read before any
                                         ' input, to capture the labour and estimate totals the
                                         ' form is given.
                                         OnForm(Of SpKoumokuForm)(Sub(s) s.BeginInvoke(New Action(Sub()
                                                                                                      given = s.Label5.Text & " " & s.Label6.Text
                                                                                                      s.TextBox1.Text = "出精値引き"
                                                                                                      s.CheckBox1.Checked = True
                                                                                                      ' The two checked special lines add −3,200 + 12,000
                                                                                                      ' = 8,800.
                                                                                                      s.TextBox11.Text = "-3,200"
                                                                                                      s.TextBox2.Text = "安全対策費"
                                                                                                      s.CheckBox2.Checked = True
                                                                                                      s.TextBox12.Text = "12,000"
                                                                                                      s.OK_Button.PerformClick()
                                                                                                  End Sub)))
                                         f.Button2.PerformClick()
                                         ' Label7 holds the estimate's 363,200, and Label11 holds
                                         ' it plus the special lines: 363,200 + 8,800 = 372,000.
                                         amounts = f.Label7.Text & " " & f.Label11.Text
                                         ' The Printprev hook reads sekisan.Page while the preview
                                         ' is open, after the preview has built its pages, and
                                         ' OK_Button then closes it.
                                         OnForm(Of Printprev)(Sub(p) p.BeginInvoke(New Action(Sub()
                                                                                                  pageCount = sekisan.Page
                                                                                                  Pump(1)
                                                                                                  p.OK_Button.PerformClick()
                                                                                              End Sub)))
                                         f.Button3.PerformClick()
                                     End Sub)
                             main.Button3.PerformClick()
                             ' 266,300 is the labour total (160,000 + 106,300) given with the
                             ' 25,000 rate. 363,200 is the estimate total; both come from the
                             ' figures at the top of the class.
                             Assert.Equal("266,300 363,200", given)
                             Assert.Equal("363,200 372,000", amounts)
                             Assert.Equal(4, pageCount)
                             ' The preview writes today's date into 見積マスタ.印刷月日.
                             Assert.Equal(Date.Today, CDate(Query(estimateFile, "SELECT 印刷月日 FROM 見積マスタ WHERE 見積コード = 'P001'").Rows(0)(0)))
                             Dim listRow As DataGridViewRow = Find(Of DataGridView)(main, "DataGridView1").CurrentRow
                             ' Both dates are formatted as yyyy/MM/dd, so the comparison ignores
                             ' any time part the list cell may carry.
                             Assert.Equal({"P001", Date.Today.ToString("yyyy/MM/dd")}, {CStr(listRow.Cells("見積コード").Value), CDate(listRow.Cells("印刷月日").Value).ToString("yyyy/MM/dd")})
                         Finally
                             CloseMain(main)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' The pages follow the estimate: 4 pages and the estimate's total (plus the special lines) on the
    ''' cover; 30 more lines in a work item give its detail a second page and a larger total.
    ''' </summary>
    <Fact>
    Public Sub PageCountAndCoverTotalFollowTheEstimate()
        UiThread.Run(Sub()
                         Dim estimateFile As String = Start("pages", Company)
                         Dim prt As MitumoriPrint = Pages(estimateFile)
                         ' Four pages are the cover, the summary, and one detail page each for the
                         ' two work items.
                         Assert.Equal(4, sekisan.Page)
                         ' Total adds submitted quantity × price: 15,000 + 102,000 + 3,600 +
                         ' 57,600 + 185,000 = 363,200.
                         Assert.Equal(363200L, prt.Total())
                         prt.SpNames.Add("出精値引き")
                         prt.SpKingaku.Add(-3200)
                         ' The special lines are added to the total: 363,200 − 3,200 = 360,000.
                         Assert.Equal(360000L, prt.Total())
                         ' Every page is drawn once, so any failure to draw a page fails the test.
                         ' Each bitmap is disposed at once.
                         For p As Integer = 1 To sekisan.Page
                             Draw(prt, p, True).Dispose()
                         Next

                         ' Thirty 端子 lines (1 × 100 each, material numbers 3 to 32) go to work
                         ' item 2. They add 3,000 to the total, giving 366,200, and make that
                         ' item's detail run onto a second page, giving five pages.
                         Exec(estimateFile, Enumerable.Range(3, 30).Select(Function(n) "INSERT INTO 材料集計表 (見積コード, 工事項目コード, 材料番号, 分類コード, 材料名, 提出数量, 提出単価) VALUES ('P001', 2, " & n & ", 'A001', '端子', 1, 100)").ToArray())
                         prt = Pages(estimateFile)
                         Assert.Equal(5, sekisan.Page)
                         Assert.Equal(366200L, prt.Total())
                     End Sub)
    End Sub

    ''' <summary>
    ''' Printprev's range reaches the pages: StartPage..EndPage print only those pages, 0/0 all of them,
    ''' and the picture (PicUse) is on paper unless ビットマップは印刷しない (PicPrintFlg) is set.
    ''' </summary>
    <Fact>
    Public Sub PrintRangeAndPictureSettingReachThePages()
        UiThread.Run(Sub()
                         Dim estimateFile As String = Start("range", Company)
                         Dim picture As String = Path.Combine(Path.GetDirectoryName(estimateFile), "logo.bmp")
                         ' A plain red 100 × 50 bitmap is used so its pixels can be picked out on
                         ' the cover by colour.
                         Using bmp As New Bitmap(100, 50)
                             Graphics.FromImage(bmp).Clear(Color.Red)
                             bmp.Save(picture, Imaging.ImageFormat.Bmp)
                         End Using
                         ' The office file is rewritten with the company plus a PrintSetting
                         ' section that turns the picture on and names the bitmap.
                         WriteOffice(Company & "[PrintSetting]" & vbLf & "PicUse=True" & vbLf & "PicFileName=" & picture & vbLf)
                         Dim prt As MitumoriPrint = Pages(estimateFile)
                         ' One PrintDocument is reused for every range, so each run depends on
                         ' OnBeginPrint resetting its page state.
                         Dim doc As PrintDocument = prt.MakeDocument()

                         Assert.Equal({2, 3}, PrintedPages(prt, doc, 2, 3))
                         ' A range of 0 to 0 prints all four pages.
                         Assert.Equal({1, 2, 3, 4}, PrintedPages(prt, doc, 0, 0))
                         Assert.Equal({4}, PrintedPages(prt, doc, 4, 4))

                         ' PicPrintFlg is shared state. It is set to False again at the end so the
                         ' picture setting does not carry into other tests.
                         sekisan.PicPrintFlg = False
                         Assert.True(RedPixels(doc) > 0)
                         sekisan.PicPrintFlg = True
                         Assert.Equal(0, RedPixels(doc))
                         sekisan.PicPrintFlg = False
                     End Sub)
    End Sub

    ''' <summary>
    ''' The layout: after the block is saved where the dialog shows it, moving it down 2 mm and right
    ''' 1 mm with the arrows and OK moves it on the cover by as much.
    ''' </summary>
    <Fact>
    Public Sub MovingTheCompanyBlockMovesItOnTheCover()
        UiThread.Run(Sub()
                         Dim estimateFile As String = Start("layout", Company)
                         Dim main As Main_F = StartMain()
                         Dim before, after As Rectangle
                         Try
                             OnPrint(Sub(f)
                                         ' The first pass only presses Button11 (OK), which saves
                                         ' the block at the position the dialog shows. The
                                         ' "before" position is measured from that saved layout.
                                         OnForm(Of PrintSet_f)(Sub(p) p.BeginInvoke(New Action(Sub() p.Button11.PerformClick())))
                                         f.Button1.PerformClick()
                                         before = CompanyBlock(Pages(estimateFile))
                                         OnForm(Of PrintSet_f)(Sub(p) p.BeginInvoke(New Action(Sub()
                                                                                                   ' Button5 twice and Button7 once move the block 2 mm
                                                                                                   ' down and 1 mm right. The final assertion turns
                                                                                                   ' these into 8 and 4 drawing units.
                                                                                                   p.Button5.PerformClick()
                                                                                                   p.Button5.PerformClick()
                                                                                                   p.Button7.PerformClick()
                                                                                                   p.Button11.PerformClick()
                                                                                               End Sub)))
                                         f.Button1.PerformClick()
                                         after = CompanyBlock(Pages(estimateFile))
                                     End Sub)
                             main.Button3.PerformClick()
                         Finally
                             CloseMain(main)
                         End Try
                         ' Drawn at 4 units a millimetre.
                         Assert.Equal(New Point(before.X + 4, before.Y + 8), after.Location)
                     End Sub)
    End Sub

    ' A new estimate file with P001, the program's INI naming it and the given office INI.
    Private Function Start(name As String, office As String) As String
        ' Each test gets its own estimate file holding P001.
        Dim estimateFile As String = NewEstimateFile(name)
        Exec(estimateFile, EstimateSql)
        ' The program INI is replaced so that its only entry names the new estimate file as the
        ' default.
        Reset("[Main]" & vbLf & "DefFilePath=" & estimateFile & vbLf)
        ' sekisan.Zei is shared state that the tax test changes. Resetting it to 0.1 keeps each
        ' test independent of the order they run in.
        sekisan.Zei = 0.1F
        WriteOffice(office)
        Return estimateFile
    End Function

    Private Sub WriteOffice(text As String)
        ' Office.ini sits in the program folder and is written in Shift_JIS, so the Japanese
        ' company text is stored in that code page. An empty text leaves the file without any
        ' company section.
        System.IO.File.WriteAllText(Path.Combine(ProgramDir, "Office.ini"), text, System.Text.Encoding.GetEncoding("shift_jis"))
    End Sub

    ' The settings window: the action, then 閉じる.
    Private Sub OnSettings(action As Action(Of Setting_F))
        ' The action is posted with BeginInvoke, so it runs only once the settings window is shown
        ' and pumping messages. Button1 then closes the window so the click that opened it can
        ' return.
        OnForm(Of Setting_F)(Sub(f) f.BeginInvoke(New Action(Sub()
                                                                 action(f)
                                                                 f.Button1.PerformClick()
                                                             End Sub)))
    End Sub

    ' The folder list: the action, then 閉じる.
    Private Sub OnFolders(action As Action(Of FilePath))
        OnForm(Of FilePath)(Sub(f) f.BeginInvoke(New Action(Sub()
                                                                action(f)
                                                                f.Button1.PerformClick()
                                                            End Sub)))
    End Sub

    ' The print dialog: the action, then 閉じる.
    Private Sub OnPrint(action As Action(Of F_print))
        ' F_print's Button4 closes the dialog, letting main.Button3's click return to the test.
        OnForm(Of F_print)(Sub(f) f.BeginInvoke(New Action(Sub()
                                                               action(f)
                                                               f.Button4.PerformClick()
                                                           End Sub)))
    End Sub

    ' Raises a control's event as Windows Forms does (its protected On... method).
    Private Sub Raise(target As Object, method As String, e As EventArgs)
        ' The On... method is looked up by the argument's runtime type. The argument must
        ' therefore be exactly the type the method declares, such as CancelEventArgs for
        ' OnValidating. Exceptions from the handler arrive wrapped in TargetInvocationException.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    ' The pages of P001 as the preview builds them (sekisan.Page is their count).
    Private Function Pages(estimateFile As String) As MitumoriPrint
        ' DefFilePath is shared and must be set before ReadData, which reads P001 from the file it
        ' names.
        sekisan.DefFilePath = estimateFile
        Dim prt As New MitumoriPrint
        prt.ReadData("P001")
        ' BuildPages returns the page count. It is stored in sekisan.Page, which the assertions
        ' and the page loops read.
        sekisan.Page = prt.BuildPages()
        Return prt
    End Function

    ' A page drawn on an A4 bitmap at 4 units a millimetre.
    Private Function Draw(prt As MitumoriPrint, page As Integer, picture As Boolean) As Bitmap
        ' 840 × 1188 is 210 × 297 mm at 4 units a millimetre, matching the scale and paper size
        ' passed to DrawPage.
        Dim bmp As New Bitmap(840, 1188)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            prt.DrawPage(g, page, 4, 210, 297, picture)
        End Using
        Return bmp
    End Function

    ' Where the cover's company block is drawn: the dark pixels right of 106 mm, between 44 mm and the table.
    Private Function CompanyBlock(prt As MitumoriPrint) As Rectangle
        ' The scan covers x 424 to 839 (106 mm to the page edge) and y 176 to 590 (44 mm
        ' downward). Pixels with a brightness below 0.5 count as dark.
        Using bmp As Bitmap = Draw(prt, 1, True)
            Dim left As Integer = Integer.MaxValue, top As Integer = Integer.MaxValue
            For x As Integer = 424 To 839
                For y As Integer = 176 To 590
                    If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then
                        left = Math.Min(left, x)
                        top = Math.Min(top, y)
                    End If
                Next
            Next
            ' Only the top-left of the dark pixels matters, so width and height are left at 0.
            ' With no dark pixel, both coordinates stay at Integer.MaxValue.
            Return New Rectangle(left, top, 0, 0)
        End Using
    End Function

    ' The pages the document draws for the range, as the print system asks for them.
    Private Function PrintedPages(prt As MitumoriPrint, doc As PrintDocument, first As Integer, last As Integer) As Integer()
        ' StartPage and EndPage are shared settings read by the document. OnBeginPrint is raised
        ' after they are set so the document starts the range afresh.
        sekisan.StartPage = first
        sekisan.EndPage = last
        Dim printed As New List(Of Integer)
        RaiseDoc(doc, "OnBeginPrint", New PrintEventArgs)
        ' 827 × 1169 is A4 in hundredths of an inch, the unit PrintPageEventArgs bounds use.
        Using bmp As New Bitmap(827, 1169), g As Graphics = Graphics.FromImage(bmp)
            Dim e As PrintPageEventArgs
            Do
                ' NowPage is read before each OnPrintPage, so the list holds the page each call
                ' draws. The loop stops when HasMorePages is left False, as the print system does.
                printed.Add(Field(Of Integer)(prt, "NowPage"))
                e = New PrintPageEventArgs(g, New Rectangle(0, 0, 827, 1169), New Rectangle(0, 0, 827, 1169), Nothing)
                RaiseDoc(doc, "OnPrintPage", e)
            Loop While e.HasMorePages
        End Using
        Return printed.ToArray()
    End Function

    ' The red of the picture on the cover printed on paper.
    Private Function RedPixels(doc As PrintDocument) As Integer
        ' Only the cover is printed, since that is where the picture is placed.
        sekisan.StartPage = 1
        sekisan.EndPage = 1
        RaiseDoc(doc, "OnBeginPrint", New PrintEventArgs)
        Using bmp As New Bitmap(827, 1169), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            RaiseDoc(doc, "OnPrintPage", New PrintPageEventArgs(g, New Rectangle(0, 0, 827, 1169), New Rectangle(0, 0, 827, 1169), Nothing))
            Dim n As Integer = 0
            ' Every second pixel is sampled in each direction. A pixel counts as red when R > 200
            ' and both G and B < 60, which matches the picture and no black text.
            For x As Integer = 0 To bmp.Width - 1 Step 2
                For y As Integer = 0 To bmp.Height - 1 Step 2
                    Dim c As Color = bmp.GetPixel(x, y)
                    If c.R > 200 AndAlso c.G < 60 AndAlso c.B < 60 Then n += 1
                Next
            Next
            Return n
        End Using
    End Function

    Private Sub RaiseDoc(doc As PrintDocument, method As String, e As EventArgs)
        ' The protected method is looked up on PrintDocument itself by name alone, because
        ' OnBeginPrint and OnPrintPage each have a single overload.
        GetType(PrintDocument).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(doc, {e})
    End Sub

End Class
