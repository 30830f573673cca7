' Adds material lines to DataGridView3 from two input panels: one driven by TreeView1 and the
' ZaiIn controls, the other by TreeView2 with TextBox1–3 and ComboBox1–4. Each add checks the
' numeric fields, then calls KakeSet1 or KakeSet2 to load the shared KouRitu and TanRitu rates
' from the DataGridView2 row whose 備考 matches the chosen remark, and builds the row cell by cell.
' 提出 values come from per-category rates looked up in BuView, or from sekisan.Wari overrides on
' the second panel. DG3ini must run first because rows are created against its columns and written
' by index.
Partial Public Class Zaimas_f
    Inherits Form

    ''' <summary>
    ''' Resets both rates to 1 and then scans DataGridView2 for rows whose 備考 equals ZaiInCb18. The
    ''' loop does not stop at the first match, so the last matching row sets the rates. For example,
    ''' a row with 備考 "A", 工量掛率 DBNull and 単価掛率 0.9, with "A" chosen, gives KouRitu 1 and TanRitu
    ''' 0.9.
    ''' </summary>
    Public Sub KakeSet1()
        KouRitu = 1.0F
        TanRitu = 1.0F
        For Each xrow As DataGridViewRow In DataGridView2.Rows
            ' With an empty remark the sub returns at the first row, so the rates stay 1 and
            ' LbRefresh1 is skipped. With no rows the loop never runs, and LbRefresh1 still runs.
            If ZaiInCb18.Text = "" Then
                Exit Sub
            End If
            If xrow.Cells("備考").Value = ZaiInCb18.Text Then
                ' The DBNull is overwritten inside DataGridView2 itself, so afterwards the grid
                ' holds 1.0 and a missing rate acts as a neutral multiplier.
                If IsDBNull(xrow.Cells("工量掛率").Value) Then
                    xrow.Cells("工量掛率").Value = 1.0
                End If
                If IsDBNull(xrow.Cells("単価掛率").Value) Then
                    xrow.Cells("単価掛率").Value = 1.0
                End If
                If xrow.Cells("工量掛率").Value IsNot Nothing Or xrow.Cells("単価掛率").Value IsNot Nothing Then
                    ' A rate of 0 read here makes ZaiNewset1 store DBNull for 原価単価 or 工量 instead
                    ' of calling sekisan.Kake.
                    KouRitu = xrow.Cells("工量掛率").Value
                    TanRitu = xrow.Cells("単価掛率").Value
                Else
                    MsgBox("単価掛率又は工量掛率に問題があります")
                End If
            End If
        Next
        ' Refreshes the labels only after the rates for the matched row are final.
        LbRefresh1()
    End Sub

    ''' <summary>
    ''' Same lookup as KakeSet1, keyed on ComboBox4 and followed by LbRefresh2. It serves ZaiNewset2
    ''' and writes the same shared KouRitu and TanRitu fields.
    ''' </summary>
    Public Sub KakeSet2()
        KouRitu = 1.0F
        TanRitu = 1.0F
        For Each xrow As DataGridViewRow In DataGridView2.Rows
            If ComboBox4.Text = "" Then
                Exit Sub
            End If
            If xrow.Cells("備考").Value = ComboBox4.Text Then
                If IsDBNull(xrow.Cells("工量掛率").Value) Then
                    xrow.Cells("工量掛率").Value = 1.0
                End If
                If IsDBNull(xrow.Cells("単価掛率").Value) Then
                    xrow.Cells("単価掛率").Value = 1.0
                End If
                If xrow.Cells("工量掛率").Value IsNot Nothing Or xrow.Cells("単価掛率").Value IsNot Nothing Then
                    KouRitu = xrow.Cells("工量掛率").Value
                    TanRitu = xrow.Cells("単価掛率").Value
                Else
                    MsgBox("単価掛率又は工量掛率に問題があります")
                End If
            End If
        Next
        LbRefresh2()
    End Sub
    ''' <summary>
    ''' The Boolean result is not used here; validation failures have already shown their own
    ''' message.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Call ZaiNewset1()
    End Sub
    ''' <summary>
    ''' Returns False when no category node is selected, when a numeric field fails validation, or
    ''' when any exception is caught. Otherwise it appends one row to DataGridView3 and recalculates
    ''' the totals.
    ''' </summary>
    Private Function ZaiNewset1() As Boolean
        Dim tDg3 As DataGridView = DataGridView1

        ZaiNewset1 = True
        Try
            If IsNothing(TreeView1.SelectedNode()) Then
                MsgBox("分類名を選択して下さい")
                ZaiNewset1 = False
                Exit Function
            End If
            ' When either ZaiInTxt14 or ZaiInTxt16 has text, ZaiInTxt14 must be non-empty and
            ' numeric. For example, a price of "1200" with an empty quantity stops here and moves
            ' the focus to ZaiInTxt14.
            If ZaiInTxt14.Text <> vbNullString Or ZaiInTxt16.Text <> vbNullString Then   '単価数量のチェック
                If ZaiInTxt14.Text = vbNullString Or Not IsNumeric(ZaiInTxt14.Text) Then
                    MsgBox("単価あるいは工量が指定されています" & vbCrLf & "数量を指定してください")
                    ZaiInTxt14.Focus()
                    ZaiNewset1 = False
                    Exit Function
                End If
            End If

            If ZaiInTxt14.Text <> vbNullString And Not IsNumeric(ZaiInTxt14.Text) Then
                MsgBox("数量には数値を指定してください")
                ZaiInTxt14.Focus()
                ZaiNewset1 = False
                Exit Function
            End If
            If ZaiInTxt16.Text <> vbNullString And Not IsNumeric(ZaiInTxt16.Text) Then
                MsgBox("単価には数値を指定してください")
                ZaiInTxt16.Focus()
                ZaiNewset1 = False
                Exit Function
            End If

            ' ZaiInTxt17 is checked only for being numeric; it may be filled without a quantity.
            If ZaiInTxt17.Text <> vbNullString And Not IsNumeric(ZaiInTxt17.Text) Then
                MsgBox("工量には数値を指定してください")
                ZaiInTxt17.Focus()
                ZaiNewset1 = False
                Exit Function
            End If
            ' Must run before the row is built, because cells 8 and 9 depend on TanRitu and
            ' KouRitu.
            Call KakeSet1()
            tDg3 = DataGridView3
            ' Cells are written by index, and the indexes match the Columns.Add order in DG3ini (6
            ' 原価数量, 8 原価単価, 9 工量, 10 提出数量, 11 提出単価, 12 備考, 20 分類名). CreateCells needs those
            ' columns to exist already.
            Dim XRow As DataGridViewRow = New DataGridViewRow
            XRow.CreateCells(tDg3)
            XRow.Cells(0).Value = sekisan.SekisanCode
            XRow.Cells(1).Value = sekisan.KoumokuCode
            ' Row numbers follow the current count: with 3 rows the new one gets 4. DG3ini turns
            ' off AllowUserToAddRows, so RowCount includes no placeholder row.
            XRow.Cells(2).Value = tDg3.RowCount + 1
            XRow.Cells(3).Value = TreeView1.SelectedNode.Name
            XRow.Cells(4).Value = ZaiInCb12.Text
            XRow.Cells(5).Value = ZaiInCb13.Text
            ' A disabled field is stored as DBNull even if it still contains text.
            If ZaiInTxt14.Text <> vbNullString And ZaiInTxt14.Enabled = True Then
                XRow.Cells(6).Value = CSng(ZaiInTxt14.Text)
            Else
                XRow.Cells(6).Value = DBNull.Value
            End If
            If ZaiInCb15.Enabled = True Then
                XRow.Cells(7).Value = ZaiInCb15.Text
            Else
                XRow.Cells(7).Value = DBNull.Value
            End If
            If ZaiInTxt16.Text <> vbNullString And ZaiInTxt16.Enabled = True Then
                If TanRitu = 0 Then
                    XRow.Cells(8).Value = DBNull.Value
                Else
                    ' The price is rounded to a whole number before the rate is applied.
                    ' Math.Round on a midpoint rounds to even, so 1234.5 becomes 1234 and 1235.5
                    ' becomes 1236.
                    XRow.Cells(8).Value = sekisan.Kake(Math.Round(CSng(ZaiInTxt16.Text), 0), TanRitu, 1)
                End If
            Else
                XRow.Cells(8).Value = DBNull.Value
            End If
            If ZaiInTxt17.Text <> vbNullString And ZaiInTxt17.Enabled = True Then
                If KouRitu = 0 Then
                    XRow.Cells(9).Value = DBNull.Value
                Else
                    ' 工量 is passed 0.01F as the third argument, while the prices pass 1, matching
                    ' the two-decimal format of the 工量 column.
                    XRow.Cells(9).Value = sekisan.Kake(CSng(ZaiInTxt17.Text), KouRitu, 0.01F)
                End If

            Else
                XRow.Cells(9).Value = DBNull.Value
            End If
            ' 提出数量 comes from the stored 原価数量 and the category's quantity rate from GetSuuKake. An
            ' empty quantity leaves it DBNull.
            If Not IsDBNull(XRow.Cells(6).Value) Then
                XRow.Cells(10).Value = sekisan.Kake(CSng(XRow.Cells(6).Value), GetSuuKake(TreeView1.SelectedNode.Name), 1)
            Else
                XRow.Cells(10).Value = DBNull.Value
            End If
            ' 提出単価 depends on cell 8, so a TanRitu of 0 or an empty price also leaves this cell
            ' DBNull.
            If Not IsDBNull(XRow.Cells(8).Value) Then
                XRow.Cells(11).Value = sekisan.Kake(CSng(XRow.Cells(8).Value), GetTanKake(TreeView1.SelectedNode.Name), 1)
            Else
                XRow.Cells(11).Value = DBNull.Value
            End If
            If ZaiInCb18.Text <> vbNullString Then
                XRow.Cells(12).Value = ZaiInCb18.Text
            Else
                XRow.Cells(12).Value = DBNull.Value
            End If
            ' The node's Name goes to 分類コード (cell 3) and its Tag to 分類名 (cell 20).
            XRow.Cells(20).Value = TreeView1.SelectedNode.Tag

            ' Cells 13–19, including the 合計 columns, are left unset here.
            tDg3.Rows.Add(XRow)
            '工事項目料材料合計金額のセット（工事項目テーブルから）

            Call ZaiSumCalc()
            ' Only the quantity is cleared, so the same material can be entered again with a new
            ' amount. The remark is cleared only when CheckBox5 is ticked.
            ZaiInTxt14.Text = vbNullString
            If CheckBox5.Checked() = True Then ZaiInCb18.Text = vbNullString
            ' Update forces the label to paint before Sleep blocks the UI thread. Without it, the
            ' half-second confirmation would never appear on screen.
            Label10.Visible = True
            Label10.Update()
            System.Threading.Thread.Sleep(500)
            Label10.Visible = False
            Label10.Update()
        Catch ex As Exception
            ' Any failure, including a CSng on bad text, ends here and is reported through
            ' sekisan.ErrMsg.
            ZaiNewset1 = False
            Call sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try
    End Function
    ''' <summary>
    ''' Mirrors ZaiNewset1 for the second panel. It adds to the same DataGridView3 and takes its
    ''' remark and rates from ComboBox4 through KakeSet2.
    ''' </summary>
    Private Function ZaiNewset2() As Boolean
        Dim tDg3 As DataGridView = DataGridView7

        ZaiNewset2 = True

        Try
            If IsNothing(TreeView2.SelectedNode()) Then
                MsgBox("分類名を選択して下さい")
                ZaiNewset2 = False
                Exit Function
            End If

            If TextBox1.Text <> vbNullString Or TextBox2.Text <> vbNullString Then       '単価数量のチェック
                If TextBox1.Text = vbNullString Or Not IsNumeric(TextBox1.Text) Then
                    MsgBox("単価あるいは工量が指定されています" & vbCrLf & "数量を指定してください")
                    TextBox1.Focus()
                    ZaiNewset2 = False
                    Exit Function
                End If
            End If
            If TextBox1.Text <> vbNullString And Not IsNumeric(TextBox1.Text) Then
                MsgBox("数量には数値を指定してください")
                TextBox1.Focus()
                ZaiNewset2 = False
                Exit Function
            End If
            If TextBox2.Text <> vbNullString And Not IsNumeric(TextBox2.Text) Then
                MsgBox("単価には数値を指定してください")
                TextBox2.Focus()
                ZaiNewset2 = False
                Exit Function
            End If

            If TextBox3.Text <> vbNullString And Not IsNumeric(TextBox3.Text) Then
                MsgBox("工量には数値を指定してください")
                TextBox3.Focus()
                ZaiNewset2 = False
                Exit Function
            End If
            Call KakeSet2()
            tDg3 = DataGridView3
            Dim XRow As DataGridViewRow = New DataGridViewRow
            XRow.CreateCells(tDg3)
            XRow.Cells(0).Value = sekisan.SekisanCode
            XRow.Cells(1).Value = sekisan.KoumokuCode
            XRow.Cells(2).Value = tDg3.RowCount + 1
            XRow.Cells(3).Value = TreeView2.SelectedNode.Name
            XRow.Cells(4).Value = ComboBox1.Text
            XRow.Cells(5).Value = ComboBox2.Text
            If TextBox1.Text <> vbNullString And TextBox1.Enabled = True Then
                XRow.Cells(6).Value = CSng(TextBox1.Text)
            Else
                XRow.Cells(6).Value = DBNull.Value
            End If
            If ComboBox3.Enabled = True Then
                XRow.Cells(7).Value = ComboBox3.Text
            Else
                XRow.Cells(7).Value = DBNull.Value
            End If
            If TextBox2.Text <> vbNullString And TextBox2.Enabled = True Then
                If TanRitu = 0 Then
                    XRow.Cells(8).Value = DBNull.Value
                Else
                    XRow.Cells(8).Value = sekisan.Kake(Math.Round(CSng(TextBox2.Text), 0), TanRitu, 1)
                End If
            Else
                XRow.Cells(8).Value = DBNull.Value
            End If
            If TextBox3.Text <> vbNullString And TextBox3.Enabled = True Then
                If KouRitu = 0 Then
                    XRow.Cells(9).Value = DBNull.Value
                Else
                    XRow.Cells(9).Value = sekisan.Kake(CSng(TextBox3.Text), KouRitu, 0.01F)
                End If
            Else
                XRow.Cells(9).Value = DBNull.Value
            End If
            ' 提出数量 = (歩掛×数量掛率)×原価数量

            Dim WariR As Single

            If Not IsDBNull(XRow.Cells(6).Value) Then
                ' When CheckBox15 is ticked and TextBox4 and TextBox6 both have text, a rate from
                ' sekisan.Wari of those two values replaces the category quantity rate. Those
                ' boxes are not checked for being numeric, so bad text makes CSng throw into the
                ' Catch.
                If CheckBox15.Checked = True And TextBox4.Text <> "" And TextBox6.Text <> "" Then
                    WariR = sekisan.Wari(CSng(TextBox4.Text), CSng(TextBox6.Text), 0.001F)
                    XRow.Cells(10).Value = sekisan.Kake(CSng(XRow.Cells(6).Value), WariR, 1)
                Else
                    XRow.Cells(10).Value = sekisan.Kake(CSng(XRow.Cells(6).Value), GetSuuKake(TreeView2.SelectedNode.Name), 1)
                End If
            Else
                XRow.Cells(10).Value = DBNull.Value
            End If
            If Not IsDBNull(XRow.Cells(8).Value) Then
                ' With CheckBox16 ticked, the rate is derived from TextBox5 and this row's own
                ' 原価単価, in place of GetTanKake.
                If CheckBox16.Checked = True And TextBox5.Text <> "" Then
                    WariR = sekisan.Wari(CSng(TextBox5.Text), CSng(XRow.Cells(8).Value), 0.001F)
                    XRow.Cells(11).Value = sekisan.Kake(CSng(XRow.Cells(8).Value), WariR, 1)
                Else
                    XRow.Cells(11).Value = sekisan.Kake(CSng(XRow.Cells(8).Value), GetTanKake(TreeView2.SelectedNode.Name), 1)
                End If
            Else
                XRow.Cells(11).Value = DBNull.Value
            End If
            If ComboBox4.Text <> vbNullString Then
                XRow.Cells(12).Value = ComboBox4.Text
            Else
                XRow.Cells(12).Value = DBNull.Value
            End If
            XRow.Cells(20).Value = TreeView2.SelectedNode.Tag
            tDg3.Rows.Add(XRow)
            Call ZaiSumCalc()
            TextBox1.Text = vbNullString
            ' The remark is cleared only when CheckBox10 is ticked; the quantity is always
            ' cleared.
            If CheckBox10.Checked() = True Then ComboBox4.Text = vbNullString
            Label17.Visible = True
            Label17.Update()
            System.Threading.Thread.Sleep(500)
            Label17.Visible = False
            Label17.Update()
        Catch ex As Exception
            Call sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try
    End Function
    ''' <summary>
    ''' Starts from the global sekisan.SuuKake. A BuView row overrides it only when its 分類コード
    ''' matches and 数量Chk is true, and the last such row wins. For example, with no matching row the
    ''' global rate is returned unchanged.
    ''' </summary>
    Private Function GetSuuKake(ByVal BCode As String) As Single
        GetSuuKake = sekisan.SuuKake
        Dim tDgRow As Object
        For Each tDgRow In BuView
            If tDgRow("分類コード") = BCode Then
                If tDgRow("数量Chk") Then
                    GetSuuKake = tDgRow("数量掛率")
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Same rule as GetSuuKake, using 単価Chk and 単価掛率 with sekisan.TanKake as the default.
    ''' </summary>
    Private Function GetTanKake(ByVal BCode As String) As Single
        GetTanKake = sekisan.TanKake
        Dim tDgRow As Object
        For Each tDgRow In BuView
            If tDgRow("分類コード") = BCode Then
                If tDgRow("単価Chk") Then
                    GetTanKake = tDgRow("単価掛率")
                End If
            End If
        Next
    End Function

    Private Sub Button6_GotFocus(sender As Object, e As EventArgs) Handles Button6.GotFocus
        ' Red marks Button6 as focused, which is when the F12 shortcut below applies.
        Button6.ForeColor = Drawing.Color.Red
    End Sub


    ''' <summary>
    ''' F12 works only while Button6 has focus. After a successful add, the quantity clear and the
    ''' label flash run again after ZaiNewset1's own, so the label shows twice.
    ''' </summary>
    Private Sub Button6_KeyDown(sender As Object, e As KeyEventArgs) Handles Button6.KeyDown

        If e.KeyCode = Keys.F12 Then
            If Not ZaiNewset1() Then Exit Sub
            ZaiInTxt14.Text = vbNullString
            If CheckBox5.Checked() = True Then ZaiInCb18.Text = vbNullString
            Label10.Visible = True
            Label10.Update()
            System.Threading.Thread.Sleep(500)
            Label10.Visible = False
            Label10.Update()
        End If
    End Sub
    Private Sub Button6_LostFocus(sender As Object, e As EventArgs) Handles Button6.LostFocus
        Button6.ForeColor = Drawing.Color.Black
    End Sub
    ''' <summary>
    ''' Builds the DataGridView3 columns. Their Add order fixes the cell indexes that ZaiNewset1 and
    ''' ZaiNewset2 write, so inserting or reordering columns here shifts those writes.
    ''' </summary>
    Private Sub DG3ini()
        Dim tDg3F As DataGridView = DataGridView3
        With tDg3F
            .Columns.Add("見積コード", "見積コード")
            .Columns.Add("工事項目コード", "工事項目コード")
            .Columns.Add("材料番号", "材料番号")
            .Columns.Add("分類コード", "分類コード")
            .Columns.Add("材料名", "材料名")
            .Columns.Add("規格", "規格")
            .Columns.Add("原価数量", "原価数量")
            .Columns.Add("単位", "単位")
            .Columns.Add("原価単価", "原価単価")
            .Columns.Add("工量", "工量")
            .Columns.Add("提出数量", "提出数量")
            .Columns.Add("提出単価", "提出単価")
            .Columns.Add("備考", "備考")
            .Columns.Add("Chk", "Chk")
            .Columns.Add("ID", "ID")
            .Columns.Add("原価合計", "原価合計")
            .Columns.Add("提出合計", "提出合計")
            .Columns.Add("工量合計", "工量合計")
            .Columns.Add("単価掛率", "単価掛率")
            .Columns.Add("数量掛率", "数量掛率")
            .Columns.Add("分類名", "分類名")
            .ColumnHeadersHeight = 25
            .BorderStyle = BorderStyle.FixedSingle
            .RowHeadersVisible = True
            .RowHeadersWidth = 20
            .ReadOnly = False
            .AllowUserToDeleteRows = False
            .AllowUserToAddRows = False
            .AllowUserToResizeRows = False
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            With tDg3F.Columns("見積コード")
                .Width = 30
                .Visible = False
            End With
            With tDg3F.Columns("工事項目コード")
                .Width = 30
                .Visible = False
            End With
            ' DisplayIndex changes only the on-screen order; cell indexes still follow the Add
            ' order.
            With tDg3F.Columns("材料番号")
                .HeaderText = "No"
                .Width = 30
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .ReadOnly = True
                .DisplayIndex = 0
            End With
            With tDg3F.Columns("分類コード")
                .Width = 30
                .Visible = False
                .DisplayIndex = 10
            End With
            With tDg3F.Columns("分類名")
                .HeaderText = "分類名"
                .Width = 100
                .ReadOnly = True
                ' Freezing 分類名 and 材料名 at the left keeps the category and material name visible
                ' while scrolling sideways.
                .Frozen = True
                .DisplayIndex = 1
            End With
            With tDg3F.Columns("材料名")
                .Width = 220
                .Frozen = True
                .DisplayIndex = 2
            End With
            With tDg3F.Columns("規格")
                .Width = 195
                .DisplayIndex = 3
            End With
            With tDg3F.Columns("原価数量")
                .HeaderText = "数量"
                .Width = 50
                .DefaultCellStyle.Format = "#,##0.#"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Beige
                .DisplayIndex = 4
            End With
            With tDg3F.Columns("単位")
                .Width = 50
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Beige
                .DisplayIndex = 5
            End With
            With tDg3F.Columns("原価単価")
                .HeaderText = "単価"
                .Width = 65
                .DefaultCellStyle.Format = "#,##0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Beige
                .DisplayIndex = 6
            End With
            With tDg3F.Columns("原価合計")
                .HeaderText = "合計"
                .Width = 85
                .DefaultCellStyle.Format = "#,##0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Beige
                .ReadOnly = True
                .DisplayIndex = 7
            End With
            With tDg3F.Columns("提出数量")
                .HeaderText = "数量"
                .Width = 50
                .DefaultCellStyle.Format = "#,##0.#"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Cornsilk
                .DisplayIndex = 8
            End With
            With tDg3F.Columns("提出単価")
                .HeaderText = "単価"
                .Width = 65
                .DefaultCellStyle.Format = "#,##0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Cornsilk
                .DisplayIndex = 9
            End With
            With tDg3F.Columns("提出合計")
                .HeaderText = "合計"
                .Width = 85
                .DefaultCellStyle.Format = "#,##0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Cornsilk
                .ReadOnly = True
                .DisplayIndex = 10
            End With
            With tDg3F.Columns("数量掛率")
                .HeaderText = "数量掛率"
                .Width = 65
                .DefaultCellStyle.Format = "#,0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DisplayIndex = 11
                .Visible = False
            End With
            With tDg3F.Columns("単価掛率")
                .HeaderText = "単価掛率"
                .Width = 65
                .DefaultCellStyle.Format = "#,0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DisplayIndex = 12
                .Visible = False
            End With
            With tDg3F.Columns("工量")
                .Width = 50
                .DefaultCellStyle.Format = "#,0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DisplayIndex = 13
            End With
            With tDg3F.Columns("工量合計")
                .HeaderText = "工量合計"
                .Width = 85
                .DefaultCellStyle.Format = "#,0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.LightCyan
                .ReadOnly = True
                .DisplayIndex = 14
            End With
            With tDg3F.Columns("備考")
                .Width = 115
                .DisplayIndex = 15
            End With

            tDg3F.Columns("Chk").Visible = False
            tDg3F.Columns("ID").Visible = False
            ' With Programmatic mode, clicking a header does not sort. This keeps the 材料番号
            ' sequence in order unless code sorts the grid.
            For Each XColumn As DataGridViewColumn In tDg3F.Columns
                XColumn.SortMode = DataGridViewColumnSortMode.Programmatic
            Next
        End With
        ' Set only after every column exists, so code gated on ZaiCalcFlg sees a complete layout.
        ZaiCalcFlg = True
    End Sub

    Private Sub ZaiInTxt14_Enter(sender As Object, e As EventArgs) Handles ZaiInTxt16.Enter, ZaiInTxt14.Enter
        ' Both ZaiInTxt14 and ZaiInTxt16 select their whole text on entry, so typing replaces the
        ' old value.
        CType(sender, TextBox).SelectAll()
    End Sub
    Private Sub ZaiInTxt14_GotFocus(sender As Object, e As EventArgs) Handles ZaiInTxt14.GotFocus
        ' Handled for ZaiInTxt14 only; ZaiInTxt16 does not reset KeyEnterFlg.
        KeyEnterFlg = False
    End Sub
End Class
