''' <summary>
''' Settings dialog that reads options from INI files into its controls, lets the user edit them and
''' saves them again through ReadINI and WriteINI. It also edits a category list held in
''' DataGridView1, picks and opens the material master workbook, resets saved window positions and
''' shows registration and system details. Load fills the controls and then copies the grid into
''' DefMasTbl so Button2 can restore it. ChgFlg and MasChgFlg track edits, and on closing they
''' decide whether company data is saved and whether the form returns OK or Cancel. INI calls go to
''' the file named by the shared IniFileName, which points at OfficeiniFilename only around the
''' company fields. Master file selection, by dialog or by drop, goes through masload_f and the
''' shared MasterFileName and MasterFileChkFlg.
''' </summary>
Public Class Setting_F
    Dim ChgFlg As Boolean                           'テキストボックスに変更があったかのチェック
    ''' <summary>
    ''' Copy of the category grid taken at load, with the same four columns; Button2 rebuilds the
    ''' grid from it to undo edits.
    ''' </summary>
    Dim DefMasTbl As New DataTable
    Dim MasChgFlg As Boolean                        '分類マスタに変更があったかのチェック
    ''' <summary>
    ''' Master workbook path as saved in the INI; kept apart from the shared MasterFileName so that
    ''' a failed load can fall back to it.
    ''' </summary>
    Dim MasFileName As String

    Private Sub DefMasTblSet()                      '分類マスタに該当する項目を指定
        Dim Dg1 As DataGridView = DataGridView1
        Dim Dr1 As DataRow
        DefMasTbl.Clear()
        ' Columns are added on each call, so the table gets its schema here; Load calls this once,
        ' after Dg1ini and once the grid holds its rows.
        DefMasTbl.Columns.Add("分類コード", Type.GetType("System.String"))
        DefMasTbl.Columns.Add("分類名", Type.GetType("System.String"))
        DefMasTbl.Columns.Add("Msg", Type.GetType("System.String"))
        DefMasTbl.Columns.Add("Flg", Type.GetType("System.Boolean"))
        ' Each grid row becomes one DataRow, including the hidden Flg that Button2 later uses to
        ' color rows that cannot be edited.
        For Each row As DataGridViewRow In Dg1.Rows
            Dr1 = DefMasTbl.NewRow
            Dr1("分類コード") = row.Cells("分類コード").Value
            Dr1("分類名") = row.Cells("分類名").Value
            Dr1("Msg") = row.Cells("Msg").Value
            Dr1("Flg") = row.Cells("Flg").Value
            Dr1.EndEdit()
            DefMasTbl.Rows.Add(Dr1)
        Next
    End Sub
    ''' <summary>
    ''' Runs on every way of closing, including Button1. The checkbox and tax settings are written
    ''' first, while IniFileName still points at the default file.
    ''' </summary>
    Private Sub Setting_F_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'テキストボックス内を書き換えた場合はメッセージを出して書き換えの可否を言ってくる
        'その結果を ini.ﾌｧｲﾙに書き込む
        WriteINI("ZaiMaster", "StartMasChk", CheckBox1.Checked)                 ''材料マスタのプログラム起動時のチェック
        WriteINI("ZaiMaster", "ReloadMasChk", CheckBox2.Checked)                 ''材料マスタのリロード時のチェック
        ' The rate is stored as a fraction, so 10 typed in TextBox13 is saved as 0.1.
        WriteINI("Main_F", "zei", TextBox13.Text / 100)                         '消費税を保存
        WriteINI("Setting_F", "DragChk", CheckBox7.Checked)                     '見積用のドラックオープンチェック
        WriteINI("Setting_F", "MasterDragChk", CheckBox8.Checked)               '材料マスタのドラックオープンチェック
        WriteINI("Setting_F", "MainfMasterDragChk", CheckBox9.Checked)               'メイン画面での材料マスタのドラック受け入れ
        ' Zei is read back from the value just written, so the rest of the program uses the new
        ' rate at once.
        Zei = ReadINI("Main_F", "zei", 0.05)
        'ini.ﾌｧｲﾙの書き換え
        If ChgFlg Then
            Dim result As DialogResult = _
                MessageBox.Show("会社情報の変更内容を保存しますか？", _
                                "設定情報の保存", _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question,
        MessageBoxDefaultButton.Button1)
            If result = DialogResult.Yes Then
                ' WriteINI goes to the file named by the shared IniFileName, so it points at the
                ' office file only for these writes and is set back below. If it stayed switched,
                ' later INI reads and writes would go to the office file.
                IniFileName = OfficeiniFilename
                WriteINI("Company", "Co_name", TextBox1.Text)                                        '会社名
                WriteINI("Company", "Co_Titol", TextBox2.Text)                                       '表書名
                WriteINI("Company", "Co_PreName", TextBox3.Text)                                       '代表者
                WriteINI("Company", "Co_Address1", TextBox4.Text)                                       '住所１
                WriteINI("Company", "Co_Address2", TextBox5.Text)                                       '住所２
                WriteINI("Company", "Co_Address3", TextBox6.Text)                                       '住所３
                WriteINI("Company", "Co_Tel", TextBox7.Text)                                       '電話
                WriteINI("Company", "Co_Fax", TextBox8.Text)                                       'FAX
                WriteINI("Company", "Co_Url", TextBox9.Text)                                      'Url
                WriteINI("Company", "Co_Mail", TextBox10.Text)                                       'Mail
                WriteINI("Company", "Co_Yuubin", TextBox14.Text)                                       '郵便番号
                IniFileName = DefiniFileName
            End If
        End If
        ' The snapshot is not needed once the form closes.
        DefMasTbl.Dispose()
        ' The result tells the caller whether the category list was edited: OK after an add,
        ' rename or delete not undone by Button2, otherwise Cancel.
        If MasChgFlg Then
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If

    End Sub

    ''' <summary>
    ''' Fills every tab from the INI files and the system, then clears the change flags. The order
    ''' matters, because assigning text box values here raises their TextChanged events.
    ''' </summary>
    Private Sub Setting_F_Load(sender As Object, e As EventArgs) Handles Me.Load
        ToolTip1.SetToolTip(Button13, My.Application.Log.DefaultFileLogWriter.FullLogFileName) '今のエラーログ位置
        '会社欄の初期化

        IniFileName = OfficeiniFilename
        ' Company fields come from the office INI file, the same file used when saving at close.
        TextBox1.Text = ReadINI("Company", "Co_name", "")                                        '会社名
        TextBox2.Text = ReadINI("Company", "Co_Titol", "")                                       '表書名
        TextBox3.Text = ReadINI("Company", "Co_PreName", "")                                       '代表者
        TextBox4.Text = ReadINI("Company", "Co_Address1", "")                                       '住所１
        TextBox5.Text = ReadINI("Company", "Co_Address2", "")                                       '住所２
        TextBox6.Text = ReadINI("Company", "Co_Address3", "")                                       '住所３
        TextBox7.Text = ReadINI("Company", "Co_Tel", "")                                       '電話
        TextBox8.Text = ReadINI("Company", "Co_Fax", "")                                       'FAX
        TextBox9.Text = ReadINI("Company", "Co_Url", "")                                      'Url
        TextBox10.Text = ReadINI("Company", "Co_Mail", "")                                       'Mail
        TextBox14.Text = ReadINI("Company", "Co_Yuubin", "")                                       '郵便番号
        Label31.Text = Nothing                                                                   '認証テキスト
        ' Switch back to the default INI file before Regset and the remaining reads.
        IniFileName = DefiniFileName
        Regset()                                                                                 '登録情報タブ（使用期限・登録ID）
        ' Stored as a fraction and shown as a percentage, so 0.1 is shown as 10.
        TextBox13.Text = ReadINI("Main_F", "zei", 0.1) * 100                                     '消費税率テキスト
        ' Must follow the company assignments above, because each of them raised TextChanged and
        ' set ChgFlg to True.
        ChgFlg = False                                                                           'テキスト項目が変わっていないことを示す
        MasChgFlg = False                                                                        '分類マスタの内容が変わっていないことを示す
        Button2.Enabled = False                                                                  '分類マスタのキャンセルボタンを無効に
        'gridview1の初期化
        Dg1ini()
        '分類マスタチェック用項目のセット
        DefMasTblSet()
        ' Setting Checked here raises CheckBox3_CheckedChanged, which writes the same value
        ' straight back to the INI.
        CheckBox3.Checked = CBool(ReadINI("Main", "CloseMsgFlg", False))
        MasFileName = ReadINI("ZaiMaster", "MasFileName", "")
        CheckBox1.Checked = CBool(ReadINI("ZaiMaster", "StartMasChk", True))
        CheckBox2.Checked = CBool(ReadINI("ZaiMaster", "ReloadMasChk", True))
        CheckBox5.Checked = CBool(ReadINI("LogSet", "LogOutput", False))
        CheckBox6.Checked = CBool(ReadINI("Authentication", "CHk", True))
        CheckBox7.Checked = CBool(ReadINI("Setting_F", "DragChk", True))
        CheckBox8.Checked = CBool(ReadINI("Setting_F", "MasterDragChk", True))
        CheckBox9.Checked = CBool(ReadINI("Setting_F", "MainfMasterDragChk", True))
        ' With no saved path, Label15 keeps its designer text.
        If MasFileName <> "" Then
            Label15.Text = MasFileName
        End If
        Label20.Text = "コンピュータ名: " + SystemInformation.ComputerName
        Label21.Text = "モニターの数: " + SystemInformation.MonitorCount.ToString + "台"
        If SystemInformation.Network Then
            Label22.Text = "ネットワークに接続されています"
        Else
            Label22.Text = "ネットワークに接続されていません"
        End If
        Label23.Text = "ユーザー名: " + SystemInformation.UserName
        Label24.Text = "プライマリモニターの大きさ： " + Screen.PrimaryScreen.Bounds.Width.ToString + " × " + Screen.PrimaryScreen.Bounds.Height.ToString
        If sekisan.Is64BitOS() = True Then
            Label25.Text = "OSは64ビットで動作しています"
        Else
            Label25.Text = "OSは32ビットで動作しています"
        End If
        ' Shows the drive of the program folder with its volume serial; Regset logs the same
        ' VolumeSerialNumber value.
        Label26.Text = MyPathfromRootA(My.Application.Info.DirectoryPath) & "ドライブの固有IDは " & VolumeSerialNumber() & " です"
        Label27.Text = "今実行している.NET Frameworkのバージョン " & System.Runtime.InteropServices.RuntimeEnvironment.GetSystemVersion
        ' As with CheckBox3, this assignment raises CheckBox4_CheckedChanged, which writes VerChk
        ' back.
        CheckBox4.Checked = CBool(ReadINI("Setting_F", "VerChk", "True"))
        Console.WriteLine(ReadINI("Setting_F", "VerChk", "True"))
    End Sub
    ''' <summary>
    ''' Sets how DataGridView1 looks and behaves. Column names used here must match the grid's
    ''' columns, which DefMasTblSet, Setmoji and NewChk also index by name.
    ''' </summary>
    Private Sub Dg1ini()
        With DataGridView1
            'ヘッダー位置
            .ColumnHeadersVisible = True
            '罫線を固定します
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray
            '主番号を表示
            .RowHeadersVisible = False
            '単一選択
            .MultiSelect = False
            '全行選択
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .Columns("分類コード").Width = 65
            .Columns("分類コード").DisplayIndex = 0
            .Columns("分類名").Width = 150
            .Columns("分類名").DisplayIndex = 1
            .Columns("Msg").Width = 80
            .Columns("Msg").DisplayIndex = 2
            ' Flg stays hidden but still holds whether a row may be renamed or deleted.
            .Columns("Flg").Visible = False
            .Columns("分類コード").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("分類名").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Msg").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' The grid itself is read-only; edits go through TextBox11, TextBox12 and the buttons.
            .ReadOnly = True
            '行の幅変更の可否
            .AllowUserToResizeRows = False
            '列幅の変更の可否
            .AllowUserToResizeColumns = True
            '行の追加可否
            .AllowUserToAddRows = False

            .Width = 315
            .Height = 271
            ' Header clicks cannot reorder rows; Button4 sorts by code itself instead.
            For Each col As DataGridViewColumn In DataGridView1.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End With
    End Sub
    ''' <summary>
    ''' Copies the current row into the edit boxes and enables rename (Button3) and delete (Button5)
    ''' only for rows whose hidden Flg is True.
    ''' </summary>
    Private Sub Setmoji()
        Dim Dg1 As DataGridView = DataGridView1
        Dim Kyoten As Integer = Dg1.CurrentRow.Index
        ' Stored codes carry a leading letter, so characters 1 to 3 give the digits; for example,
        ' "A012" is shown as "012".
        TextBox11.Text = Dg1("分類コード", Kyoten).Value.ToString.Substring(1, 3)
        TextBox12.Text = Dg1("分類名", Kyoten).Value
        ' Setting TextBox11 above raised its TextChanged handler, which disabled Button3 and
        ' Button5, so this Flg check must come after the assignments.
        If Dg1("Flg", Kyoten).Value Then
            Button3.Enabled = True
            Button5.Enabled = True
        Else
            Button3.Enabled = False
            Button5.Enabled = False
        End If
        ' NewChk runs last so that Add matches the loaded text; because the code matches its own
        ' row, Add ends up disabled.
        Call NewChk()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by the eleven company text boxes only. TextBox11 to TextBox13 are not among them, so
    ''' category and tax edits never trigger the company save prompt.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged, TextBox3.TextChanged, TextBox4.TextChanged, TextBox5.TextChanged, TextBox6.TextChanged, TextBox7.TextChanged, TextBox8.TextChanged, TextBox9.TextChanged, TextBox10.TextChanged, TextBox14.TextChanged
        ChgFlg = True                                                                               'テキスト項目が変わっていることを示す
    End Sub


    ''' <summary>
    ''' Turns Enter into Tab and Shift+Enter into Shift+Tab before the base class handles the key,
    ''' so Enter moves focus forward and Shift+Enter moves it back across the whole form.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(iKeyData As Keys) As Boolean
        Select Case iKeyData

            Case Keys.Enter   'Enterキー入力の場合
                iKeyData = Keys.Tab 'Tabキーを送る

            ' Keys.Shift + Keys.Enter has the same value as combining the two with Or, because the
            ' modifier and key bits do not overlap.
            Case Keys.Shift + Keys.Enter  'Shift＋Enterキーの場合
                iKeyData = (Keys.Shift + Keys.Tab) 'Shift　＋　Ｔａｂキーを送る
        End Select

        'ここ以降は何もしなくても良い
        Return MyBase.ProcessDialogKey(iKeyData)
    End Function

    ''' <summary>
    ''' FullRowSelect makes the clicked row the CurrentRow that Setmoji reads.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Call Setmoji()
    End Sub

    Private Sub TextBox11_Click(sender As Object, e As EventArgs) Handles TextBox11.Click
        TextBox11.SelectAll()
    End Sub

    ''' <summary>
    ''' An empty box is accepted without a check. Otherwise the text must be numeric and exactly
    ''' three characters long, so "7" or "0123" is refused, and setting Cancel keeps focus in the
    ''' box.
    ''' </summary>
    Private Sub TextBox11_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox11.Validating
        If TextBox11.Text <> Nothing Then
            If IsNumeric(TextBox11.Text) = False Or TextBox11.TextLength <> 3 Then
                MsgBox("入力できるのは３桁の数値のみです")
                e.Cancel = True
                TextBox11.SelectAll()
            End If
            ' NewChk runs even after a refused entry, so Add still matches the current text.
            Call NewChk()
        End If
    End Sub

    ''' <summary>
    ''' Add is enabled only when a code and a name are entered and the three digits match no
    ''' existing row. A new code also disables update and delete, because the selected row no longer
    ''' matches the text.
    ''' </summary>
    Private Sub NewChk()
        Dim CkFlg As Boolean = True                                           '今までのコードと重複しない時にtrueを返す
        Dim chkcd As Boolean = False
        ' With either box empty, Add is disabled and the row loop is skipped.
        If TextBox12.Text = Nothing Or TextBox11.Text = Nothing Then
            Button4.Enabled = False
        Else
            '分類コードが重複しないこと
            For Each row As DataGridViewRow In DataGridView1.Rows
                ' Compares the digits after each row's leading letter, so TextBox11 "005" matches
                ' row "A005".
                If row.Cells("分類コード").Value.ToString.Substring(1, 3) = TextBox11.Text Then
                    chkcd = True
                End If
            Next
            ' CkFlg is always True, so this tests whether a duplicate was found. A match leaves
            ' Add disabled and leaves the rename and delete buttons as they were.
            If chkcd = CkFlg Then
                Button4.Enabled = False
            Else
                Button4.Enabled = True
                Button3.Enabled = False
                Button5.Enabled = False
            End If
        End If
    End Sub

    Private Sub TextBox12_Click(sender As Object, e As EventArgs) Handles TextBox12.Click
        TextBox12.SelectAll()
    End Sub

    ''' <summary>
    ''' Clearing the name turns off rename, delete and add. Entering a name enables nothing here;
    ''' that is left to NewChk on validation.
    ''' </summary>
    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs) Handles TextBox12.TextChanged
        If TextBox12.Text = Nothing Then
            Button3.Enabled = False
            Button5.Enabled = False
            Button4.Enabled = False
        End If
    End Sub

    Private Sub TextBox12_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox12.Validating
        Call NewChk()
    End Sub

    ''' <summary>
    ''' Any change to the code means the boxes no longer show the selected row, so rename and delete
    ''' are turned off; Setmoji turns them on again when a row is loaded.
    ''' </summary>
    Private Sub TextBox11_TextChanged(sender As Object, e As EventArgs) Handles TextBox11.TextChanged
        Button3.Enabled = False
        Button5.Enabled = False
        If TextBox11.Text = Nothing Then
            Button4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Adds an editable row built from the edit boxes, putting "A" before the digits to match the
    ''' stored code format; for example, "005" becomes "A005".
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim Dg1 As DataGridView = DataGridView1
        Dim Dr1 As New DataGridViewRow
        ' CreateCells gives the row one cell per grid column in column order: code, name, Msg,
        ' Flg.
        Dr1.CreateCells(Dg1)
        Dr1.Cells(0).Value = "A" & Trim(TextBox11.Text)
        Dr1.Cells(1).Value = TextBox12.Text
        Dr1.Cells(2).Value = "編集可"
        Dr1.Cells(3).Value = True
        Dg1.Rows.Add(Dr1)
        ' Rows are kept in code order. For codes with the same letter and three digits, string
        ' order equals numeric order, so A005 sorts between A003 and A010.
        Dg1.Sort(Dg1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        Button4.Enabled = False
        ' Enabling Button2 and setting MasChgFlg let the user undo the edit and make the form
        ' close with OK.
        Button2.Enabled = True
        MasChgFlg = True
    End Sub

    ''' <summary>
    ''' Removes the selected row. In this form, only Setmoji enables Button5, and only for rows
    ''' whose Flg is True.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim Dg1 As DataGridView = DataGridView1
        Dim Kyoten As Integer = Dg1.CurrentRow.Index
        Dg1.Rows.RemoveAt(Kyoten)
        Button3.Enabled = False
        Button5.Enabled = False
        Button2.Enabled = True
        MasChgFlg = True
    End Sub

    ''' <summary>
    ''' Renames the selected row to TextBox12. The code cannot change here, because typing a
    ''' different code in TextBox11 disables this button.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim Dg1 As DataGridView = DataGridView1
        Dim Kyoten As Integer = Dg1.CurrentRow.Index
        Dg1("分類名", Kyoten).Value = TextBox12.Text
        Button3.Enabled = False
        Button5.Enabled = False
        Button2.Enabled = True
        MasChgFlg = True
    End Sub

    ''' <summary>
    ''' Undo for the category list: rebuilds the grid from the DefMasTbl snapshot taken at load,
    ''' discarding every add, rename and delete made since then.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim Dg1 As DataGridView = DataGridView1
        Dg1.Rows.Clear()
        For Each dr As Object In DefMasTbl.Rows
            Dim Dr1 As New DataGridViewRow
            Dr1.CreateCells(Dg1)
            Dr1.Cells(0).Value = dr("分類コード")
            Dr1.Cells(1).Value = dr("分類名")
            Dr1.Cells(2).Value = dr("Msg")
            Dr1.Cells(3).Value = dr("Flg")
            ' Rows that cannot be edited show their Msg text in red.
            If dr("Flg") = False Then
                Dr1.Cells(2).Style.ForeColor = Color.Red
            End If
            Dg1.Rows.Add(Dr1)
        Next
        ' The list now matches the snapshot again, so closing returns Cancel unless more edits
        ' follow.
        MasChgFlg = False
        Button2.Enabled = False
    End Sub

    ''' <summary>
    ''' Lets the user pick an Excel master file, loads it through masload_f and keeps the path in
    ''' the INI only when the load succeeds.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Try
            With OpenFileDialog1
                Dim chosen As DialogResult                                                      ' ファイルを選択する。
                .Title = "マスタファイルを指定してください"                                     '
                .AddExtension = True                                                            '拡張子
                .CheckFileExists = True                                                         'ファイルの存在チェック
                .CheckPathExists = True                                                         'パスの存在チェック
                .Filter = "Excelファイル (*.xls;*.xlsx)|*.xls;*.xlsx"                           'フィルター
                .FilterIndex = 1                                                                'フィルター番号
                .InitialDirectory = My.Application.Info.DirectoryPath                           '初期表示フォルダ
                .FileName = ""                                                                  '取り出したファイル名を格納
                chosen = .ShowDialog()
                If chosen = DialogResult.OK Then
                    ' Picking the file already in MasterFileName stops here without reloading.
                    If MasterFileName = .FileName Then
                        MsgBox(.FileName & vbCrLf & "このファイルは現在開いているファイルと同じです" & vbCrLf & "処理を中止します")
                        Exit Sub
                    End If
                    ' MasterFileName is shared state set before masload_f is shown; afterwards
                    ' MasterFileChkFlg decides which branch below runs.
                    MasterFileName = .FileName
                    masload_f.StartPosition = FormStartPosition.CenterParent
                    masload_f.ShowDialog()
                    ' Disposing the default instance means the next use of masload_f starts with a
                    ' new form.
                    masload_f.Dispose()
                    If MasterFileChkFlg Then
                        WriteINI("ZaiMaster", "MasFileName", .FileName)
                        MasFileName = .FileName
                        Label15.Text = MasFileName
                    Else
                        ' On failure the previous path is read again from the INI and put back
                        ' into MasterFileName, and MasterFileChkFlg is reset to True for the next
                        ' attempt.
                        MasFileName = ReadINI("ZaiMaster", "MasFileName", "")
                        MasterFileName = MasFileName
                        MsgBox("指定したファイルは読み込めません" & vbCrLf & "もう一度指定してください")
                        MasterFileChkFlg = True
                    End If
                    ' The master is reloaded in both cases, so after a failure the earlier file is
                    ' loaded again.
                    LoadZairyoMaster.LoadZaimaster()
                End If
                .Dispose()
            End With
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the saved master file with its associated program, after checking that a path is set
    ''' and that the file exists.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If MasFileName = "" Then
            MsgBox("マスタファイルが指定されていません")
            Exit Sub
        End If
        If FileExist(MasFileName) = False Then
            MsgBox("指定されたマスタファイルがありません" & vbCrLf & "ファイル名： " & MasFileName & vbCrLf & "メインメニュウ⇒設定⇒材料マスタで再度設定してください")
            Exit Sub
        End If
        '材料マスタをエクセルで開く
        Dim hProcess As New Process()
        ' 開くファイルを指定する。
        hProcess.StartInfo.FileName = MasFileName
        File.XdgOpenSet(hProcess.StartInfo)
        ' Errors from starting the process are caught and nothing is shown to the user.
        Try
            ' プロセスを開始する。
            hProcess.Start()

        Catch ex1 As System.ComponentModel.Win32Exception
        Catch ex2 As System.Exception
        End Try


    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Saved immediately, unlike the settings written in FormClosing.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        'フラグを書く　即iniに書く　起動時読む
        WriteINI("Main", "CloseMsgFlg", CheckBox3.Checked)
    End Sub

    'テキストボックスに「数字」「BackSpace（0x08)」「.」入力のみ許可。
    Private Sub TextBox13_KeyPress( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs _
        ) Handles TextBox13.KeyPress

        ' Only digits, backspace (&H8) and the period get through; any other key is marked handled
        ' and never reaches the box.
        If (e.KeyChar < "0"c OrElse _
            "9"c < e.KeyChar) AndAlso _
            e.KeyChar <> ChrW(&H8S) AndAlso _
            e.KeyChar <> "."c Then

            '押されたキーが 0～9、BackSpace、.以外の場合イベントをキャンセルする
            e.Handled = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' Accepts rates from 1 to 30 after CInt rounds the text. For example, "30.4" becomes 30 and
    ''' passes, while "0", "31" or "30.6" is refused and focus stays here.
    ''' </summary>
    Private Sub TextBox13_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox13.Validating
        Dim textBoxA As TextBox = DirectCast(sender, TextBox)

        If Not IsNumeric(textBoxA.Text) OrElse (CInt(textBoxA.Text) < 1 Or CInt(textBoxA.Text) > 30) Then
            e.Cancel = True
            MsgBox("30以下の数値を入れてください")
            textBoxA.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Resets saved window positions by rewriting the program's own INI file next to the
    ''' executable, dropping every line that holds a position or size key.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim tmpFileName As String = ""                            ''一時ファイル名
        Try
            Dim strPath As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".ini"
            'ストリームライタとストリームリーダと一時ファイル名を宣言する
            Dim sr As New System.IO.StreamReader(strPath, System.Text.Encoding.GetEncoding("shift_jis"))
            ' Kept lines go to a temp file first, so the INI is replaced only after the whole file
            ' has been read.
            tmpFileName = System.IO.Path.GetTempFileName()                                              '一時ファイル名
            Dim sw As New System.IO.StreamWriter(tmpFileName, False, System.Text.Encoding.GetEncoding("shift_jis"))
            'ストリームリーダは、次のデータを読み込む
            While sr.Peek() > -1
                ' Both files are read and written as Shift-JIS. Because Contains matches anywhere
                ' in a line, keys such as "Main_FTop=" and any other line containing these texts
                ' are dropped too.
                Dim strSrc As String = sr.ReadLine()                                           'ストリームから１レコード読み込み
                'フォームの位置指定の部分をのぞく
                If strSrc.Contains("Top=") Or strSrc.Contains("Left=") Or strSrc.Contains("Width=") Or strSrc.Contains("Hight=") Then
                Else
                    sw.WriteLine(strSrc)
                End If
            End While

            'ファイルを閉じる
            sr.Close()
            ' Both streams must be closed before the copy so the files are no longer held open.
            sw.Close()
            '一時ファイルを元ファイルに上書きする
            System.IO.File.Copy(tmpFileName, strPath, True)        '第三引数で上書き指定
            ' The temp file is removed after the copy, and then the shared ResetFormFlg is raised
            ' to mark that positions were reset.
            System.IO.File.Delete(tmpFileName)
            'リセットフラグオン
            ResetFormFlg = True
            MsgBox("フォームの位置とサイズを初期化しました")
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            ' On error, the temp file is removed if it was created.
            If tmpFileName <> "" Then
                IO.File.Delete(tmpFileName)                 'テンポラリーファイルの削除
            End If
        End Try

    End Sub

    Private Sub Setting_F_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        MonChk(Me)
    End Sub

    ''' <summary>
    ''' Opens the current log file, whose path is also in Button13's tooltip, with a viewer for the
    ''' running platform.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        ' Linuxにはメモ帳が無い(Monoは例外を出す)ので、ログはxdg-openに開かせる
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", """" & My.Application.Log.DefaultFileLogWriter.FullLogFileName & """") Else Process.Start("notepad.exe", My.Application.Log.DefaultFileLogWriter.FullLogFileName)
    End Sub

    ''' <summary>
    ''' CheckBox4's state is written to VerChk at once. CheckBox7 and CheckBox9 are saved only when
    ''' the form closes.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        WriteINI("Setting_F", "VerChk", CheckBox4.Checked)
        Console.WriteLine("イベント発生" & CheckBox4.Checked)
    End Sub

    ''' <summary>
    ''' Uses Click rather than CheckedChanged, so the assignment in Load does not write back.
    ''' Unchecking writes False to the INI but leaves LogSetFlg unchanged.
    ''' </summary>
    Private Sub CheckBox5_Click(sender As Object, e As EventArgs) Handles CheckBox5.Click
        WriteINI("LogSet", "LogOutput", CheckBox5.Checked)
        If CheckBox5.Checked Then
            MsgBox("このモードは動作のログを詳細に出力するため" & vbCrLf & "全体の動作が遅くなります" & vbCrLf & "通常はチェックをいれないで下さい")
            LogSetFlg = True
        End If

    End Sub
    ''' <summary>
    ''' Loads the registration data from the registry into RegSetting.Settings.Instance and shows
    ''' it. It also runs after each successful net or file authentication to refresh the labels.
    ''' </summary>
    Public Sub Regset()         'ファイル認証または、web認証でレジストリを更新したためラベルの書き換えを行う
        Dim regId As String     ''登録ID
        Try
            RegSetting.Settings.LoadFromRegistry()                  ''登録されたレジストリから設定ファイルへロード
            regId = RegSetting.Settings.Instance.RegId
            ' With detailed logging on, every registration field is written to the application log
            ' between separator lines.
            If LogSetFlg Then
                My.Application.Log.WriteEntry("=======================================================================================")
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : 初回登録日(Fdate) ：" & RegSetting.Settings.Instance.Fdate.ToLongDateString)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : 購入日(Rdate)    ：" & RegSetting.Settings.Instance.Rdate.ToLongDateString)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " :  購入期限(Kdate) ：" & RegSetting.Settings.Instance.Kdate.ToLongDateString)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : ﾊﾞｰｼﾞｮﾝ(Version) ：" & RegSetting.Settings.Instance.Version)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : カウント(count)  ：" & RegSetting.Settings.Instance.Count)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : フラグ(Flg)      ：" & RegSetting.Settings.Instance.Flg)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : 登録ID(RegId)    ：" & regId)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Dec              ：" & MojiDec(regId))
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : hID(hId)       ：" & VolumeSerialNumber())
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Email(Email)     ：" & RegSetting.Settings.Instance.Email)
                My.Application.Log.WriteEntry("=======================================================================================")
            End If
            Label28.Text = " 使用期限   ：" & RegSetting.Settings.Instance.Kdate.ToLongDateString()
            Label29.Text = " 登録確認日 ：" & RegSetting.Settings.Instance.Rdate.ToLongDateString()
            Label30.Text = " 認証確認   ：" & ReadINI("Authentication", "type", "")            '登録時の方法が更新？ネット？
            ' The ID is shown as four groups of five characters (0-4, 5-9, 10-14, 15-19), so it
            ' needs at least 20; a shorter or missing ID throws and is handled by the Catch.
            Lb1.Text = regId.Substring(0, 5)
            Lb2.Text = regId.Substring(5, 5)
            Lb3.Text = regId.Substring(10, 5)
            Lb4.Text = regId.Substring(15, 5)
        Catch
            ' Any failure, in loading or in splitting, shows one message and blanks the ID labels;
            ' labels set before the failure keep their text.
            MsgBox("認証でエラーが発生しました" & vbCrLf & "「ネットで認証」で確認してください")
            Lb1.Text = Nothing
            Lb2.Text = Nothing
            Lb3.Text = Nothing
            Lb4.Text = Nothing
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Label31 is where the authentication routines show their messages.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        If NetAuthentication(Label31, 1000) Then
            ' After success, the automatic check flag is cleared and the method is recorded; then
            ' Regset refreshes the tab from the updated registry.
            WriteINI("Authentication", "Flg", False) '自動チェックのフラグを解除
            WriteINI("Authentication", "type", "ネットで更新") '
            Regset()

        End If
    End Sub
    ''' <summary>
    ''' Both steps must succeed: the file check, then loading the file named by DlogFile.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click             'ファイルによる認証再チェック
        If FileAuthentication(Label31, 1000) Then
            If LoadPez(DlogFile, Label31, 1000) Then
                WriteINI("Authentication", "Flg", False) '自動チェックのフラグを解除
                WriteINI("Authentication", "type", "ファイルで更新") '
                Regset()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Joins the four ID groups with " - "; True keeps the text on the clipboard after the program
    ''' exits.
    ''' </summary>
    Private Sub Button12_Click_1(sender As Object, e As EventArgs) Handles Button12.Click              '認証コードをコピー
        Clipboard.SetDataObject(Lb1.Text & " - " & Lb2.Text & " - " & Lb3.Text & " - " & Lb4.Text, True)
    End Sub

    ''' <summary>
    ''' Written as soon as it changes; this also runs when Load sets the box.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        WriteINI("Authentication", "Chk", CheckBox6.Checked)
    End Sub

    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged
    End Sub

    Private Sub TabPage3_Click(sender As Object, e As EventArgs) Handles TabPage3.Click

    End Sub

    Private Sub Label39_Click(sender As Object, e As EventArgs) Handles Label39.Click

    End Sub

    ''' <summary>
    ''' Shows the copy cursor only for file drops, so any other drag is refused.
    ''' </summary>
    Private Sub Label39_DragEnter(sender As Object, e As DragEventArgs) Handles Label39.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then         'ドラッグ中のデータが、ファイルドロップ形式か調べる
            e.Effect = DragDropEffects.Copy                             'ファイルドロップ形式ならコピーとする
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Loads a dropped Excel file as the master in the same way as Button7; only the first dropped
    ''' file is used.
    ''' </summary>
    Private Sub Label39_DragDrop(sender As Object, e As DragEventArgs) Handles Label39.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim filename() As String = e.Data.GetData(DataFormats.FileDrop, False)  'データの取得。filename(0)にパスが入る
            If MyPathfromExt(filename(0).ToString) = ".xls" Or MyPathfromExt(filename(0)).ToString = ".xlsx" Then
                If filename(0).ToString <> "" Then
                    If MasterFileName = filename(0) Then
                        MsgBox(filename(0) & vbCrLf & "このファイルは現在開いているファイルと同じです" & vbCrLf & "処理を中止します")
                        Exit Sub
                    End If
                    Dim ans As Integer
                    ' CheckBox8 decides whether to ask first. The question defaults to No, and
                    ' with the box unchecked the load goes ahead as if Yes were chosen.
                    If CheckBox8.Checked Then
                        ans = MessageBox.Show("マスタファイルを読み込みますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    Else
                        ans = DialogResult.Yes
                    End If
                    If ans = DialogResult.Yes Then
                        Console.WriteLine("「はい」が選択されました")
                        MasterFileName = filename(0).ToString
                        'dataからデータの読み込み
                        Me.Focus()
                        masload_f.StartPosition = FormStartPosition.CenterParent
                        masload_f.ShowDialog()
                        masload_f.Dispose()
                        ' Same success and fallback handling as in Button7, including the reload
                        ' of the master afterwards.
                        If MasterFileChkFlg Then
                            WriteINI("ZaiMaster", "MasFileName", filename(0).ToString)
                            MasFileName = filename(0).ToString
                            Label15.Text = MasFileName
                        Else
                            MasFileName = ReadINI("ZaiMaster", "MasFileName", "")
                            MasterFileName = MasFileName
                            MsgBox("指定したファイルは読み込めません" & vbCrLf & "もう一度指定してください")
                            MasterFileChkFlg = True
                        End If
                        LoadZairyoMaster.LoadZaimaster()
                    ElseIf ans = DialogResult.No Then
                        Console.WriteLine("「いいえ」が選択されました")
                    End If

                End If
            End If

        End If
    End Sub

    Private Sub Label34_Click(sender As Object, e As EventArgs) Handles Label34.Click

    End Sub

    Private Sub Label34_DragEnter(sender As Object, e As DragEventArgs) Handles Label34.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then         'ドラッグ中のデータが、ファイルドロップ形式か調べる
            e.Effect = DragDropEffects.Copy                             'ファイルドロップ形式ならコピーとする
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Accepts a dropped .pez file and loads it as authentication data; any other extension only
    ''' shows a message in Label31.
    ''' </summary>
    Private Sub Label34_DragDrop(sender As Object, e As DragEventArgs) Handles Label34.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim filename() As String = e.Data.GetData(DataFormats.FileDrop, False)  'データの取得。filename(0)にパスが入る
            If MyPathfromExt(filename(0)).ToString <> ".pez" Then
                MlbOutput("ファイルが違います", Label31, 1000)
                Exit Sub
            End If
            If filename(0).ToString <> "" Then
                If LoadPez(filename(0).ToString, Label31, 1000) Then
                    ' The method is recorded and Regset runs only if WriteINI reports success when
                    ' clearing the flag.
                    If WriteINI("Authentication", "Flg", False) Then '自動チェックのフラグを解除
                        WriteINI("Authentication", "type", "ファイルで更新") '
                        Regset()

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the FilePath form modally, then disposes it so the next click opens a new instance.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        FilePath.StartPosition = FormStartPosition.CenterParent
        FilePath.ShowDialog()
        FilePath.Dispose()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        HelpShow(1209, "")
    End Sub

    ''' <summary>
    ''' Opens the web page with the default handler and marks the link visited; failures go to
    ''' ErrMsg.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Try
            Process.Start("https://vendor.example/postmail.shtml")
            LinkLabel2.VisitedLinkColor = Color.Purple
            LinkLabel2.LinkVisited = True
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub Label42_Click(sender As Object, e As EventArgs) Handles Label42.Click

    End Sub

    Private Sub TextBox13_TextChanged(sender As Object, e As EventArgs) Handles TextBox13.TextChanged

    End Sub

    Private Sub Label34_DragOver(sender As Object, e As DragEventArgs) Handles Label34.DragOver

    End Sub
End Class
