' Handles the entry work on this form: preview labels that show how a typed value will be
' multiplied by TanRitu or KouRitu, select-all on click, and keyboard shortcuts (Shift+Enter and
' F12) that call ZaiNewData or KeiNewData. Checkbox settings are written to the INI file as they
' change. Button19 saves pending data, fills and shows Zaimas_f, and appends that dialog's
' DataGridView3 rows to ZaiBSce before rewriting and reloading ZaiZaiTbl. Other handlers convert
' name and spec text between full- and half-width, recolor rows whose text is too long, copy grids
' to the clipboard, and pass ratio changes to Chgkeimode.
Option Strict Off
Imports System.Data.OleDb
Partial Public Class Utiwake_F
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the two preview labels from TanRitu and KouRitu. A ratio of 1 blanks the label and 0
    ''' says nothing will be registered. Any other ratio shows the product with the typed value, or
    ''' just the multiplier when the box is empty. Example: TanRitu 1.5 with ZaiInTxt16 "200" shows
    ''' "200 × 1.5 ＝ " followed by what sekisan.Kake returns for (200, 1.5, 1).
    ''' </summary>
    Public Sub LbRefresh()
        If TanRitu = 1 Then
            LbTan.Text = ""
        ElseIf TanRitu = 0 Then
            LbTan.Text = "単価は登録されません"
        ElseIf ZaiInTxt16.Text <> "" Then
            ' Val reads only the leading number, so "200円" becomes 200 and non-numeric text
            ' becomes 0 before CSng. The KouRitu label below passes 0.001 instead of 1 as Kake's
            ' third argument.
            LbTan.Text = "登録される単価は" & ZaiInTxt16.Text & " × " & TanRitu & " ＝ " & sekisan.Kake(CSng(Val(ZaiInTxt16.Text)), TanRitu, 1)
        Else
            LbTan.Text = "登録される単価は, " & TanRitu & " 倍になります"
        End If

        If KouRitu = 1 Then
            LbKou.Text = ""
        ElseIf KouRitu = 0 Then
            LbKou.Text = "工量は登録されません"
        ElseIf ZaiInTxt17.Text <> "" Then
            LbKou.Text = "登録される工量は" & ZaiInTxt17.Text & " × " & KouRitu & " ＝ " & sekisan.Kake(CSng(Val(ZaiInTxt17.Text)), KouRitu, 0.001)
        Else
            LbKou.Text = "登録される工量は, " & KouRitu & " 倍になります"
        End If

    End Sub

    ''' <summary>
    ''' Selecting all on mouse down lets one click replace the whole value; the same pattern repeats
    ''' for the other entry boxes below.
    ''' </summary>
    Private Sub ZaiInTxt16_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ZaiInTxt16.MouseDown
        CType(sender, System.Windows.Forms.TextBox).SelectAll()
    End Sub
    Private Sub ZaiInTxt17_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ZaiInTxt17.MouseDown
        CType(sender, System.Windows.Forms.TextBox).SelectAll()
    End Sub
    ''' <summary>
    ''' The preview is refreshed only after validation, so the label follows the text once focus
    ''' leaves the box, not on each keystroke.
    ''' </summary>
    Private Sub ZaiInTxt17_Validated(sender As System.Object, e As System.EventArgs) Handles ZaiInTxt17.Validated
        LbRefresh()
    End Sub
    Private Sub ZaiInTxt16_Validated(sender As System.Object, e As System.EventArgs) Handles ZaiInTxt16.Validated
        LbRefresh()
    End Sub

    ''' <summary>
    ''' When sekisan.UtiwakeDropDownFlg is set, the list opens as soon as the box gets focus,
    ''' including focus reached by Tab.
    ''' </summary>
    Private Sub ZaiInCb15_GotFocus(sender As System.Object, e As System.EventArgs) Handles ZaiInCb15.GotFocus
        Dim CB As ComboBox = sender
        If sekisan.UtiwakeDropDownFlg = True Then
            CB.DroppedDown = True
        End If
    End Sub

    Private Sub KeiInTxt24_Enter(sender As System.Object, e As System.EventArgs) Handles KeiInTxt24.Enter, KeiInTxt26.Enter
        CType(sender, System.Windows.Forms.TextBox).SelectAll()
    End Sub
    ''' <summary>
    ''' Shift+Enter in either box calls KeiNewData. With CheckBox7 checked, KeiInCb28 is emptied
    ''' afterwards, so the next entry starts without the previous text. KeiInCb25 and KeiInCb28
    ''' handle the same shortcut the same way.
    ''' </summary>
    Private Sub KeiInTxt24_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles KeiInTxt24.KeyDown, KeiInTxt26.KeyDown
        If (e.Modifiers And Keys.Shift) = Keys.Shift AndAlso e.KeyCode = Keys.Return Then
            KeiNewData() : If CheckBox7.Checked Then KeiInCb28.Text = Nothing
        End If
    End Sub
    Private Sub KeiInTxt24_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles KeiInTxt24.MouseDown
        CType(sender, System.Windows.Forms.TextBox).SelectAll()
    End Sub
    Private Sub KeiInTxt26_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles KeiInTxt26.MouseDown
        CType(sender, System.Windows.Forms.TextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' Button6 and Button7 turn red while focused, so the keyboard target is visible. F12 pressed
    ''' on them calls ZaiNewData or KeiNewData respectively.
    ''' </summary>
    Private Sub Button6_GotFocus(sender As System.Object, e As System.EventArgs) Handles Button6.GotFocus
        Button6.ForeColor = System.Drawing.Color.Red
    End Sub
    Private Sub Button6_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Button6.KeyDown
        If e.KeyCode = Keys.F12 Then ZaiNewData()
    End Sub
    Private Sub Button6_LostFocus(sender As System.Object, e As System.EventArgs) Handles Button6.LostFocus
        Button6.ForeColor = System.Drawing.Color.Black
    End Sub
    Private Sub Button7_GotFocus(sender As System.Object, e As System.EventArgs) Handles Button7.GotFocus
        Button7.ForeColor = System.Drawing.Color.Red
    End Sub
    Private Sub Button7_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Button7.KeyDown
        If e.KeyCode = Keys.F12 Then KeiNewData()
    End Sub
    Private Sub Button7_LostFocus(sender As System.Object, e As System.EventArgs) Handles Button7.LostFocus
        Button7.ForeColor = System.Drawing.Color.Black
    End Sub

    ''' <summary>
    ''' Any exception shows a message box with Err.Number. The Finally block disposes Zaimas_f and
    ''' shows this form on every exit path, including the early Exit Sub when DataGridView3 is
    ''' empty.
    ''' </summary>
    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        Dim MasNo As Integer
        Try
            ' When Editflg is set, 完了Chk on the first KoujiKoumokuTbl row is cleared and saved,
            ' which requires at least one row. The OleDbCommandBuilder attached to the adapter
            ' generates the update command that Update uses.
            If Editflg = True Then
                KoujiKoumokuTbl.Rows(0).Item("完了Chk") = False
                Dim myCB As New OleDbCommandBuilder()
                myCB.DataAdapter = KoujiKoumokuDadp
                KoujiKoumokuDadp.Update(Dset, "KoujiKoumokuTbl")
            End If

            ' Pending edits are written before the dialog opens, because ZaiZaiTbl is cleared and
            ' refilled from the database after the new rows are added.
            WriteZaiZaidata()
            WriteZaiKeidata()
            Zaimas_f.DataGridView8.DataSource = BuView
            ' The unit and remark lists are rebuilt from TanniTbl and BikouTbl on each call, and
            ' clearing first avoids duplicates from earlier calls. SelectedIndex = 0 throws if
            ' TanniTbl is empty, which ends in the Catch block.
            Zaimas_f.ZaiInCb15.Items.Clear()
            Zaimas_f.ComboBox3.Items.Clear()
            For Each Tnirow As DataRow In TanniTbl.Rows
                Zaimas_f.ZaiInCb15.Items.Add(Tnirow.Item("単位"))
                Zaimas_f.ComboBox3.Items.Add(Tnirow.Item("単位"))
            Next
            Zaimas_f.ZaiInCb15.SelectedIndex = 0
            Zaimas_f.ComboBox3.SelectedIndex = 0
            Zaimas_f.ZaiInCb18.Items.Clear()
            Zaimas_f.ComboBox4.Items.Clear()
            For Each BIrow As DataRow In BikouTbl.Rows
                Zaimas_f.ZaiInCb18.Items.Add(BIrow.Item("備考"))
                Zaimas_f.ComboBox4.Items.Add(BIrow.Item("備考"))
            Next
            ' ComboBox.MaxDropDownItems only accepts 1 to 100, so the row counts are kept within
            ' that range.
            Zaimas_f.ZaiInCb15.MaxDropDownItems = Math.Min(100, Math.Max(1, TanniTbl.Rows.Count))
            Zaimas_f.ZaiInCb18.MaxDropDownItems = Math.Min(100, Math.Max(1, BikouTbl.Rows.Count))
            Zaimas_f.ComboBox3.MaxDropDownItems = Math.Min(100, Math.Max(1, TanniTbl.Rows.Count))
            Zaimas_f.ComboBox4.MaxDropDownItems = Math.Min(100, Math.Max(1, BikouTbl.Rows.Count))
            Zaimas_f.DataGridView2.DataSource = BikouTbl
            ' "0.00" gives two decimals and "0,##" adds thousands separators; for example, 12345
            ' shows as "12,345".
            Zaimas_f.Label31.Text = SuuKake.ToString("0.00")
            Zaimas_f.Label32.Text = TanKake.ToString("0.00")
            Zaimas_f.Label33.Text = GenRoumuTanka.ToString("0,##")
            Zaimas_f.Label34.Text = TeiRoumuTanka.ToString("0,##")
            Zaimas_f.StartPosition = FormStartPosition.CenterParent
            If Zaimas_f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The MasKou and MasTan INI values (read with 1 as the third argument) decide
                ' which checkbox in Panel15 and Panel16 gets checked, by comparing each checkbox's
                ' Tag with the number. The loops cast every control in the panel to CheckBox, so
                ' the panels must hold only checkboxes.
                MasNo = INI.ReadINI("ZaiMaster", "MasKou", 1)
                Dim CB As System.Windows.Forms.CheckBox
                For Each CB In Panel15.Controls
                    If CB.Tag = MasNo Then CB.Checked = True
                Next
                MasNo = INI.ReadINI("ZaiMaster", "MasTan", 1)
                For Each CB In Panel16.Controls
                    If CB.Tag = MasNo Then CB.Checked = True
                Next
                With Zaimas_f.DataGridView3
                    If .Rows.Count = 0 Then Zaimas_f.Dispose() : Me.Show() : Exit Sub
                    Dim row As DataGridViewRow
                    Dim BUrowV As DataRowView
                    For Each row In .Rows
                        ' Each DataGridView3 row becomes a new ZaiBSce entry tied to SekisanCode
                        ' and KoumokuCode. Its 材料番号 is taken from the binding source count at that
                        ' moment, and ZaiNoSet runs after the loop.
                        BUrowV = ZaiBSce.AddNew
                        BUrowV.Item("見積コード") = SekisanCode
                        BUrowV.Item("工事項目コード") = KoumokuCode
                        BUrowV.Item("材料番号") = ZaiBSce.Count + 1

                        BUrowV.Item("分類コード") = row.Cells.Item("分類コード").Value
                        BUrowV.Item("材料名") = row.Cells.Item("材料名").Value
                        ' Each cell is copied to the column of the same name, with DBNull kept as
                        ' DBNull.Value, so both sides must have these column names. Chk starts
                        ' False, and EndEdit commits the new row to the source.
                        If IsDBNull(row.Cells.Item("規格").Value) Then BUrowV.Item("規格") = DBNull.Value Else BUrowV.Item("規格") = row.Cells.Item("規格").Value
                        If IsDBNull(row.Cells.Item("原価数量").Value) Then BUrowV.Item("原価数量") = DBNull.Value Else BUrowV.Item("原価数量") = row.Cells.Item("原価数量").Value
                        If IsDBNull(row.Cells.Item("提出数量").Value) Then BUrowV.Item("提出数量") = DBNull.Value Else BUrowV.Item("提出数量") = row.Cells.Item("提出数量").Value
                        If IsDBNull(row.Cells.Item("単位").Value) Then BUrowV.Item("単位") = DBNull.Value Else BUrowV.Item("単位") = row.Cells.Item("単位").Value
                        If IsDBNull(row.Cells.Item("原価単価").Value) Then BUrowV.Item("原価単価") = DBNull.Value Else BUrowV.Item("原価単価") = row.Cells.Item("原価単価").Value
                        If IsDBNull(row.Cells.Item("提出単価").Value) Then BUrowV.Item("提出単価") = DBNull.Value Else BUrowV.Item("提出単価") = row.Cells.Item("提出単価").Value

                        If IsDBNull(row.Cells.Item("工量").Value) Then BUrowV.Item("工量") = DBNull.Value Else BUrowV.Item("工量") = row.Cells.Item("工量").Value
                        If IsDBNull(row.Cells.Item("備考").Value) Then BUrowV.Item("備考") = DBNull.Value Else BUrowV.Item("備考") = row.Cells.Item("備考").Value
                        BUrowV.Item("Chk") = False
                        BUrowV.EndEdit()
                    Next
                End With
                ZaiNoSet()
                WriteZaiZaidata()
                ' Clearing ZaiZaiTbl before Fill means the table holds just what Fill reads back
                ' after WriteZaiZaidata, which ZaiSumCalc and RefSet then use.
                ZaiZaiTbl.Clear()
                ZaiZaiDadp.Fill(Dset, "ZaiZaitbl")
                ZaiSumCalc()
                RefSet(DataGridView1, True, True)
            Else
                Zaimas_f.Dispose()
                Me.Show()
            End If
        Catch ex As Exception
            MessageBox.Show("エラーが発生" & vbCrLf & ex.Message & vbCrLf & "ErrorCode = " & Err.Number, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Zaimas_f.Dispose()
            Me.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Checking one box in Panel15 unchecks every other box in that panel, so the group behaves
    ''' like radio buttons. When an unchecked box is one of these four, this handler runs again but
    ''' does nothing, since its Checked is False.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox3.CheckedChanged, CheckBox15.CheckedChanged, CheckBox14.CheckedChanged, CheckBox1.CheckedChanged
        Dim Ch As CheckBox = sender
        Dim cb As CheckBox
        If Ch.Checked = True Then
            For Each cb In Panel15.Controls
                If cb.Name <> Ch.Name Then cb.Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Converts 材料名 and 規格 of the selected DataGridView1 rows to narrow characters. It then colors
    ''' 材料番号 with My.Settings.Col1 when sekisan.LenB of the two joined exceeds sekisan.ZaiMojiCnt.
    ''' Rows must be selected whole; otherwise a prompt appears when the grid has rows.
    ''' </summary>
    Private Sub 全角半角ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全角半角ToolStripMenuItem.Click
        Dim R As DataGridView = DataGridView1
        Dim RCnt As Integer = R.SelectedRows.Count
        Dim JCnt As Integer
        Try
            If RCnt <> 0 Then
                For Each row As DataGridViewRow In R.SelectedRows
                    If row.Cells("材料名").Value IsNot DBNull.Value Then
                        row.Cells("材料名").Value = StrConv(row.Cells("材料名").Value, VbStrConv.Narrow)
                    End If
                    If row.Cells("規格").Value IsNot DBNull.Value Then
                        row.Cells("規格").Value = StrConv(row.Cells("規格").Value, VbStrConv.Narrow)
                    End If
                    ' A DBNull cell becomes an empty string through ToString, so a row with only a
                    ' name is measured on the name alone.
                    If sekisan.LenB(row.Cells("材料名").Value.ToString & row.Cells("規格").Value.ToString) > sekisan.ZaiMojiCnt Then
                        row.Cells("材料番号").Style.BackColor = My.Settings.Col1
                    Else
                        row.Cells("材料番号").Style.BackColor = R.DefaultCellStyle.BackColor
                    End If
                Next
                ' RCnt is reused as a row counter to find the first row whose 分類コード equals Bcode.
                ' When no row matches, JCnt stays 0 and the grid scrolls to the top.
                RCnt = 0
                For Each row As DataGridViewRow In R.Rows
                    If row.Cells("分類コード").Value = Bcode Then JCnt = RCnt : Exit For
                    RCnt = RCnt + 1
                Next
                If R.RowCount <> 0 Then
                    R.FirstDisplayedScrollingRowIndex = JCnt
                    ZaiBSce.Position = JCnt
                End If
            Else
                If R.RowCount <> 0 Then MsgBox("左側のセレクトボタンをクリックして行全体を選択してください")
            End If
            RefSet(R, True, False)
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the narrow conversion above, but uses VbStrConv.Wide.
    ''' </summary>
    Private Sub 半角全角ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 半角全角ToolStripMenuItem1.Click
        Dim R As DataGridView = DataGridView1
        Dim RCnt As Integer = R.SelectedRows.Count
        Dim JCnt As Integer
        Try
            If RCnt <> 0 Then
                For Each row As DataGridViewRow In R.SelectedRows
                    If row.Cells("材料名").Value IsNot DBNull.Value Then
                        row.Cells("材料名").Value = StrConv(row.Cells("材料名").Value, VbStrConv.Wide)
                    End If
                    If row.Cells("規格").Value IsNot DBNull.Value Then
                        row.Cells("規格").Value = StrConv(row.Cells("規格").Value, VbStrConv.Wide)
                    End If
                    If sekisan.LenB(row.Cells("材料名").Value.ToString & row.Cells("規格").Value.ToString) > sekisan.ZaiMojiCnt Then
                        row.Cells("材料番号").Style.BackColor = My.Settings.Col1
                    Else
                        row.Cells("材料番号").Style.BackColor = R.DefaultCellStyle.BackColor
                    End If
                Next
                RCnt = 0
                For Each row As DataGridViewRow In R.Rows
                    If row.Cells("分類コード").Value = Bcode Then JCnt = RCnt : Exit For
                    RCnt = RCnt + 1
                Next
                If R.RowCount <> 0 Then
                    R.FirstDisplayedScrollingRowIndex = JCnt
                    ZaiBSce.Position = JCnt
                End If
            Else
                If R.RowCount <> 0 Then MsgBox("左側のセレクトボタンをクリックして行全体を選択してください")
            End If
            RefSet(R, True, False)
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' CheckState 0 is Unchecked, so a click that would clear the box checks it again, and a click
    ''' can never clear these boxes.
    ''' </summary>
    Private Sub CheckBox31_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox34.Click, CheckBox33.Click, CheckBox31.Click, CheckBox32.Click
        Dim Ch As CheckBox = sender
        Select Case Ch.CheckState
            Case 0
                Ch.Checked = True
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Together with the CheckedChanged handler above, this keeps exactly one of these boxes
    ''' checked by clicking: a click cannot clear the checked box, and checking another one clears
    ''' the rest of Panel15.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox3.Click, CheckBox15.Click, CheckBox14.Click, CheckBox1.Click
        Dim Ch As CheckBox = sender
        Select Case Ch.CheckState
            Case 0
                Ch.Checked = True
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Resets sekisan.CalcSng to 0 and places CALC_F 10 pixels right of the textbox. The prompt
    ''' label is chosen by the textbox name. On OK, CalcSng is written into the textbox; Cancel
    ''' leaves the text unchanged, and CALC_F is disposed on both paths.
    ''' </summary>
    Public Sub CalcOpen(sender As System.Object)
        Dim TBox As TextBox = sender
        sekisan.CalcSng = 0
        CALC_F.Top = Me.Top + ToolStrip1.Top + ToolStrip1.Height + TabControl1.Top
        CALC_F.Top = Me.Top + TabControl1.Top - 75
        CALC_F.Left = Me.Left + TabControl1.Left + TBox.Left + TBox.Width + 10
        CALC_F.Label1.ForeColor = System.Drawing.Color.DarkGray
        Select Case TBox.Name
            Case "ZaiInTxt14", "KeiInTxt24"
                CALC_F.Label1.Text = "数量を入力"
            Case "ZaiInTxt16", "KeiInTxt26"
                CALC_F.Label1.Text = "単価を入力"
            Case "ZaiInTxt17"
                CALC_F.Label1.Text = "工量を入力"
        End Select
        If CALC_F.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TBox.Text = sekisan.CalcSng
            CALC_F.Dispose()
        Else
            CALC_F.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' CheckBox6, CheckBox7 and CheckBox8 are saved to the Utiwake INI section on each change.
    ''' CheckBox6 decides whether a mouse up in the number boxes opens CalcOpen.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox6.CheckedChanged
        INI.WriteINI("Utiwake", "SuuForm", CheckBox6.Checked)
    End Sub

    Private Sub ZaiInTxt14_MouseUp(sender As Object, e As MouseEventArgs) Handles ZaiInTxt14.MouseUp, ZaiInTxt16.MouseUp, ZaiInTxt17.MouseUp
        If CheckBox6.Checked = True Then CalcOpen(sender)
    End Sub
    Private Sub KeiInTxt24_MouseUp(sender As Object, e As MouseEventArgs) Handles KeiInTxt24.MouseUp, KeiInTxt26.MouseUp
        If CheckBox6.Checked = True Then CalcOpen(sender)
    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        INI.WriteINI("Utiwake", "BikouChk", CheckBox7.Checked)
    End Sub

    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged
        INI.WriteINI("Utiwake", "AllKeiSumFlg", CheckBox8.Checked)
        ' With CheckBox8 checked, Button10 is disabled and AllSumCalcFlg is set; unchecking
        ' reverses both.
        If CheckBox8.Checked = True Then
            Button10.Enabled = False : AllSumCalcFlg = True
        Else
            Button10.Enabled = True : AllSumCalcFlg = False
        End If
    End Sub

    Private Sub Utiwake_F_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        MonChk(Me)
    End Sub

    ''' <summary>
    ''' Shift+Enter in any of these boxes or combos calls ZaiNewData, and plain Enter is left alone.
    ''' </summary>
    Private Sub ZaiInTxt14_KeyDown(sender As Object, e As KeyEventArgs) Handles ZaiInTxt14.KeyDown, ZaiInTxt16.KeyDown, ZaiInTxt17.KeyDown
        If (e.Modifiers And Keys.Shift) = Keys.Shift AndAlso e.KeyCode = Keys.Return Then
            ZaiNewData() : Exit Sub
        End If
    End Sub

    Private Sub ZaiInCb15_KeyDown(sender As Object, e As KeyEventArgs) Handles ZaiInCb15.KeyDown, ZaiInCb18.KeyDown
        If (e.Modifiers And Keys.Shift) = Keys.Shift AndAlso e.KeyCode = Keys.Return Then
            ZaiNewData() : Exit Sub
        End If
    End Sub

    Private Sub KeiInCb25_KeyDown(sender As Object, e As KeyEventArgs) Handles KeiInCb25.KeyDown, KeiInCb28.KeyDown
        If (e.Modifiers And Keys.Shift) = Keys.Shift AndAlso e.KeyCode = Keys.Return Then
            KeiNewData() : If CheckBox7.Checked Then KeiInCb28.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' GetClipboardContent returns only selected cells, so the grid is selected in full first and
    ''' cleared afterwards, which loses any previous selection. EnableWithoutHeaderText leaves out
    ''' the header row.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        Try
            DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView2.SelectAll()
            Clipboard.SetDataObject(DataGridView2.GetClipboardContent)
            DataGridView2.ClearSelection()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        Try
            DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView1.SelectAll()
            Clipboard.SetDataObject(DataGridView1.GetClipboardContent)
            DataGridView1.ClearSelection()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The ratio must be numeric and within 0.2 to 5.0. For example, "0.8" calls Chgkeimode(7,
    ''' 0.8). "7" shows the range message, then the numeric message, and asks again. "abc" shows
    ''' only the numeric message and asks again. An empty answer, which Cancel also returns, exits.
    ''' </summary>
    Private Sub 選択した行の金額掛率を変更ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 選択した行の金額掛率を変更ToolStripMenuItem.Click
        If DataGridView2.SelectedRows.Count = 0 Then MsgBox("左側のセレクトボタンをクリックして行全体を選択してください") : Exit Sub
