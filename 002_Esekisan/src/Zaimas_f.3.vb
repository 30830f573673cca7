' Sets up the material grids and keeps material figures and rate previews in step as the user
' edits and picks rows. DataGridView1 lists master materials and DataGridView7 is bound to
' sekisan.ZaiInputView. Editing a rate cell in DataGridView3 rewrites that row's submitted
' quantity or price and then recomputes totals and rates for every row. MouseDown stores a hit
' test in hti, and the following cell click uses it to copy the picked master row into the input
' fields. TanRitu and KouRitu are shared by both label-refresh methods.
Imports System





Imports System.Data.OleDb


Partial Public Class Zaimas_f
    Inherits System.Windows.Forms.Form

    Friend WithEvents LbTan As System.Windows.Forms.Label
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Set on every MouseDown in DataGridView1 and read by CellMouseClick, which the grid raises
    ''' after MouseDown, so each click sees its own hit position.
    ''' </summary>
    Dim hti As DataGridView.HitTestInfo

    'datagridview1---------------------------------------------------

    Private Sub Dg1ini()
        ' Each column is looked up by name, so the grid's data source must already supply every
        ' name used here, or the lookup returns Nothing and the property set throws.
        With Me.DataGridView1
            .MultiSelect = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .ColumnHeadersHeight = 25
            .BorderStyle = BorderStyle.FixedSingle
            .RowHeadersVisible = True
            .RowHeadersWidth = 20
            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToResizeRows = False
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Hidden columns keep their place in Cells, so the positional indexes read in
            ' DataGridView1_CellMouseClick still follow the data source's column order.
            .Columns("分類コード").Visible = False  'mstid
            .Columns("マスタ表示名").Visible = False  'mstid

            With .Columns("材料名")
                .Width = 150
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .ReadOnly = True
            End With

            With .Columns("規格")
                .Width = 150
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With

            With .Columns("単位")
                .Width = 50
                .ReadOnly = True
            End With

            ' The four unit prices show as whole numbers with thousands separators, for example
            ' 1234 as 1,234, while the stored value keeps any fraction.
            With .Columns("単価1")
                .Width = 50
                .DefaultCellStyle.Format = "#,##0"       'カンマ記号例：1，234
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With


            With .Columns("単価2")
                .Width = 50
                .DefaultCellStyle.Format = "#,##0"       'カンマ記号例：1，234
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            With .Columns("単価3")
                .Width = 50
                .DefaultCellStyle.Format = "#,##0"       'カンマ記号例：1，234
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            With .Columns("単価4")
                .Width = 50
                .DefaultCellStyle.Format = "#,##0"       'カンマ記号例：1，234
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With


            '工量はcm単位で登録する　単価掛率は％で計算するので100分比にする　だから０．０１
            With .Columns("工量1")
                .Width = 50
                .DefaultCellStyle.Format = "#,0.00"       'カンマ記号例：1，234
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With
            With .Columns("工量2")
                .Width = 50
                .DefaultCellStyle.Format = "#,0.00"       'カンマ記号例：1，234
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With
            With .Columns("工量3")
                .Width = 50
                .DefaultCellStyle.Format = "#,0.00"       'カンマ記号例：1，234
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With
            With .Columns("工量4")
                .Width = 50
                .DefaultCellStyle.Format = "#,0.00"       'カンマ記号例：1，234
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            .Columns("備考").Width = 100

            With .Columns("No")
                .Visible = False
                .Width = 50
            End With

            With .Columns("分類名")
                .Visible = False
                .Width = 50
            End With

            ' Programmatic sort mode stops a header click from sorting the grid by itself; a sort
            ' happens only if code asks for one.
            Dim c As DataGridViewColumn
            For Each c In .Columns
                c.SortMode = DataGridViewColumnSortMode.Programmatic
            Next

        End With

        Bakcolset1()
        Bakcolset2()
    End Sub

    'データグリッドビュー７（材料入力欄）----------------------------------------------------------------------------------------------

    Private Sub Dg7ini()
        ' The data source is bound before any column is set up, because the named columns exist
        ' only after binding.
        With Me.DataGridView7
            .DataSource = sekisan.ZaiInputView
            .MultiSelect = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .ColumnHeadersHeight = 25
            .BorderStyle = BorderStyle.FixedSingle
            .RowHeadersVisible = True

            .RowHeadersWidth = 20
            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToResizeRows = False
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("分類コード").Visible = False
            .Columns("工事項目コード").Visible = False
            .Columns("材料番号").Visible = False
            .Columns("見積コード").Visible = False

            With .Columns("材料名")
                .Width = 150
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .ReadOnly = True
            End With

            With .Columns("規格")
                .Width = 150
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With

            With .Columns("原価単価")
                .Width = 65
                .DefaultCellStyle.Format = "#,##0"       'カンマ記号例：1，234
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Beige
            End With

            With .Columns("原価数量")
                .Width = 65
                .DefaultCellStyle.Format = "#,##0.#"       'カンマ記号例：1，234
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Beige
            End With

            With .Columns("単位")
                .Width = 50
                .ReadOnly = True
            End With

            With .Columns("工量")
                .Width = 65
                .DefaultCellStyle.Format = "#,0.00"       'カンマ記号例：1，234
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            With .Columns("提出数量")
                .Width = 65
                .DefaultCellStyle.Format = "#,##0.#"       'カンマ記号例：1，234
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Cornsilk
            End With

            With .Columns("提出単価")
                .Width = 65
                .DefaultCellStyle.Format = "#,##0"       'カンマ記号例：1，234
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Cornsilk
            End With

            .Columns("備考").Width = 150

            With .Columns("分類名")
                .Visible = False
                .Width = 50
            End With
            .Columns("Chk").Visible = False
            .Columns("ID").Visible = False
            ' DisplayIndex 1 moves the estimate name to the second visible position while its
            ' place in the Cells collection stays the same.
            With .Columns("見積件名")
                .Visible = True
                .Width = 150
                .DisplayIndex = 1

            End With


        End With
    End Sub
    ''' <summary>
    ''' Rates for the preview labels: 1 clears the label, 0 shows a "not registered" message, and
    ''' any other value shows the scaled figure.
    ''' </summary>
    Dim TanRitu, KouRitu As Single
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        ' Clearing the combo raises ZaiInCb18_TextChanged, which empties both preview labels.
        ZaiInCb18.Text = Nothing
    End Sub
    ''' <summary>
    ''' Gates DataGridView3_CellEndEdit, so no recalculation runs while this is False.
    ''' </summary>
    Private ZaiCalcFlg As Boolean
    Private Sub DataGridView3_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellEndEdit
        ' CellEndEdit fires only when the user leaves a cell's edit mode, so the cell values
        ' written here and in ZaiSumCalc do not raise it again.
        With DataGridView3
            If ZaiCalcFlg = True Then
                Dim colno, rowno As Integer
                colno = e.ColumnIndex
                rowno = e.RowIndex

                If .Columns(colno).Name = "数量掛率" Or .Columns(colno).Name = "単価掛率" Then
                    Dim tan, sut As Integer
                    Dim Suu, Suut As Single
                    Dim Suuk, Tank, Kou As Single
                    ' An empty cell leaves its variable at 0. Math.Round with no mode rounds
                    ' halves to the even number, so 1234.5 becomes 1234 and 1235.5 becomes 1236.
                    If IsDBNull(.Item("原価単価", rowno).Value) = False Then
                        '小数点あり
                        tan = Math.Round(.Item("原価単価", rowno).Value, 0)
                    End If

                    If IsDBNull(.Item("原価数量", rowno).Value) = False Then
                        Suu = .Item("原価数量", rowno).Value
                    End If
                    If IsDBNull(.Item("提出単価", rowno).Value) = False Then
                        '小数点あり
                        sut = Math.Round(.Item("提出単価", rowno).Value, 0)
                    End If

                    If IsDBNull(.Item("提出数量", rowno).Value) = False Then
                        Suut = .Item("提出数量", rowno).Value
                    End If
                    If IsDBNull(.Item("数量掛率", rowno).Value) = False Then
                        Suuk = .Item("数量掛率", rowno).Value
                    End If
                    If IsDBNull(.Item("単価掛率", rowno).Value) = False Then
                        Tank = .Item("単価掛率", rowno).Value
                    End If

                    If IsDBNull(.Item("工量", rowno).Value) = False Then
                        Kou = .Item("工量", rowno).Value
                    End If

                    ' A zero on either side leaves the submitted value untouched. For example,
                    ' when 原価単価 is empty, tan stays 0, so editing 単価掛率 does not change 提出単価.
                    If .Columns(colno).Name = "数量掛率" Then
                        If Suu <> 0 AndAlso Suuk <> 0 Then
                            .Item("提出数量", rowno).Value = sekisan.Kake(Suu, Suuk, 1)
                        End If
                    End If
                    If .Columns(colno).Name = "単価掛率" Then
                        If tan <> 0 AndAlso Tank <> 0 Then
                            .Item("提出単価", rowno).Value = sekisan.Kake(tan, Tank, 1)
                        End If

                    End If

                End If
                ' Runs after any edited column while the flag is set. For a rate edit it then
                ' recomputes that rate from the new submitted value through sekisan.Wari.
                ZaiSumCalc()

            End If
        End With
    End Sub
    ''' <summary>
    ''' Walks every row of DataGridView3 and fills the cost total, submitted total, labor total and
    ''' both rates from the row's own cells. Each formula runs only when both of its inputs are
    ''' non-null.
    ''' </summary>
    Private Sub ZaiSumCalc()
        Try
            Dim suugoukei0, suugoukei10 As Integer
            Dim kougoukei As Single
            For Each rw As DataGridViewRow In DataGridView3.Rows
                If (IsDBNull(rw.Cells("原価数量").Value) = False And IsDBNull(rw.Cells("原価単価").Value) = False) Then
                    ' Unit prices are rounded to whole numbers before multiplying, matching the
                    ' rounding used in DataGridView3_CellEndEdit.
                    rw.Cells("原価合計").Value = sekisan.Kake(CSng(rw.Cells("原価数量").Value), Math.Round(CSng(rw.Cells("原価単価").Value), 0), 1)
                    suugoukei0 = suugoukei0 + rw.Cells("原価合計").Value
                End If

                If (IsDBNull(rw.Cells("提出数量").Value) = False And IsDBNull(rw.Cells("提出単価").Value) = False) Then
                    rw.Cells("提出合計").Value = sekisan.Kake(CSng(rw.Cells("提出数量").Value), Math.Round(CSng(rw.Cells("提出単価").Value), 0), 1)
                    suugoukei10 = suugoukei10 + rw.Cells("提出合計").Value
                End If

                ' The 0.01 factor follows the cm and percentage convention noted above the 工量
                ' columns of DataGridView1.
                If (IsDBNull(rw.Cells("工量").Value) = False And IsDBNull(rw.Cells("原価数量").Value) = False) Then
                    rw.Cells("工量合計").Value = sekisan.Kake(CSng(rw.Cells("工量").Value), CSng(rw.Cells("原価数量").Value), 0.01)
                    kougoukei = kougoukei + rw.Cells("工量合計").Value
                End If

                ' When both prices exist, the rate comes from the submitted price against the
                ' rounded cost price. Otherwise GetTanKake supplies a value based on the row's
                ' 分類コード.
                If (IsDBNull(rw.Cells("原価単価").Value) = False And IsDBNull(rw.Cells("提出単価").Value) = False) Then
                    rw.Cells("単価掛率").Value = sekisan.Wari(CSng(rw.Cells("提出単価").Value), Math.Round(CSng(rw.Cells("原価単価").Value), 0), 0.01)
                Else
                    ' This replaces whatever rate the user typed whenever either price is empty.
                    rw.Cells("単価掛率").Value = GetTanKake(rw.Cells("分類コード").Value)
                End If
                If (IsDBNull(rw.Cells("原価数量").Value) = False And IsDBNull(rw.Cells("提出数量").Value) = False) Then
                    rw.Cells("数量掛率").Value = sekisan.Wari(CSng(rw.Cells("提出数量").Value), CSng(rw.Cells("原価数量").Value), 0.01)
                Else
                    rw.Cells("数量掛率").Value = GetSuuKake(rw.Cells("分類コード").Value)
                End If

            Next rw
        Catch ex As Exception
            ' The first exception ends the loop, so rows after the failing one keep their old
            ' totals and rates.
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub


    '材料項目のマウスクリックした場所を記録
    Private Sub DataGridView1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        ' Acts only when the stored hit test is a cell, so clicks on headers or empty space copy
        ' nothing. Values come from CurrentRow by column position, not by name.
        With DataGridView1

            If hti.Type = DataGridViewHitTestType.Cell Then

                ' IIf evaluates both branches, so the cell value is always read. A DBNull value
                ' becomes an empty string.
                ZaiInCb12.Text = IIf(IsDBNull(.CurrentRow.Cells(2).Value) = True, "", .CurrentRow.Cells(2).Value)
                ' A 規格 equal to NullStr is also shown as empty.
                ZaiInCb13.Text = IIf(IsDBNull(.CurrentRow.Cells(3).Value) = True OrElse .CurrentRow.Cells(3).Value = NullStr, "", .CurrentRow.Cells(3).Value)      '規格
                ZaiInCb15.Text = IIf(IsDBNull(.CurrentRow.Cells(4).Value) = True, "", .CurrentRow.Cells(4).Value)      '単位
                Dim chb As CheckBox
                ' Only the first checked box in Panel1 is used, and it picks one of the four price
                ' columns at positions 5 to 8. If no box is checked, ZaiInTxt16 keeps its previous
                ' text.
                For Each chb In Panel1.Controls  '単価欄の１つをチェックしたとき
                    If chb.Checked = True Then
                        Select Case chb.Name
                            Case "CheckBox1"
                                ZaiInTxt16.Text = IIf(IsDBNull(.CurrentRow.Cells(5).Value) = True, "", .CurrentRow.Cells(5).Value)      '単価

                            Case "CheckBox2"
                                ZaiInTxt16.Text = IIf(IsDBNull(.CurrentRow.Cells(6).Value) = True, "", .CurrentRow.Cells(6).Value)

                            Case "CheckBox3"
                                ZaiInTxt16.Text = IIf(IsDBNull(.CurrentRow.Cells(7).Value) = True, "", .CurrentRow.Cells(7).Value)

                            Case "CheckBox4"
                                ZaiInTxt16.Text = IIf(IsDBNull(.CurrentRow.Cells(8).Value) = True, "", .CurrentRow.Cells(8).Value)      '単価

                        End Select
                        Exit For
                    End If

                Next
                ' Same rule for labor: the first checked box in Panel2 picks one of the columns at
                ' positions 9 to 12 for ZaiInTxt17.
                For Each chb In Panel2.Controls  '工量欄の１つをチェックしたとき
                    If chb.Checked = True Then
                        Select Case chb.Name
                            Case "CheckBox11"
                                ZaiInTxt17.Text = IIf(IsDBNull(.CurrentRow.Cells(9).Value) = True, "", .CurrentRow.Cells(9).Value)      '工量
                            Case "CheckBox12"
                                ZaiInTxt17.Text = IIf(IsDBNull(.CurrentRow.Cells(10).Value) = True, "", .CurrentRow.Cells(10).Value)      '工量
                            Case "CheckBox13"
                                ZaiInTxt17.Text = IIf(IsDBNull(.CurrentRow.Cells(11).Value) = True, "", .CurrentRow.Cells(11).Value)      '工量

                            Case "CheckBox14"
                                ZaiInTxt17.Text = IIf(IsDBNull(.CurrentRow.Cells(12).Value) = True, "", .CurrentRow.Cells(12).Value)      '工量
                        End Select
                        Exit For
                    End If
                Next
            End If

        End With
    End Sub
    Private Sub DataGridView1_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
        ' A double-click first raises the click events, which fill the fields, and then moves
        ' focus to ZaiInTxt14 for the next entry.
        ZaiInTxt14.Focus()
    End Sub

    ' ''購入単価ラベルの更新
    Public Sub LbRefresh1()
        ' TanRitu and KouRitu are compared exactly, so only an exact 1 or 0 takes the first two
        ' branches.
        If TanRitu = 1 Then
            LbTan.Text = ""
        ElseIf TanRitu = 0 Then
            LbTan.Text = "単価は登録されません"
        Else
            If ZaiInTxt16.Text <> "" Then
                ' Val reads only the leading number, so "1,200" is read as 1 and text that is not
                ' a number is read as 0.
                LbTan.Text = "登録される単価は" & ZaiInTxt16.Text & " × " & TanRitu & " ＝ " & sekisan.Kake(CSng(Val(ZaiInTxt16.Text)), TanRitu, 1)

            Else
                LbTan.Text = "登録される単価は, " & TanRitu & " 倍になります"

            End If
        End If
        If KouRitu = 1 Then
            LbKou.Text = ""
        ElseIf KouRitu = 0 Then
            LbKou.Text = "工量は登録されません"
        Else
            If ZaiInTxt17.Text <> "" Then
                ' The labor preview passes 0.001 to sekisan.Kake, while the price preview passes
                ' 1.
                LbKou.Text = "登録される工量は" & ZaiInTxt17.Text & " × " & KouRitu & " ＝ " & sekisan.Kake(CSng(Val(ZaiInTxt17.Text)), KouRitu, 0.001)

            Else
                LbKou.Text = "登録される工量は, " & KouRitu & " 倍になります"

            End If
        End If

    End Sub
    ''' <summary>
    ''' Follows the same rules as LbRefresh1, but reads TextBox2 and TextBox3 and writes Label28 for
    ''' price and Label22 for labor.
    ''' </summary>
    Public Sub LbRefresh2()
        With Me
            If TanRitu = 1 Then
                Label28.Text = ""
            ElseIf TanRitu = 0 Then
                Label28.Text = "単価は登録されません"
            Else
                If TextBox2.Text <> "" Then
                    Label28.Text = "登録される単価は" & TextBox2.Text & " × " & TanRitu & " ＝ " & sekisan.Kake(CSng(Val(TextBox2.Text)), TanRitu, 1)

                Else
                    Label28.Text = "登録される単価は, " & TanRitu & " 倍になります"

                End If
            End If
            If KouRitu = 1 Then
                Label22.Text = ""
            ElseIf KouRitu = 0 Then
                Label22.Text = "工量は登録されません"
            Else
                If TextBox3.Text <> "" Then
                    Label22.Text = "登録される工量は" & TextBox3.Text & " × " & KouRitu & " ＝ " & sekisan.Kake(CSng(Val(TextBox3.Text)), KouRitu, 0.001)

                Else
                    Label22.Text = "登録される工量は, " & KouRitu & " 倍になります"

                End If
            End If

        End With

    End Sub
    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown
        ' Records where the mouse went down, so DataGridView1_CellMouseClick can tell a cell click
        ' from a header click.
        hti = DataGridView1.HitTest(e.X, e.Y)
    End Sub
    Private Sub ZaiInCb18_TextChanged(sender As Object, e As EventArgs) Handles ZaiInCb18.TextChanged
        ' In Visual Basic a string compared with Nothing also matches "", so clearing the text
        ' empties both labels. Any other text runs KakeSet1.
        If ZaiInCb18.Text = Nothing Then
            LbTan.Text = Nothing
            LbKou.Text = Nothing
        Else
            KakeSet1()
        End If
    End Sub
End Class
