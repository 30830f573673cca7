' Connects the material-master form's controls to its data. Key and focus events on the input
' boxes decide when an entry is registered, check boxes save their state to the INI file, and menu
' items load, open or reload the material master file. A second tab lists materials from a
' reference estimate file in TreeView2 and DataGridView7, filtered through sekisan.ZaiInputView by
' estimate name, class code and material name. KeyEnterFlg is declared elsewhere in the class and
' carries "Enter was the last key" from the KeyDown handlers to the Leave handlers. Each rebuild
' of the view ends by setting the 分類コード = '999' filter again.
Imports System.ComponentModel
Partial Public Class Zaimas_f
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox

    '********　＊初期化、イベント　*********
    Dim KeyInFlg As Boolean
    ''' <summary>
    ''' In this code it is True while ComboBox5 has an estimate name selected (index above 0). It is
    ''' False for index 0 and right after another estimate file is loaded. TreeView2_AfterSelect
    ''' adds the estimate-name condition only when it is True.
    ''' </summary>
    Dim KenSetFlg As Boolean                            '見積ファイル読み込み後の単価変更フラグ

    '*******　＊コントロールイベント　*********
    Private Sub ZaiInTxt14_KeyDown(sender As Object, e As KeyEventArgs) Handles ZaiInTxt17.KeyDown, ZaiInTxt16.KeyDown, ZaiInTxt14.KeyDown
        ' The handler also serves ZaiInTxt16 and ZaiInTxt17, but only ZaiInTxt14 updates
        ' KeyEnterFlg; keys pressed in the other two leave it unchanged.
        If DirectCast(sender, TextBox).Name = "ZaiInTxt14" Then
            If e.KeyCode = Keys.Enter Then
                KeyEnterFlg = True
            Else
                KeyEnterFlg = False
            End If
        End If
    End Sub

    Private Sub ZaiInTxt14_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ZaiInTxt14.KeyPress
    End Sub

    Private Sub ZaiInTxt14_KeyUp(sender As Object, e As KeyEventArgs) Handles ZaiInTxt14.KeyUp
    End Sub

    Private Sub ZaiInTxt14_Leave(sender As Object, e As EventArgs) Handles ZaiInTxt14.Leave
        ' Registers only in Enter mode (CheckBox8) and only when the last key pressed in
        ' ZaiInTxt14 was Enter, so leaving by mouse or Tab registers nothing. If ZaiNewset1
        ' returns False the text stays for correction; otherwise the box is cleared, and so is
        ' ZaiInCb18 when CheckBox5 is checked.
        If CheckBox8.Checked = True And KeyEnterFlg = True Then
            If Not ZaiNewset1() Then Exit Sub
            ZaiInTxt14.Text = Nothing
            If CheckBox5.Checked = True Then ZaiInCb18.Text = Nothing
        End If
    End Sub

    Private Sub ZaiInTxt14_LostFocus(sender As Object, e As EventArgs) Handles ZaiInTxt14.LostFocus
    End Sub

    Private Sub ZaiInTxt14_MouseUp(sender As Object, e As MouseEventArgs) Handles ZaiInTxt17.MouseUp, ZaiInTxt16.MouseUp, ZaiInTxt14.MouseUp
        ' While CheckBox9 (saved as CalcChk) is checked, releasing the mouse in any of the three
        ' boxes calls CalcOpen with that box.
        If CheckBox9.Checked = True Then CalcOpen(sender)
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        ' Saved as BikouChk; ZaiInTxt14_Leave reads the live checkbox to decide whether ZaiInCb18
        ' is cleared after a registration.
        INI.WriteINI("Zaimas_f", "BikouChk", CheckBox5.Checked)
    End Sub

    Private Sub ZaiInCb15_KeyDown(sender As Object, e As KeyEventArgs) Handles ZaiInCb18.KeyDown, ZaiInCb15.KeyDown
    End Sub

    Private Sub ZaiInCb12_Enter(sender As Object, e As EventArgs) Handles ZaiInCb13.Enter, ZaiInCb12.Enter
        ' Selecting all text on entry lets typing replace the previous value instead of appending
        ' to it.
        DirectCast(sender, ComboBox).SelectAll()
    End Sub

    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs)
        INI.WriteINI("Zaimas_f", "CalcChk", CheckBox9.Checked)
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        Dim dr As DialogResult
        ' The user picks an .xls master, starting in the application folder. The path goes to
        ' sekisan.MasterFileName and masload_f runs modally. sekisan.MasterFileChkFlg, read after
        ' that dialog closes, decides the branch: on success the path is saved to the INI and the
        ' data is reloaded; on failure MasFileName is restored from the INI.
        With OpenFileDialog1
            Try
                .Title = "マスタファイルを指定してください"
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .Filter = "Excelファイル (*.xls)|*.xls"
                .FilterIndex = 1
                .InitialDirectory = My.Application.Info.DirectoryPath
                .FileName = ""
                dr = .ShowDialog()

                If dr = DialogResult.OK Then
                    sekisan.MasterFileName = .FileName
                    masload_f.StartPosition = FormStartPosition.CenterParent
                    masload_f.ShowDialog()
                    masload_f.Dispose()
                    If sekisan.MasterFileChkFlg = True Then
                        INI.WriteINI("ZaiMaster", "MasFileName", .FileName)
                        MasFileName = .FileName
                        CheckBox2.Enabled = True
                        LoadZairyoMaster.LoadZaimaster()
                        ZaimasLoad()
                        ' BunIni1 and Dg1ini run only when Zaimasset returns True; otherwise a
                        ' problem message is shown and they are skipped.
                        If Zaimasset() Then
                            BunIni1()
                            Dg1ini()
                        Else
                            MsgBox("材料マスタの問題あり")
                        End If
                    Else
                        MasFileName = INI.ReadINI("ZaiMaster", "MasFileName", "")
                        MsgBox("指定したファイルは読み込めません" & vbCrLf & "もう一度指定してください")
                    End If
                End If

                .Dispose()
                ' Runs whether or not a file was chosen, so the material view returns to the '999'
                ' filter after the menu closes unless an exception skips it.
                ZaiView.RowFilter = "分類コード = '999'"
            Catch ex As Exception
                sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try
        End With
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs)
        ' The path is read from the INI rather than MasFileName; an empty value or a missing file
        ' ends with a message before anything is launched.
        Dim FileName As String = INI.ReadINI("ZaiMaster", "MasFileName", "")

        Try
            If FileName = "" Then
                MsgBox("マスタファイルが指定されていません")
                Return
            Else
                If File.FileExist(FileName) = False Then
                    MsgBox("指定されたマスタファイルがありません" & vbCrLf &
                           "ファイル名： " & FileName & vbCrLf &
                           "メインメニュウ⇒設定⇒材料マスタで再度設定してください")
                    Return
                End If
            End If

            ' Process.Start receives the file path as FileName. A Win32Exception from starting it
            ' is shown as a cannot-open message, and any other error goes to sekisan.ErrMsg.
            Dim hProcess As New System.Diagnostics.Process()
            With hProcess
                .StartInfo.FileName = FileName
                .Start()
            End With
        Catch ex As System.ComponentModel.Win32Exception
            MsgBox("マスタファイルを開けません" & vbCrLf & ex.Message)
        Catch e2 As Exception
            sekisan.ErrMsg(e2.Message, e2.StackTrace, e2.TargetSite.ToString)
        End Try
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs)
        ' The in-use check uses the current MasFileName, before it is refreshed from the INI on
        ' the next lines.
        If File.CheckFileUsing(MasFileName) Then
            MessageBox.Show(MasFileName & vbCrLf & " ファイルは使用中です。先にファイルを閉じてください")
            Return
        End If
        Try
            MasFileName = INI.ReadINI("ZaiMaster", "MasFileName", "")
            ' ReloadMasChk defaults to True when it is absent. True reads the file again through
            ' masload_f, as the open-file menu does. False only reruns Zaimasset, BunIni1 and
            ' Dg1ini on the data already loaded.
            If CBool(INI.ReadINI("ZaiMaster", "ReloadMasChk", CStr(True))) Then
                sekisan.MasterFileName = MasFileName
                masload_f.StartPosition = FormStartPosition.CenterParent
                masload_f.ShowDialog()
                masload_f.Dispose()
                If sekisan.MasterFileChkFlg Then
                    LoadZairyoMaster.LoadZaimaster()
                    ZaimasLoad()
                    If Zaimasset() Then
                        BunIni1()
                        Dg1ini()
                    Else
                        MsgBox("材料マスタの問題あり")
                    End If
                Else
                    MsgBox("材料マスタファイルに問題があります" & vbCrLf &
                           "リロードできません")
                End If
            Else
                If Zaimasset() Then
                    BunIni1()
                    Dg1ini()
                Else
                    MsgBox("材料マスタの問題あり")
                End If
            End If
            ' After either branch the view returns to the '999' filter and TreeView1 is collapsed.
            ZaiView.RowFilter = "分類コード = '999'"
            TreeView1.CollapseAll()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub


    '材料マスタデータグリッド用
    Private Sub DataGridView3_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellEnter
        ' The IME follows the column: Hiragana for columns 4, 5, 7 and 12, and off for 6 and 8 to
        ' 11. Any other column keeps whichever mode was last set.
        Select Case e.ColumnIndex
            Case 4, 5, 7, 12
                DataGridView3.ImeMode = Windows.Forms.ImeMode.Hiragana
            Case 6, 8, 9, 10, 11
                DataGridView3.ImeMode = Windows.Forms.ImeMode.Off
        End Select
    End Sub

    Private Sub DataGridView3_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView3.KeyDown
        With DataGridView3
            Try
                Dim RowCount As Integer
                RowCount = .SelectedRows.Count
                ' Delete asks once for all selected rows, for example "3 件" for three rows. The
                ' uncommitted new row is skipped because a DataGridView cannot remove it.
                If RowCount <> 0 Then
                    If e.KeyCode = Keys.Delete Then
                        If MessageBox.Show("選択した項目は " & CStr(RowCount) & " 件あります" & vbCrLf &
                           "この項目を削除しますか", "削除の確認",
                           MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                            For Each r As DataGridViewRow In .SelectedRows
                                If r.IsNewRow = False Then
                                    .Rows.Remove(r)
                                End If
                            Next
                        End If
                    End If
                End If
            Catch ex As Exception
                sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try
        End With
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        Dim DG As DataGridView = DataGridView3
        Dim RowCount As Integer
        With DG
            Try
                ' The same confirm-and-remove step as the Delete key in DataGridView3_KeyDown,
                ' reached from the menu item.
                RowCount = .SelectedRows.Count
                If RowCount <> 0 Then
                    If MessageBox.Show("選択した項目は " & CStr(RowCount) & " 件あります" & vbCrLf &
                        "この項目を削除しますか", "削除の確認",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        For Each r As DataGridViewRow In DG.SelectedRows
                            If r.IsNewRow = False Then
                                .Rows.Remove(r)
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
                sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try
        End With
    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs)
        INI.WriteINI("Zaimas_f", "EnterChk", CheckBox8.Checked)
        CheckBox8.Checked = CheckBox8.Checked
    End Sub

    Private Sub ZaiInCb12_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ZaiInCb13.KeyPress, ZaiInCb12.KeyPress
        ' Any keystroke marks the text as typed, so ZaiInCb12_Validated adds it to the history
        ' only for typed entries.
        KeyInFlg = True
    End Sub

    Private Sub ZaiInCb12_Validated(sender As Object, e As EventArgs) Handles ZaiInCb13.Validated, ZaiInCb12.Validated
        If KeyInFlg = True Then
            Dim Zflg As Integer
            ' sender is an Object, so FindStringExact, Text and Items are resolved at run time on
            ' the ComboBox. Example: with history "A","B","C" and "B" typed, the list becomes
            ' "A","C","B". The newest entry always ends up last, which RirekiPutZai relies on.
            Zflg = sender.FindStringExact(sender.Text) '同じ語句が既に存在するか
            If Zflg <> -1 Then sender.Items.RemoveAt(Zflg)  '既に同じ語句が存在すれば、それを削除する
            sender.Items.Add(sender.Text)   '語句を新しく追加する
            KeyInFlg = False
        End If
    End Sub

    Public Sub RirekiGetZai()
        Dim i As Integer
        Dim rirekiItem As String
        ' History slots 0 to 19 are read in order and empty ones are skipped, so names fill
        ' ZaiInCb12 and specs fill ZaiInCb13 in their saved order.
        For i = 0 To 19
            rirekiItem = INI.ReadINI("Utiwake", "RirekiZaiMei" & i.ToString, "")
            If rirekiItem <> "" Then ZaiInCb12.Items.Add(rirekiItem)
        Next
        For i = 0 To 19
            rirekiItem = INI.ReadINI("Utiwake", "RirekiZaiKikaku" & i.ToString, "")
            If rirekiItem <> "" Then ZaiInCb13.Items.Add(rirekiItem)
        Next
    End Sub

    Public Sub RirekiPutZai()
        Dim ItemCount As Integer
        Dim Start As Integer
        ItemCount = ZaiInCb12.Items.Count
        If ItemCount <> 0 Then
            ' Only the newest 20 items are written, and they sit at the end of the list. With 25
            ' items, Start is 5, so items 24 down to 5 are written and items 0 to 4 are dropped.
            ' With 20 or fewer items, Start is 0 and every item is written.
            Start = If(ItemCount > 20, ItemCount - 20, 0)
            ItemCount = ItemCount - 1
            For i As Integer = ItemCount To 0 + Start Step -1
                INI.WriteINI("Utiwake", "RirekiZaiMei" & (i - Start.ToString), ZaiInCb12.Items.Item(i).ToString)
            Next
            ' The spec list is saved only inside the check for a non-empty name list, so when
            ' there are no names neither list is written.
            ItemCount = ZaiInCb13.Items.Count
            If ItemCount <> 0 Then
                Start = If(ItemCount > 20, ItemCount - 20, 0)
                ItemCount = ItemCount - 1
                For i As Integer = ItemCount To 0 + Start Step -1
                    INI.WriteINI("Utiwake", "RirekiZaiKikaku" & (i - Start.ToString), ZaiInCb13.Items.Item(i).ToString)
                Next
            End If
        End If
    End Sub

    Private Sub Zaimas_f_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        sekisan.MonChk(Me)    'マルチモニタ用
    End Sub


    '2004_02
    Private Sub TreeView2_AfterExpand(sender As Object, e As TreeViewEventArgs) Handles TreeView2.AfterExpand
        ' Shows the Tag of the selected node, not of the node just expanded, and does nothing when
        ' no node is selected.
        If IsNothing(TreeView2.SelectedNode) = False Then
            Label18.Text = TreeView2.SelectedNode.Tag.ToString
        End If
    End Sub

    Private Sub TreeView2_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView2.AfterSelect
        ' Only child nodes filter the view. With no selection, or with a root node selected, the
        ' handler returns before touching the filter or Label18.
        If TreeView2.SelectedNode Is Nothing Then Return
        If TreeView2.SelectedNode.Parent Is Nothing Then Return
        ' Node Name is used as the class code and node Text as the material name, and an
        ' estimate-name condition is added when KenSetFlg is set. Single quotes are doubled in the
        ' RowFilter, so a material named O'Ring becomes 材料名 = 'O''Ring'. The status-bar copy shows
        ' the values as they are.
        If KenSetFlg = True Then
            ToolStripStatusLabel2.Text = "見積件名 LIKE '" & ComboBox5.Text & "' AND 分類コード LIKE '" & TreeView2.SelectedNode.Name & "' AND 材料名 LIKE '" & TreeView2.SelectedNode.Text & "'"
            sekisan.ZaiInputView.RowFilter = " 見積件名 LIKE '" & ComboBox5.Text.Replace("'", "''") & "' AND 分類コード LIKE '" & TreeView2.SelectedNode.Name.Replace("'", "''") & "' AND 材料名 = '" & TreeView2.SelectedNode.Text.Replace("'", "''") & "'"
        Else
            ToolStripStatusLabel2.Text = " 分類コード LIKE '" & TreeView2.SelectedNode.Name & "' AND 材料名 LIKE '" & TreeView2.SelectedNode.Text & "'"
            sekisan.ZaiInputView.RowFilter = " 分類コード LIKE '" & TreeView2.SelectedNode.Name.Replace("'", "''") & "' AND 材料名 = '" & TreeView2.SelectedNode.Text.Replace("'", "''") & "'"
        End If
        Label18.Text = TreeView2.SelectedNode.Tag.ToString
    End Sub

    Private Sub TreeView2_MouseDown(sender As Object, e As MouseEventArgs) Handles TreeView2.MouseDown
        ' Right-clicking anywhere on the tree collapses it and resets the view to the '999' filter
        ' without changing the selection.
        If e.Button = MouseButtons.Right Then
            TreeView2.CollapseAll()
            sekisan.ZaiInputView.RowFilter = "分類コード = '999'"
        End If
    End Sub


    'ファイル更新2003_10
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' ZaiInputLoad reads the file only when the unfiltered view is empty, so once rows are
        ' loaded this rebuilds the tree and grid from them.
        ZaiInputLoad()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ToolStripStatusLabel2.Text = ""
        ' Only tab 1 does any work: it shows the reference file path and loads the file the first
        ' time, while TreeView2 has no nodes.
        Select Case TabControl1.SelectedIndex
            Case 0, 2, 3
            Case 1
                Label20.Text = "【材料入力用参照積算ファイル】： " & sekisan.ZaiInputFilePath
                If TreeView2.Nodes.Count = 0 Then ZaiInputLoad()
        End Select
    End Sub

    Sub ZaiInputLoad()
        ' The filter is cleared first so that Count covers every row. ReadMdb runs only when the
        ' view is empty, and a False result stops the rebuild.
        sekisan.ZaiInputView.RowFilter = Nothing
        If sekisan.ZaiInputView.Count = 0 Then
            If ReadMdb() = False Then Exit Sub
        End If
        sekisan.ZaiInputView.RowFilter = Nothing
        ' The view stays unfiltered and sorted by class code while BunIni2, LoadKen and Dg7ini
        ' run, and is then set to the '999' filter.
        sekisan.ZaiInputView.Sort = "分類コード"
        BunIni2()
        LoadKen()
        Dg7ini()
        sekisan.ZaiInputView.RowFilter = "分類コード = '999'"
    End Sub


    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' Ignored while UpDateFlg is False. Index 0 removes the estimate-name condition and clears
        ' KenSetFlg; any other entry filters 見積件名 by the chosen text and sets KenSetFlg. The tree
        ' and grid are then rebuilt from that subset and the view is reset to '999'.
        If UpDateFlg = False Then Exit Sub
        If ComboBox5.SelectedIndex = 0 Then
            sekisan.ZaiInputView.RowFilter = Nothing
            KenSetFlg = False
        Else
            sekisan.ZaiInputView.RowFilter = "見積件名 LIKE '" & ComboBox5.Text.Replace("'", "''") & "'"
            KenSetFlg = True
        End If
        ToolStripStatusLabel2.Text = "見積件名 LIKE '" & ComboBox5.Text & "'"
        sekisan.ZaiInputView.Sort = "分類コード"
        BunIni2()
        Dg7ini()
        sekisan.ZaiInputView.RowFilter = "分類コード = '999'"
    End Sub

    Private Sub DataGridView7_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView7.CellMouseClick
        With DataGridView7
            ' hti is set in DataGridView7_MouseDown, which fires before this handler, so only
            ' clicks that land on a cell copy the row.
            If hti.Type = DataGridViewHitTestType.Cell Then
                ' DBNull cells become empty text. Column 5 goes to ComboBox1, 6 to ComboBox2, 8 to
                ' ComboBox3, 9 to 12 to TextBox2 to TextBox5, and 7 to TextBox6. ComboBox2 is also
                ' blanked when column 5 equals NullStr.
                ComboBox1.Text = CStr(IIf(IsDBNull(.CurrentRow.Cells(5).Value), "", .CurrentRow.Cells(5).Value))
                ComboBox2.Text = CStr(IIf((IsDBNull(.CurrentRow.Cells(6).Value) Or Convert.ToString(.CurrentRow.Cells(5).Value) = NullStr), "", .CurrentRow.Cells(6).Value))
                ComboBox3.Text = CStr(IIf(IsDBNull(.CurrentRow.Cells(8).Value), "", .CurrentRow.Cells(8).Value))
                TextBox2.Text = CStr(IIf(IsDBNull(.CurrentRow.Cells(9).Value), "", .CurrentRow.Cells(9).Value))
                TextBox3.Text = CStr(IIf(IsDBNull(.CurrentRow.Cells(10).Value), "", .CurrentRow.Cells(10).Value))
                TextBox4.Text = CStr(IIf(IsDBNull(.CurrentRow.Cells(11).Value), "", .CurrentRow.Cells(11).Value))
                TextBox5.Text = CStr(IIf(IsDBNull(.CurrentRow.Cells(12).Value), "", .CurrentRow.Cells(12).Value))
                TextBox6.Text = CStr(IIf(IsDBNull(.CurrentRow.Cells(7).Value), "", .CurrentRow.Cells(7).Value))
                ' Column 13 is copied into ComboBox4 only when CheckBox17 is checked; otherwise
                ' ComboBox4 keeps its text.
                If CheckBox17.Checked = True Then
                    ComboBox4.Text = CStr(IIf(IsDBNull(.CurrentRow.Cells(13).Value), "", .CurrentRow.Cells(13).Value))
                End If
            End If
        End With
    End Sub

    Private Sub DataGridView7_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView7.CellMouseDoubleClick
        ' Moves focus to TextBox1. In Enter mode, pressing Enter there and then leaving the box
        ' registers through ZaiNewset2.
        TextBox1.Focus()
    End Sub

    Private Sub DataGridView7_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView7.MouseDown
        hti = DataGridView7.HitTest(e.X, e.Y)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ZaiNewset2()
    End Sub


    Private Sub ToolStripLabel1_Click(sender As Object, e As EventArgs) Handles ToolStripLabel1.Click
        Try
            ' Opens another .sdfc estimate as the reference for material input. CheckFileExists is
            ' off, so a missing file is caught by File.FileExist and the handler ends without a
            ' message. Choosing the file that is already sekisan.DefFilePath is refused with a
            ' message.
            Dim Dr As DialogResult
            With OpenFileDialog2
                .Title = "見積書ファイルを指定してください"
                .AddExtension = True
                .CheckFileExists = False
                .CheckPathExists = True
                .Filter = "見積ファイル (*.sdfc)|*.sdfc"
                .FilterIndex = 1
                .FileName = Nothing
                Dr = .ShowDialog()
                If Dr = DialogResult.OK Then
                    If File.FileExist(.FileName) = False Then Exit Sub
                    If sekisan.DefFilePath = .FileName Then
                        MsgBox(.FileName & vbCrLf & "現在のファイルと同じです" & vbCrLf & "処理を中止します")
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
                ' The new path is stored before ReadMdb, and a False result stops the handler
                ' before the rebuild. KenSetFlg is cleared so that TreeView2_AfterSelect filters
                ' without an estimate name until one is picked in ComboBox5.
                sekisan.ZaiInputFilePath = .FileName
                If ReadMdb() = False Then Exit Sub
                sekisan.ZaiInputView.RowFilter = Nothing
                BunIni2()
                LoadKen()
                Dg7ini()
                sekisan.ZaiInputView.RowFilter = "分類コード = '999'"
                KenSetFlg = False
            End With
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    Private Sub CheckBox9_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox9.CheckedChanged, CheckBox6.CheckedChanged, CheckBox7.CheckedChanged
        ' Whichever of CheckBox6, 7 or 9 changes, the value saved as CalcChk is CheckBox9's state.
        INI.WriteINI("Zaimas_f", "CalcChk", CheckBox9.Checked)
    End Sub

    Private Sub TextBox1_Click(sender As Object, e As EventArgs) Handles TextBox1.Click
        ' Clicking TextBox1 clears sekisan.LoadEnterFlg.
        sekisan.LoadEnterFlg = False
    End Sub

    Private Sub TextBox1_Enter(sender As Object, e As EventArgs) Handles TextBox1.Enter
        DirectCast(sender, TextBox).SelectAll()
    End Sub

    Private Sub TextBox1_GotFocus(sender As Object, e As EventArgs) Handles TextBox1.GotFocus
        ' Resetting on focus means an Enter pressed earlier in another box cannot trigger
        ' registration when TextBox1 is left.
        KeyEnterFlg = False
    End Sub

    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        If CType(sender, TextBox).Name = "TextBox1" Then
            If e.KeyCode = Keys.Enter Then
                KeyEnterFlg = True
            Else
                KeyEnterFlg = False
            End If
        End If
    End Sub

    Private Sub TextBox1_Leave(sender As Object, e As EventArgs) Handles TextBox1.Leave
        ' The same Enter-mode rule as ZaiInTxt14_Leave, but it registers through ZaiNewset2.
        ' TextBox1 is then cleared, and ComboBox4 too when CheckBox10 is checked.
        If CheckBox8.Checked = True And KeyEnterFlg = True Then
            ZaiNewset2()
            TextBox1.Text = Nothing
            If CheckBox10.Checked = True Then ComboBox4.Text = Nothing
        End If
    End Sub

    Private Sub TextBox1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TextBox1.MouseUp
        ' As with ZaiInTxt14, CalcOpen is called only while CheckBox9 is checked.
        If CheckBox9.Checked = True Then CalcOpen(sender)
    End Sub

    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged
        ' Saved as EnterChk; the Leave handlers read CheckBox8 directly to decide whether Enter
        ' registers an entry.
        INI.WriteINI("Zaimas_f", "EnterChk", CheckBox8.Checked)
    End Sub
End Class
