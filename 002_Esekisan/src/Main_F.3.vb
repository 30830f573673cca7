' Main window of an estimate program. At load it reads its settings from an INI file, stops if the
' database engine check fails or another copy is running, and restores the window layout and the
' two sort choices. Clicking a grid row copies the selected estimate's code and name from BSource
' into the shared SekisanCode and SekisanName, which the breakdown and print actions check before
' opening their dialogs. Adding an estimate appends a row through BSource, copies the first
' KeiKijyunTbl row as its calculation standards, and writes both tables back through their
' adapters. On closing, pending estimate edits are saved and the layout, grid column widths and
' sort choices go back to the INI file.
Imports System.Runtime.InteropServices

Partial Public Class Main_F
    Inherits System.Windows.Forms.Form

#Region "変数"

#End Region

    Private Sub Main_F_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' KidouFlg is set first. While it stays set, FormClosing returns at once, so a Close
            ' during startup, such as the one after the engine check below, writes nothing back to
            ' the INI file or the database.
            KidouFlg = True

            ResetFormFlg = False

            ' iniファイル名を指定する
            IniFileName = DefiniFileName
            ' LogSetFlg comes from section LogSet, key LogOutput, with False as the default. It
            ' decides whether the diagnostic log block further down runs.
            LogSetFlg = INI.ReadINI("LogSet", "LogOutput", False)

            DateOut = False

            ' When DbinstChk fails, help topic 1002 is shown, the user is told to check the engine
            ' install, the message is logged with a timestamp and the form is asked to close.
            If Not DbinstChk() Then
                HelpShow(1002, "")
                MsgBox("Microsoft Access データベース エンジン 2010 再頒布可能コンポーネントがインストールされているか確認してください" & vbCrLf &
               "入手先はヘルプを参照願います", vbOKOnly)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : E" & "Microsoft Access データベース エンジン 2010 再頒布可能コンポーネントがインストールされているか確認してください")
                Me.Close()
            End If

            '二重起動のチェック
            If Diagnostics.Process.GetProcessesByName(
            Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1 Then
                ' GetProcessesByName also counts this process, so a length above 1 means another
                ' process with the same name is running. This copy then disposes itself and leaves
                ' Load before any settings are restored.
                MessageBox.Show("見積書作成は既に起動しています",
                                "二重起動",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Hand)
                Me.Dispose()
                Exit Sub
            End If

            MasterFileChkFlg = False

            Label1.Text = Nothing
            Label3.Text = Nothing
            Label5.Text = "モニタ " & Windows.Forms.SystemInformation.MonitorCount.ToString & "台"

            ' Each value is passed its current designer value as the default, so a missing key
            ' leaves it unchanged. The height key is spelled "Hight" here and in FormClosing, and
            ' both spellings must match for the value to round-trip.
            Me.Top = INI.ReadINI("Main_F", "Top", CStr(Me.Top))
            Me.Left = INI.ReadINI("Main_F", "Left", CStr(Me.Left))
            Me.Width = INI.ReadINI("Main_F", "Width", CStr(Me.Width))
            Me.Height = INI.ReadINI("Main_F", "Hight", CStr(Me.Height))
            CheckBox1.Checked = CBool(INI.ReadINI("Main_F", "*Chk", False))
            ToolStripStatusLabel2.TextAlign = ContentAlignment.MiddleLeft
            ToolStripStatusLabel1.Text = Nothing
            ToolStripStatusLabel2.Text = Nothing
            Label4.Text = Nothing

            L_Ver.Text = "Ver：" & My.Application.Info.Version.Major _
            & "." & My.Application.Info.Version.Minor _
            & "." & My.Application.Info.Version.Build _
            & "." & My.Application.Info.Version.Revision

            ' This block only writes to the application log. It records the environment and the
            ' restored sizes and positions of the main controls after the INI values have been
            ' applied.
            If LogSetFlg Then

                My.Application.Log.WriteEntry("OS Inf = " & Environment.OSVersion.Version.ToString)
                My.Application.Log.WriteEntry("OS Ver = " & System.Environment.OSVersion.Version.Major.ToString & "." & System.Environment.OSVersion.Version.Minor.ToString)
                My.Application.Log.WriteEntry("実行している見積書のバージョン　Ver：" & My.Application.Info.Version.Major _
                & "." & My.Application.Info.Version.Minor _
                & "." & My.Application.Info.Version.Build _
                & "." & My.Application.Info.Version.Revision)
                My.Application.Log.WriteEntry("今実行している.NET Frameworkのバージョン " &
                                               System.Runtime.InteropServices.RuntimeEnvironment.GetSystemVersion)
                My.Application.Log.WriteEntry("モニターの台数  " & System.Windows.Forms.SystemInformation.MonitorCount & "台")

                My.Application.Log.WriteEntry("プライマリモニターの大きさ： " & Windows.Forms.Screen.PrimaryScreen.Bounds.Width & " × " & Windows.Forms.Screen.PrimaryScreen.Bounds.Height)
                My.Application.Log.WriteEntry("NetworkConnect = " & SystemInformation.Network)
                My.Application.Log.WriteEntry("64BitOS = " & Is64BitOS)
                My.Application.Log.WriteEntry("MainForm Size ：Width= " & Me.Width & "    Height= " & Me.Height)
                My.Application.Log.WriteEntry("MainForm Loc ：Top= " & Me.Top & "    Left= " & Me.Left)
                My.Application.Log.WriteEntry("MainForm DataGridViewSize ：Width= " & DataGridView1.Width & "    Height= " & DataGridView1.Height)
                My.Application.Log.WriteEntry("MainForm DataGridViewLoc ：Top= " & DataGridView1.Top & "    Left= " & DataGridView1.Left)
                My.Application.Log.WriteEntry("MainForm ProgressBarSize ：Width= " & ProgressBar2.Width & "    Height= " & ProgressBar2.Height)
                My.Application.Log.WriteEntry("MainForm ProgressBarSLoc ：Top= " & ProgressBar2.Top & "    Left= " & ProgressBar2.Left)
                My.Application.Log.WriteEntry("MainForm Panel1Size ：Width= " & Panel1.Width & "    Height= " & Panel1.Height)
                My.Application.Log.WriteEntry("MainForm Panel1Loc ：Top= " & Panel1.Top & "    Left= " & Panel1.Left)
                My.Application.Log.WriteEntry("MainForm Panel1Visible = " & Panel1.Visible)

                My.Application.Log.WriteEntry("MainForm Button1Size ：Width= " & Button1.Width & "    Height= " & Button1.Height)
                My.Application.Log.WriteEntry("MainForm Button1Loc ：Top= " & Button1.Top & "    Left= " & Button1.Left)
                My.Application.Log.WriteEntry("MainForm Button1Visible = " & Button1.Visible)
                My.Application.Log.WriteEntry("=======================================================================================")
            End If

            Dim D1 As Integer
            ' The sort type defaults to 1. The first radio button whose Tag equals the stored
            ' value is checked. If no Tag matches, this loop checks nothing.
            D1 = INI.ReadINI("Main_F", "SortType", 1) '起動時にデータベースファイルは必ず有るため

            For Each Rdob As RadioButton In GroupBox1.Controls
                If Rdob.Tag = D1 Then
                    Rdob.Checked = True
                    Exit For
                End If
            Next

            ' The name sort choice is restored the same way from GroupBox2. FormClosing writes
            ' back the Tag of whichever button is checked there.
            D1 = INI.ReadINI("Main_F", "SortName", 1) '起動時にデータベースファイルは必ず有るため
            For Each Rdob As RadioButton In GroupBox2.Controls
                If Rdob.Tag = D1 Then
                    Rdob.Checked = True
                    Exit For
                End If
            Next

            ' PictureBox1 starts at zero width and Timer2 is started. Tim2 then widens it and
            ' stops the timer.
            PictureBox1.Width = 0
            Timer2.Start()

            Label6.Text = DateTime.Now.ToString("f")

        Catch ex As Exception
            ' Any exception during load is passed to ErrMsg with its message, stack trace and
            ' failing method.
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Widens PictureBox1 by one pixel per pass and redraws it each time. The loop ends once the
    ''' width exceeds 200, which is 201 when starting from 0, and then stops Timer2 so the growth
    ''' runs only once.
    ''' </summary>
    Sub Tim2()
        While PictureBox1.Width <= 200
            PictureBox1.Width = PictureBox1.Width + 1
            Threading.Thread.Sleep(0)
            PictureBox1.Refresh()
        End While
        Timer2.Stop()
    End Sub

    Sub Move01()

    End Sub

    '材料ファイルを開く
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' 材料記号のチェックは開いたファイルについて EstimateFileSet がする
        FileOpen()

        ' The filter is cleared first so that Count covers every row. If the material input view
        ' still holds rows after FileOpen, the table and its stored file path are emptied.
        ZaiInputView.RowFilter = Nothing
        If ZaiInputView.Count <> 0 Then
            ZairyoInputTbl.Clear()
            ZaiInputFilePath = ""
        End If
    End Sub

    '内訳書を開く
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' ZaiTbl is emptied before Fill so the reload replaces the rows instead of adding to them.
        ' PutKin runs only when KInChgFlg is set.
        UtiwakeOpen()
        ZaiTbl.Clear()
        ZaiDadp.Fill(Dset, "Zaitbl")

        If KInChgFlg Then
            PutKin()
        End If


    End Sub

    Private Sub UtiwakeOpen()
        ' A breakdown can only open for a selected estimate. SetCode clears SekisanCode when
        ' nothing is selected, and this check then shows a warning.
        If SekisanCode = Nothing Then
            MessageBox.Show("見積件名を指定してください",
                            "警告",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Hand)
            Exit Sub
        End If


        F_Sub1.StartPosition = FormStartPosition.CenterParent  '親フォームの真ん中
        ' The breakdown dialog is modal. After it closes, KoumokuTbl is cleared and refilled so
        ' the item rows reflect what the dialog wrote, and the dialog is then disposed.
        F_Sub1.ShowDialog()
        KoumokuTbl.Clear()
        KoumokuDadp.Fill(Dset, "KoumokuTbl")
        Me.Show()
        F_Sub1.Dispose()

    End Sub
    '内訳書を開く
    Private Sub DataGridView1_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) _
        Handles DataGridView1.CellMouseDoubleClick

        ' When LimitFlg is set, only TimeOver_F is shown and the breakdown does not open. Button4
        ' uses the same gate.
        If LimitFlg Then

            TimeOver_F.StartPosition = FormStartPosition.CenterParent  '親フォームの真ん中
            TimeOver_F.ShowDialog()
            Exit Sub

        End If

        ' hti holds the grid hit-test result. Only a hit on a data cell opens the breakdown, and
        ' unlike Button1 this path always calls PutKin.
        If hti.Type <> DataGridViewHitTestType.Cell Then '行のセル以外なら終了
            Exit Sub
        End If

        UtiwakeOpen()
        ZaiTbl.Clear()
        ZaiDadp.Fill(Dset, "Zaitbl")

        PutKin()

    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        ' A click on the grid refreshes the selected estimate's code, name and labels from
        ' BSource.
        SetCode()

    End Sub
    Sub SetCode() '内訳書用見積コード・件名セット
        ' With an empty estimate table, or a filter that shows no row, there is no Current row to
        ' read, so the selected code, name and labels are cleared instead.
        If KenZeroFlg OrElse BSource.Count = 0 Then

            ToolStripStatusLabel2.Text = Nothing
            SekisanCode = Nothing
            SekisanName = Nothing
            L_Code.Text = ""
            Exit Sub

        End If
        ' Both values come from the row that BSource currently points at, so they follow the grid
        ' selection.
        SekisanCode = BSource.Current("見積コード")
        SekisanName = BSource.Current("見積件名")
        ToolStripStatusLabel2.Text = "件名【 " & SekisanName & " 】" '見積書用
        L_Code.Text = SekisanCode
    End Sub

    Private Sub ToolStripButton9_Click_1(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click


    End Sub

    Private Sub Main_F_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' While KidouFlg is still set, nothing is confirmed or saved and HelpClose is not
            ' called either.
            If KidouFlg Then
                Exit Sub
            End If

            If Not CloseFlg Then

                ' Setting CloseMsgFlg to true in section Main skips the confirmation. Answering No
                ' cancels the close.
                If Not CBool(INI.ReadINI("Main", "CloseMsgFlg", False)) Then
                    Dim Response As DialogResult
                    Response = MessageBox.Show("終了しますか",
                                        "見積書作成の終了",
                                        MessageBoxButtons.YesNo,
                                        MessageBoxIcon.Question,
                                        MessageBoxDefaultButton.Button1)

                    If Response = DialogResult.No Then
                        e.Cancel = True '閉じない
                        Exit Sub
                    End If

                End If

                ' EndEdit commits any open grid edit to KenTbl before Update. The command builder
                ' attached to KenDAdp supplies the insert, update and delete commands. If the
                ' update fails, the user is asked again with No as the default button, and No
                ' keeps the form open.
                If Not KenZeroFlg Then  '件名テーブルにデータがある
                    BSource.EndEdit()
                    Dim CB As New OleDb.OleDbCommandBuilder
                    CB.DataAdapter = KenDAdp
                    Try
                        KenDAdp.Update(Dset, "KenTbl")
                    Catch ex As Exception
                        ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
                        If MessageBox.Show("終了しますか", "見積書作成の終了", MessageBoxButtons.YesNo,
                                           MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                            e.Cancel = True '閉じない
                            Exit Sub
                        End If
                    End Try
                End If


                ' When ResetFormFlg is set or the window is minimized, position and size are not
                ' written, so the stored layout is kept. Column widths and sort choices are still saved.
                If Not ResetFormFlg AndAlso WindowState <> FormWindowState.Minimized Then
                    INI.WriteINI("Main_F", "Top", CStr(Me.Top))
                    INI.WriteINI("Main_F", "Left", CStr(Me.Left))

                    INI.WriteINI("Main_F", "Width", CStr(Me.Width))
                    INI.WriteINI("Main_F", "Hight", CStr(Me.Height))
                End If
                ' Columns are looked up by name. If one is missing, the outer Catch shows its
                ' message without setting e.Cancel, so the form closes without saving the
                ' remaining settings or calling HelpClose.
                INI.WriteINI("Main_F", "DgWidth1", CStr(DataGridView1.Columns("見積コード").Width))
                INI.WriteINI("Main_F", "DgWidth2", CStr(DataGridView1.Columns("提出先").Width))
                INI.WriteINI("Main_F", "DgWidth3", CStr(DataGridView1.Columns("見積件名").Width))
                INI.WriteINI("Main_F", "DgWidth4", CStr(DataGridView1.Columns("月日").Width))
                INI.WriteINI("Main_F", "DgWidth5", CStr(DataGridView1.Columns("原価合計").Width))
                INI.WriteINI("Main_F", "DgWidth6", CStr(DataGridView1.Columns("提出合計").Width))
                INI.WriteINI("Main_F", "DgWidth7", CStr(DataGridView1.Columns("印刷月日").Width))

                INI.WriteINI("Main_F", "*Chk", CStr(CheckBox1.Checked))
                ' The Tag of the first checked button is saved. If none is checked, the key keeps
                ' its old value.
                For Each Rdob As RadioButton In GroupBox1.Controls
                    If Rdob.Checked Then
                        INI.WriteINI("Main_F", "SortType", CStr(Rdob.Tag))
                        Exit For
                    End If
                Next

                For Each Rdob As RadioButton In GroupBox2.Controls
                    If Rdob.Checked Then
                        INI.WriteINI("Main_F", "SortName", CStr(Rdob.Tag))
                        Exit For
                    End If
                Next
            End If

            ' HelpClose also runs when CloseFlg skips the confirmation and the saving.
            Call HelpClose()

        Catch ex As Exception
            MsgBox("処理が中断されました", MsgBoxStyle.Information)
        End Try

    End Sub


    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles Button3.Click

        If SekisanCode = Nothing Then
            MessageBox.Show("見積件名を指定してください",
                            "警告",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Hand)
            Exit Sub
        End If

        F_print.StartPosition = FormStartPosition.CenterParent  '親フォームの真ん中
        ' The position is saved as an index, so after the refill the same index reselects the same
        ' estimate as long as the row order is unchanged.
        Dim RCO As Integer = BSource.Position
        F_print.ShowDialog()
        ' F_printが見積マスタに書いた印刷月日を一覧に出す(読み直しても同じ見積を選んだままにする)
        KenTbl.Clear()
        KenDAdp.Fill(Dset, "KenTbl")
        BSource.Position = RCO
        SetCode()

        Me.Show()
        F_print.Dispose()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Closing goes through Main_F_FormClosing, which confirms and saves.
        Me.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim Drv As DataRowView
        Dim CB As OleDb.OleDbCommandBuilder
        Dim Tbl As DataTable
        Dim Row As DataRow

        Dim RowIndx As Integer

        Try

            If LimitFlg Then

                TimeOver_F.StartPosition = FormStartPosition.CenterParent  '親フォームの真ん中
                TimeOver_F.ShowDialog()
                Exit Sub

            End If

            ' The dialog's fields are bound to BSource, so once the new row is Current, whatever
            ' the user types goes straight into that row.
            NewKenmei.Text = "新規件名登録"
            NewKenmei.TextBox1.DataBindings.Add("text", BSource, "見積コード")
            NewKenmei.TextBox2.DataBindings.Add("text", BSource, "見積件名")
            NewKenmei.TextBox3.DataBindings.Add("text", BSource, "備考1")
            NewKenmei.TextBox4.DataBindings.Add("text", BSource, "備考2")
            NewKenmei.TextBox5.DataBindings.Add("text", BSource, "備考3")
            NewKenmei.ComboBox1.DataBindings.Add("text", BSource, "提出先")
            NewKenmei.ComboBox2.DataBindings.Add("text", BSource, "担当者")

            ' RowIndx ends as the index of the last selected grid row, or 0 if none is selected.
            ' It is used to reselect that row if the new entry is cancelled.
            For Each dgv As DataGridViewRow In DataGridView1.SelectedRows
                RowIndx = dgv.Index  'データグリッドの選択行
            Next

            ' The new row is made Current (Mono's AddNew leaves Position on the old row), so the
            ' text boxes bound above edit this row. The date and the completion flag are prefilled
            ' before the dialog opens.
            BSource.Position = BSource.IndexOf(BSource.AddNew())
            Drv = BSource.Current
            Drv("月日") = Today
            Drv("完了Chk1") = False

            NewKenmei.StartPosition = FormStartPosition.CenterParent  '親フォームの真ん中
            NewKenmei.Height = INI.ReadINI("NewKenmei", "Height", NewKenmei.Height)

            If NewKenmei.ShowDialog() = DialogResult.OK Then

                ' The tax flag is taken from DefZeiFlg in section NewKenmei, defaulting to True,
                ' and is written only when the dialog is confirmed.
                Drv("ZeiFlg") = INI.ReadINI("NewKenmei", "DefZeiFlg", True)
                BSource.EndEdit()
                ' Mono's DataView reports the committed row as added a second time, and the grid
                ' would show an empty extra row for it; the reset redraws the list as it is.
                BSource.ResetBindings(False)


                ' Row 0 of KeiKijyunTbl is the template. Each rate and label is copied into a new
                ' row keyed by the new estimate code. An empty table throws here, and the error
                ' goes to ErrMsg.
                Tbl = KeiKijyunTbl
                Row = Tbl.NewRow
                Row("見積コード") = Drv("見積コード")
                Row("原価労務単価") = Tbl.Rows.Item(0).Item("原価労務単価")
                Row("提出労務単価") = Tbl.Rows.Item(0).Item("提出労務単価")
                Row("数量掛率") = Tbl.Rows.Item(0).Item("数量掛率")
                Row("単価掛率") = Tbl.Rows.Item(0).Item("単価掛率")
                Row("雑材消耗基準") = Tbl.Rows.Item(0).Item("雑材消耗基準")
                Row("交通運搬費掛率") = Tbl.Rows.Item(0).Item("交通運搬費掛率")
                Row("諸経費") = Tbl.Rows.Item(0).Item("諸経費")
                Row("諸経費掛率") = Tbl.Rows.Item(0).Item("諸経費掛率")
                Row("消費税") = Tbl.Rows.Item(0).Item("消費税")
                Row("消費税掛率") = Tbl.Rows.Item(0).Item("消費税掛率")
                Row("掛率名1") = Tbl.Rows.Item(0).Item("掛率名1")
                Row("掛率名2") = Tbl.Rows.Item(0).Item("掛率名2")
                Row("掛率名3") = Tbl.Rows.Item(0).Item("掛率名3")
                Row("掛率1CHK") = Tbl.Rows.Item(0).Item("掛率1CHK")
                Row("掛率2CHK") = Tbl.Rows.Item(0).Item("掛率2CHK")
                Row("掛率3CHK") = Tbl.Rows.Item(0).Item("掛率3CHK")

                Tbl.Rows.Add(Row)

                ' The estimate table is written first and then the standards table. The same
                ' builder is moved to the second adapter, and the standards table is reloaded from
                ' the database afterwards.
                CB = New OleDb.OleDbCommandBuilder
                CB.DataAdapter = KenDAdp
                KenDAdp.Update(Dset, "KenTbl")

                CB.DataAdapter = KeisanKijyunDadp
                KeisanKijyunDadp.Update(Dset, "KeiKijyunTbl")
                KeiKijyunTbl.Clear()
                KeisanKijyunDadp.Fill(Dset, "KeiKijyunTbl")

                SekisanCode = Drv("見積コード")
                SekisanName = Drv("見積件名")
                ' Scrolls the grid to the newly created estimate by matching its code, then moves
                ' BSource to the same row so that Current agrees with the grid.
                For Each DgvRow As DataGridViewRow In DataGridView1.Rows  '新規作成した行に戻る
                    If DgvRow.Cells("見積コード").Value = Drv("見積コード") Then
                        DataGridView1.Rows(DgvRow.Index).Selected = True
                        DataGridView1.FirstDisplayedScrollingRowIndex = DgvRow.Index
                        Exit For
                    End If
                Next

                BSource.Position = BSource.Find("見積コード", SekisanCode) 'DGVの選択した行に戻る
                ' KenChk must run before SetCode. After the very first estimate is added,
                ' KenZeroFlg would still be True, and SetCode would clear the code instead of
                ' reading it.
                KenChk() '件名テーブルのrowcountのチェック
                SetCode()  'コード類のセット　フォームのラベル　件名 見積書用
                PutKin()

            Else
                ' On cancel, the added row is still Current, so RemoveCurrent drops it and the
                ' previously selected grid row is reselected and scrolled into view.
                BSource.RemoveCurrent()
                DataGridView1.Rows(RowIndx).Selected = True
                DataGridView1.FirstDisplayedScrollingRowIndex = RowIndx

            End If

            NewKenmei.Dispose()
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        Finally
            ' The Finally block also disposes the dialog when an exception skips the normal path.
            NewKenmei.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sets KenZeroFlg from the row count of KenTbl. SetCode uses it to avoid reading a Current row
    ''' that does not exist, and FormClosing uses it to skip saving an empty table.
    ''' </summary>
    Sub KenChk()

        If KenTbl.Rows.Count = 0 Then
            KenZeroFlg = True
        Else
            KenZeroFlg = False
        End If
    End Sub


End Class
