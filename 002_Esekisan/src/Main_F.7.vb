' Handles the main form's estimate list: it colours rows by completion state, sorts and filters
' the list, and opens files dropped onto the grid. MainfCmpChk reads the item master table and
' paints cell 0 of a grid row pink when that estimate still has an unfinished item with no child.
' DgSort turns the checked radio buttons and the completed-only check box into Sort and Filter
' strings on BSource, and the radio and check box handlers call it again on each change. A file
' dropped on DataGridView1 either opens an .sdfc estimate through EstimateFileSet after a version
' check, or loads a .xls/.xlsx material master through masload_f and LoadZairyoMaster.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Management

Partial Public Class Main_F
    Inherits System.Windows.Forms.Form

    Private Sub Button7_Click_7(sender As Object, e As EventArgs)

    End Sub

    Private Sub Main_F_Resize(sender As Object, e As EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' For each grid row this scans every master row, and for each unfinished item it scans the
    ''' whole table again, so the work grows with grid rows times items squared. Any exception goes
    ''' to ErrMsg.
    ''' </summary>
    Public Sub MainfCmpChk()
        Try
            '工事管理フォームとの比較し完了一覧フォームの背景に色を付ける
            Dim RBAdapter As New OleDbDataAdapter
            Dim RBDset As New DataSet
            Dim RBDTable As New DataTable

            Dim CompCon As New OleDbConnection()
            Dim CompSelectCmd As String
            Dim DGV9929 As New DataGridView


            Dim j As Integer
            Dim fg As Boolean = False

            ' All colouring below works on DataGridView1 through this alias.
            DGV9929 = Me.DataGridView1

            CompCon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sekisan.DefFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
            CompSelectCmd = "SELECT 工事項目コード, Node , 見積コード, 完了Chk  FROM(工事項目マスタ)  ORDER BY     見積コード "
            RBAdapter = New OleDbDataAdapter(CompSelectCmd, CompCon)
            RBDset.Clear()
            ' Fill opens and closes the connection itself, so no explicit Open is needed.
            RBAdapter.Fill(RBDset, "Tbl")
            RBDTable = RBDset.Tables("Tbl")

            ' Only master rows whose 見積コード equals cell 0 affect a row. Example: for estimate E1
            ' with A01 done and B02 unfinished and childless, reaching B02 paints pink and stops.
            ' If A01 comes first, it sets cell 1's colour before B02 overrides it.
            For j = 0 To DGV9929.Rows.Count - 1
                For Each workrow As DataRow In RBDTable.Rows
                    ' Both operands are Object, so the = comparison is resolved at run time.
                    If workrow("見積コード") = DGV9929.Rows(j).Cells(0).Value Then

                        If workrow("完了Chk") = False Then

                            ' An item counts as a parent when another row of the same estimate has
                            ' a Node equal to a backslash plus its code. For example, item "A01" is
                            ' a parent if some row has Node "\A01". Only unfinished items with no
                            ' such child turn the row pink.
                            For Each dpr In RBDTable.Rows
                                If "\" & workrow("工事項目コード").ToString = dpr("Node").ToString AndAlso dpr("見積コード") = workrow("見積コード") Then
                                    ' Once set, fg stays True for the rest of this scan; one
                                    ' matching child is enough.
                                    fg = True
                                End If

                            Next
                            If fg = False Then
                                DGV9929.Rows(j).Cells(0).Style.BackColor = Color.Pink
                                ' Leaves the loop over master rows, so later items of the same
                                ' estimate cannot overwrite the pink.
                                Exit For
                            Else
                                DGV9929.Rows(j).Cells(0).Style.BackColor = DGV9929.Rows(j).Cells(1).Style.BackColor
                                ' Reset so the next unfinished item of this estimate starts its
                                ' own child search.
                                fg = False

                            End If
                        Else
                            ' A finished item returns cell 0 to the colour of cell 1, clearing any
                            ' earlier pink.
                            DGV9929.Rows(j).Cells(0).Style.BackColor = DGV9929.Rows(j).Cells(1).Style.BackColor

                        End If


                    End If

                Next

            Next

            CompCon.Dispose()
            RBDTable.Dispose()
            RBAdapter.Dispose()
            RBDset.Dispose()


        Catch ex As Exception
            ' Passes the message, stack trace and failing method to ErrMsg.
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try

    End Sub
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button7_Click_8(sender As Object, e As EventArgs)
        ' Sorts the grid directly rather than through BSource.Sort.
        DataGridView1.Sort(DataGridView1.Columns("見積コード"), ListSortDirection.Descending)
    End Sub

    ''' <summary>
    ''' Applies the sort chosen by the two radio groups and the completed-only filter to BSource,
    ''' then calls PutKin and SetCode.
    ''' </summary>
    Public Sub DgSort()
        Dim radiobtn1 As Integer '昇順 降順
        Dim radiobtn2 As Integer '見積ｺｰﾄﾞ 提出先 など
        ' While KidouFlg is set, nothing is re-sorted or re-filtered.
        If KidouFlg Then Exit Sub
        For Each r1 As RadioButton In GroupBox1.Controls
            If r1.Checked = True Then
                ' The sort choice comes from the checked button's Tag. If no button is checked,
                ' the value stays 0.
                radiobtn1 = CInt(r1.Tag)
                Exit For
            End If
        Next
        For Each r2 As RadioButton In GroupBox2.Controls
            If r2.Checked = True Then
                radiobtn2 = CInt(r2.Tag)
                Exit For
            End If
        Next

        ' Tags 1 to 4 pick the column. radiobtn1 = 1 means ascending, and any other value means
        ' descending. Example: tags 2 and 1 give "提出先 ASC". With 0 or any other tag, no case
        ' matches and the previous Sort is kept.
        Select Case radiobtn2

            Case 1
                If radiobtn1 = 1 Then
                    BSource.Sort = "見積コード ASC"

                Else
                    BSource.Sort = "見積コード DESC"

                End If

            Case 2
                If radiobtn1 = 1 Then
                    BSource.Sort = "提出先 ASC"
                Else
                    BSource.Sort = "提出先 DESC"

                End If

            Case 3
                If radiobtn1 = 1 Then
                    BSource.Sort = "月日 ASC"
                Else
                    BSource.Sort = "月日 DESC"

                End If

            Case 4
                If radiobtn1 = 1 Then
                    BSource.Sort = "印刷月日 ASC"
                Else
                    BSource.Sort = "印刷月日 DESC"

                End If

        End Select

        If CheckBox1.Checked Then


            ' Keeps only rows whose 完了Chk1 column is True. The empty string on the other branch
            ' removes the filter.
            BSource.Filter = "完了Chk1 = True"

        Else

            BSource.Filter = ""


        End If
        ' Runs after Sort and Filter are applied, so it sees the new row set.
        PutKin()
        ' 並べ替えや絞り込みで選択中の行が変わるので、選ばれている見積もそれに合わせる
        SetCode()
    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, RadioButton4.CheckedChanged, RadioButton5.CheckedChanged, RadioButton6.CheckedChanged

        ' A switch raises CheckedChanged on both the unchecked and the newly checked button.
        ' Testing Checked makes DgSort run once, for the new one.
        If sender.Equals(RadioButton1) = True AndAlso RadioButton1.Checked = True Then
            DgSort()
        ElseIf sender.Equals(RadioButton2) = True AndAlso RadioButton2.Checked Then
            DgSort()
        ElseIf sender.Equals(RadioButton3) = True AndAlso RadioButton3.Checked = True Then
            DgSort()
        ElseIf sender.Equals(RadioButton4) = True AndAlso RadioButton4.Checked = True Then
            DgSort()
        ElseIf sender.Equals(RadioButton5) = True AndAlso RadioButton5.Checked = True Then
            DgSort()
        ElseIf sender.Equals(RadioButton6) = True AndAlso RadioButton6.Checked = True Then
            DgSort()
        End If


    End Sub

    Private Sub ProgressBar1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Main_F_RightToLeftLayoutChanged(sender As Object, e As EventArgs) Handles Me.RightToLeftLayoutChanged

    End Sub

    Private Sub Button7_Click_6(sender As Object, e As EventArgs)
    End Sub

    Private Sub Button7_Click_9(sender As Object, e As EventArgs)
    End Sub


    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Repaints the form synchronously before DgSort re-applies the filter.
        Me.Refresh()
        DgSort()
    End Sub


    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        ' "f" gives the long date with short time in the current culture.
        Label6.Text = DateTime.Now.ToString("f")
    End Sub


    Private Sub DataGridView1_DragEnter(sender As Object, e As DragEventArgs) Handles DataGridView1.DragEnter
        'これは、ドラッグされているデータが、ファイルであれば受け入れることを示している。
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            'ファイルのときはCopyにする
            e.Effect = DragDropEffects.Copy
        Else
            'ファイル以外はすべて受け付けない
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub DataGridView1_DragDrop(sender As Object, e As DragEventArgs) Handles DataGridView1.DragDrop

        ' Only the first dropped file is used; the others are ignored.
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            'ドロップされたすべてのファイル名を取得する
            Dim fileName As String()
            fileName = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

            'ドロップされたファイルに対する処理
            If fileName(0).ToString <> "" Then
                ' With MainfMasterDragChk on (default True), .sdfc, .xls and .xlsx are accepted.
                ' With it off, only .sdfc is accepted.
                If INI.ReadINI("Setting_F", "MainfMasterDragChk", True) Then '材料単価（マスタ）ドラッグ＆ドロップ
                    If File.MyPathfromExt(fileName(0).ToString) <> ".sdfc" And File.MyPathfromExt(fileName(0).ToString) <> ".xls" And File.MyPathfromExt(fileName(0)).ToString <> ".xlsx" Then Exit Sub
                Else
                    If File.MyPathfromExt(fileName(0).ToString) <> ".sdfc" Then Exit Sub
                End If
                ' Refuses the file that is already open as the estimate or as the material master.
                If fileName(0).ToString = DefFilePath Or MasterFileName = fileName(0) Then
                    MsgBox(fileName(0) & "" & vbNewLine & "このファイルは現在開いているファイルと同じです" & vbNewLine & "処理を中止します")
                    Exit Sub

                End If

                ' When DragChk is on (default True), a confirmation is asked with No as the
                ' default button.
                If INI.ReadINI("Setting_F", "DragChk", True) Then


                    If MessageBox.Show(fileName(0).ToString & vbNewLine & "ファイルを開きますか？", "確認",
                    MessageBoxButtons.YesNo, MessageBoxIcon.Information,
                    MessageBoxDefaultButton.Button2) =
                    Windows.Forms.DialogResult.No Then Exit Sub
                End If
                '見積書（sdfc)ファイルのドラッグ処理
                If File.MyPathfromExt(fileName(0)).ToString = ".sdfc" Then

                    ' A file that fails VerChk is rejected before any loading starts.
                    If File.VerChk(fileName(0).ToString) = False Then
                        Windows.Forms.MessageBox.Show("ファイルのバージョンが違うか、認識できないファイルです" & vbNewLine &
                        "このファイルは開けません、読み込みを中止します", "警告",
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub

                    End If

                    EstimateFileSet(fileName(0).ToString)


                End If
                '材料単価（マスター）ファイルのドラッグ処理
                If File.MyPathfromExt(fileName(0).ToString) = ".xls" Or File.MyPathfromExt(fileName(0)).ToString = ".xlsx" Then
                    ' MasterFileName is set before the dialog. MasterFileChkFlg, read afterwards,
                    ' decides the outcome.
                    MasterFileName = fileName(0).ToString
                    Me.Focus()
                    masload_f.StartPosition = FormStartPosition.CenterParent
                    masload_f.ShowDialog()
                    masload_f.Dispose()
                    If MasterFileChkFlg Then
                        ' On success the dropped path is saved in the INI as the master file.
                        INI.WriteINI("ZaiMaster", "MasFileName", fileName(0).ToString) : fileName(0).ToString()
                    Else
                        ' On failure MasterFileName reverts to the saved path, and the flag is set
                        ' back to True for the next attempt.
                        MasterFileName = INI.ReadINI("ZaiMaster", "MasFileName", "") : MsgBox("指定したファイルは読み込めません" + vbNewLine + "もう一度指定してください") : MasterFileChkFlg = True
                    End If

                    ' Runs in both branches, so after a failure the master is reloaded from the
                    ' saved path.
                    LoadZairyoMaster.LoadZaimaster()


                End If


            End If
        End If


    End Sub

    Private Sub DataGridView1_DragOver(sender As Object, e As DragEventArgs) Handles DataGridView1.DragOver

    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ' Shows the FilePath dialog modally over this form and disposes it when it closes.
        FilePath.StartPosition = FormStartPosition.CenterParent
        FilePath.ShowDialog()
        FilePath.Dispose()
    End Sub

    Private Sub DataGridView3_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellContentClick

    End Sub

    'Form は、 Dispose をオーバーライドしてコンポーネント一覧をクリーンアップするために
    'dispose() をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container is disposed only on an explicit Dispose call, and the base
            ' form is always disposed.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
