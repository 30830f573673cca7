' Event handlers for the material master form. Choosing or reloading the master Excel file runs
' the masload_f dialog, reads MasterFileChkFlg once it closes, and only then rebuilds the master
' data through LoadZaimaster, ZaimasLoad, ZaiMasSet, BunIni1 and Dg1ini, in that order. Dropping
' an .sdfc file on Label11 loads input data through ReadMdb, BunIni2, LoadKen and Dg7ini. The
' remaining handlers manage combo box history, text selection and automatic drop-downs.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

Partial Public Class Zaimas_f
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button2 As System.Windows.Forms.Button

    ''' <summary>
    ''' MasterFileName is set before masload_f is shown, and MasterFileChkFlg is read after the
    ''' dialog closes. The INI file and MasFileName are updated only when that flag is True.
    ''' </summary>
    Private Sub マスタファイルを選択ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles マスタファイルを選択ToolStripMenuItem.Click
        Dim Result As DialogResult
        With OpenFileDialog1
            Try
                .Title = "マスタファイルを指定してください"
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .Filter = "Excelファイル (*.xls;*.xlsx)|*.xls;*.xlsx"
                .FilterIndex = 1
                .InitialDirectory = My.Application.Info.DirectoryPath
                .FileName = ""
                Result = .ShowDialog()
                If Result = DialogResult.OK Then
                    MasterFileName = .FileName
                    masload_f.StartPosition = FormStartPosition.CenterParent
                    masload_f.ShowDialog()
                    masload_f.Dispose()
                    If MasterFileChkFlg = True Then
                        ' The path is persisted only after the file passes the check, so a
                        ' rejected file never replaces the stored path.
                        WriteINI("ZaiMaster", "MasFileName", .FileName)
                        MasFileName = .FileName
                        CheckBox2.Enabled = True
                        LoadZaimaster()
                        Call ZaimasLoad()
                        If ZaiMasSet() = True Then
                            BunIni1()
                            Dg1ini()
                        Else
                            MsgBox("材料マスタの問題あり")
                        End If
                    Else
                        ' When the check fails, MasFileName is restored from the INI file, so the
                        ' previously accepted path stays current.
                        MasFileName = ReadINI("ZaiMaster", "MasFileName", "")
                        MsgBox("指定したファイルは読み込めません" & vbCrLf & "もう一度指定してください")
                    End If
                End If
                .Dispose()
                ' The filter is reset to classification code '999' on every path that does not
                ' throw, including when the user cancels the file dialog.
                ZaiView.RowFilter = "分類コード = '999'"
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
            End Try
        End With
    End Sub
    ''' <summary>
    ''' The stored path is checked for emptiness before it is checked for existence, so an unset
    ''' path gets its own message. Win32Exception is caught separately from other errors.
    ''' </summary>
    Private Sub マスタファイルをエクセルで開くToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles マスタファイルをエクセルで開くToolStripMenuItem.Click
        Dim Fname As String
        Dim p As System.Diagnostics.Process

        Fname = ReadINI("ZaiMaster", "MasFileName", "")
        Try
            If Fname = "" Then
                MsgBox("マスタファイルが指定されていません")
                Exit Sub
            End If
            If FileExist(Fname) = False Then
                MsgBox("指定されたマスタファイルがありません" & vbCrLf & "ファイル名： " & Fname &
                   vbCrLf & "メインメニュウ⇒設定⇒材料マスタで再度設定してください")
                Exit Sub
            End If
            p = New System.Diagnostics.Process()
            p.StartInfo.FileName = Fname
            ' StartInfo is passed to File.XdgOpenSet after FileName is set and before Start.
            File.XdgOpenSet(p.StartInfo)
            p.Start()
        Catch Win32Ex As System.ComponentModel.Win32Exception
            ' Excelファイルに関連付けされているアプリケーションが無い場合
            MsgBox("マスタファイルを開けません" & vbCrLf & "ファイル名： " & Fname & vbCrLf & Win32Ex.Message)
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try
    End Sub
    Private Sub マスタファイルリロードToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles マスタファイルリロードToolStripMenuItem.Click
        ' The in-use check runs against the current MasFileName, before that value is re-read from
        ' the INI file at the next step.
        If CheckFileUsing(MasFileName) = True Then
            MessageBox.Show(MasFileName & vbCrLf & " ファイルは使用中です。先にファイルを閉じてください")
            Exit Sub
        End If
        Try
            MasFileName = ReadINI("ZaiMaster", "MasFileName", "")
            ' The setting defaults to True when it is absent. When it is off, the file is not
            ' re-read, and ZaiMasSet, BunIni1 and Dg1ini run again on the data already loaded.
            If ReadINI("ZaiMaster", "ReloadMasChk", True) = True Then
                MasterFileName = MasFileName
                masload_f.StartPosition = FormStartPosition.CenterParent
                masload_f.ShowDialog()
                masload_f.Dispose()
                If MasterFileChkFlg = True Then
                    LoadZaimaster()
                    Call ZaimasLoad()

                    If ZaiMasSet() = True Then
                        BunIni1()
                        Dg1ini()
                    Else
                        MsgBox("材料マスタの問題あり")
                    End If
                Else
                    MsgBox("材料マスタファイルに問題があります" & vbCrLf & "リロードできません")
                End If
            Else
                If ZaiMasSet() = True Then
                    BunIni1()
                    Dg1ini()
                Else
                    MsgBox("材料マスタの問題あり")
                End If
            End If
            ' The filter is reset and the tree is collapsed after either branch, so the form
            ' returns to its initial browsing state.
            ZaiView.RowFilter = "分類コード = '999'"
            TreeView1.CollapseAll()
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try
    End Sub
    Private Sub ComboBox4_TextChanged(sender As Object, e As EventArgs) Handles ComboBox4.TextChanged
        ' When the text is empty, both labels are cleared and KakeSet2 is skipped.
        If ComboBox4.Text = Nothing Then
            Label28.Text = Nothing
            Label22.Text = Nothing
            Exit Sub
        End If
        Call KakeSet2()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Setting the text to Nothing raises TextChanged when the text was not already empty, so
        ' the labels are cleared through ComboBox4_TextChanged.
        ComboBox4.Text = Nothing
    End Sub

    ''' <summary>
    ''' The call is late-bound on sender and serves ComboBox1 and ComboBox2. It runs only while
    ''' KeyInFlg is set, and it resets the flag. Any existing exact match is removed and the text is
    ''' appended, so the entry moves to the end. For example, items A, B, C with text B become A, C,
    ''' B. FindStringExact ignores case, so typing b replaces B with b.
    ''' </summary>
    Private Sub ComboBox1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.Validated _
        , ComboBox2.Validated
        If KeyInFlg = True Then
            Dim foundIndex As Integer = sender.FindStringExact(sender.Text)
            If foundIndex <> ListBox.NoMatches Then
                sender.Items.RemoveAt(foundIndex)
            End If
            sender.Items.Add(sender.Text)
            KeyInFlg = False
        End If
    End Sub
    ''' <summary>
    ''' Selecting all the text on entry lets typed input replace the old value.
    ''' </summary>
    Private Sub TextBox2_Enter(sender As Object, e As EventArgs) Handles TextBox2.Enter
        Dim txt As TextBox = DirectCast(sender, TextBox)
        txt.SelectAll()
    End Sub
    Private Sub TextBox3_Enter(sender As Object, e As EventArgs) Handles TextBox3.Enter
        Dim txt As TextBox = DirectCast(sender, TextBox)
        txt.SelectAll()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        HelpShow(1104, "")
    End Sub
#Region "開く処理"
    ''' <summary>
    ''' Only file drops show the copy cursor; other data is refused.
    ''' </summary>
    Private Sub Label11_DragEnter(sender As Object, e As DragEventArgs) Handles Label11.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Only the first dropped file is used. It must have the .sdfc extension and must differ from
    ''' DefFilePath, or the handler exits without loading.
    ''' </summary>
    Private Sub Label11_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Label11.DragDrop
        Try

            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                Dim files() As String = e.Data.GetData(DataFormats.FileDrop, False)
                If MyPathfromExt(files(0).ToString) <> ".sdfc" Then
                    Exit Sub
                End If
                If files(0).ToString = DefFilePath Then
                    MsgBox(files(0).ToString & vbCrLf & "現在のファイルと同じです" & vbCrLf & "処理を中止します")
                    Exit Sub
                End If
                Dim dr As DialogResult
                ' The confirmation appears only when CheckBox6 is checked, and its default button
                ' is No.
                If CheckBox6.Checked = True Then
                    dr = MessageBox.Show(files(0).ToString & vbCrLf & "このファイルを開きますか？",
                                    "確認",
                                    MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Exclamation,
                                    MessageBoxDefaultButton.Button2)
                Else
                    ' OK is used here because only No is tested below, so any other value lets the
                    ' load go ahead.
                    dr = Windows.Forms.DialogResult.OK
                End If
                If dr = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                ' ZaiInputFilePath must be set before ReadMdb runs. If ReadMdb returns False,
                ' nothing below runs and the grids are left unchanged.
                ZaiInputFilePath = files(0).ToString
                If ReadMdb() = False Then
                    Exit Sub
                End If
                ' The filter is cleared while BunIni2, LoadKen and Dg7ini rebuild the data, and
                ' restored to '999' afterwards.
                ZaiInputView.RowFilter = Nothing
                BunIni2()
                LoadKen()
                Dg7ini()
                ZaiInputView.RowFilter = "分類コード = '999'"
                KenSetFlg = False
            End If
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' The dialog is disposed after it closes, so the FilePath form is released after each use.
        FilePath.StartPosition = FormStartPosition.CenterParent
        FilePath.ShowDialog()
        FilePath.Dispose()
    End Sub