Suu:
        Dim suu As String = InputBox("原価に対する掛率を入力してください", "単価掛率変更", 1)
        If suu = "" Then Exit Sub
        If IsNumeric(suu) Then
            Dim suuSng As Single = CSng(suu)
            If suuSng >= 0.2 And suuSng <= 5 Then Chgkeimode(7, suuSng) : Exit Sub
            MsgBox("0.2～5.0の範囲の数値を入れてください")
        End If
        MsgBox("正しい数値を入力してください") : GoTo Suu
    End Sub

    Private Sub 別途工事に変更ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 別途工事に変更ToolStripMenuItem.Click
        ' Passes mode 2 with a value of 1 to Chgkeimode.
        Chgkeimode(2, 1)
    End Sub

    ''' <summary>
    ''' Both menu items reuse KeiStrConv, which works on DataGridView2.
    ''' </summary>
    Private Sub 全角半角ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 全角半角ToolStripMenuItem1.Click
        KeiStrConv(VbStrConv.Narrow)
    End Sub

    Private Sub 半角全角ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 半角全角ToolStripMenuItem.Click
        KeiStrConv(VbStrConv.Wide)
    End Sub

    ''' <summary>
    ''' 労務経費グリッドで選んだ行の名称と規格を材料グリッドの文字変換と同じく全角・半角に直し、文字数の色を付け直す。
    ''' </summary>
    Private Sub KeiStrConv(ByVal Mode As VbStrConv)
        ' Unlike the DataGridView1 handlers, this does not search for Bcode or move ZaiBSce, so
        ' the scroll position and current row stay where they were.
        Dim R As DataGridView = DataGridView2
        Try
            If R.SelectedRows.Count <> 0 Then
                For Each row As DataGridViewRow In R.SelectedRows
                    If row.Cells("材料名").Value IsNot DBNull.Value Then
                        row.Cells("材料名").Value = StrConv(row.Cells("材料名").Value, Mode)
                    End If
                    If row.Cells("規格").Value IsNot DBNull.Value Then
                        row.Cells("規格").Value = StrConv(row.Cells("規格").Value, Mode)
                    End If
                    If sekisan.LenB(row.Cells("材料名").Value.ToString & row.Cells("規格").Value.ToString) > sekisan.ZaiMojiCnt Then
                        row.Cells("材料番号").Style.BackColor = My.Settings.Col1
                    Else
                        row.Cells("材料番号").Style.BackColor = R.DefaultCellStyle.BackColor
                    End If
                Next
            Else
                If R.RowCount <> 0 Then MsgBox("左側のセレクトボタンをクリックして行全体を選択してください")
            End If
            RefSet(R, True, False)
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
End Class