#End Region
    ''' <summary>
    ''' ZaiInCb15, ZaiInCb18, ComboBox3 and ComboBox4 open their lists on focus only while CheckBox7
    ''' is checked.
    ''' </summary>
    Private Sub ZaiInCb15_GotFocus(sender As Object, e As EventArgs) Handles ZaiInCb15.GotFocus
        Dim cb As ComboBox = DirectCast(sender, ComboBox)
        If CheckBox7.Checked = True Then
            cb.DroppedDown = True
        End If
    End Sub
    Private Sub ZaiInCb18_GotFocus(sender As Object, e As EventArgs) Handles ZaiInCb18.GotFocus
        Dim cb As ComboBox = DirectCast(sender, ComboBox)
        If CheckBox7.Checked = True Then
            cb.DroppedDown = True
        End If
    End Sub
    Private Sub ComboBox3_GotFocus(sender As Object, e As EventArgs) Handles ComboBox3.GotFocus
        Dim cb As ComboBox = DirectCast(sender, ComboBox)
        If CheckBox7.Checked = True Then
            cb.DroppedDown = True
        End If
    End Sub
    Private Sub ComboBox4_GotFocus(sender As Object, e As EventArgs) Handles ComboBox4.GotFocus
        Dim cb As ComboBox = DirectCast(sender, ComboBox)
        If CheckBox7.Checked = True Then
            cb.DroppedDown = True
        End If
    End Sub
End Class
