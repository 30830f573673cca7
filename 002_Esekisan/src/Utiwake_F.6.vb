' Computes and displays cost, submission and work-amount totals for two grids of breakdown rows:
' materials in DataGridView1 and expenses in DataGridView2. It also fills the combo boxes used to
' enter new rows. ZaiNewset validates the material entry fields and adds a row through ZaiBSce. It
' then calls WriteZaiZaidata, refills ZaiZaiTbl from ZaiZaiDadp and calls ZaiSumCalc, so the grid
' and labels match the stored data. The combo setup methods filter and sort the shared BuView and
' clear the filter afterwards, and SetBcode must run while ZaiInCB11 holds the chosen
' classification name so that Bcode matches it.
Partial Public Class Utiwake_F
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 材料項目加算表示
    ''' </summary>
    Private Sub ZaiSumCalc()

        ' Each row is recomputed from its own cells. A total is filled only when both its quantity
        ' and unit price are present, and the unit price is first rounded to a whole number with
        ' Math.Round, so 2.5 becomes 2 and 3.5 becomes 4 under banker's rounding. The grand sums
        ' add up only the rows that got a total.
        Try

            Dim daiS As Integer
            daiS = 0
            Dim teiS As Integer
            teiS = 0
            Dim KouS As Single
            KouS = 0

            ' When either side of a rate is missing, the rate falls back to the default from
            ' GetTanKake or GetSuuKake for the row's 分類コード instead of being left empty.
            For Each Row As DataGridViewRow In DataGridView1.Rows
                ''原価合計
                If Not IsDBNull(Row.Cells("原価数量").Value) And Not IsDBNull(Row.Cells("原価単価").Value) Then
                    Row.Cells("原価合計").Value =
                        sekisan.Kake(Row.Cells("原価数量").Value,
                        Math.Round(Row.Cells("原価単価").Value, 0), 1)
                    daiS += Row.Cells("原価合計").Value
                Else
                    ' Clearing to an empty string keeps an old total from remaining after the
                    ' quantity or price has been removed.
                    Row.Cells("原価合計").Value = ""
                End If
                ''提出合計
                If Not IsDBNull(Row.Cells("提出数量").Value) And Not IsDBNull(Row.Cells("提出単価").Value) Then
                    Row.Cells("提出合計").Value =
                        sekisan.Kake(Row.Cells("提出数量").Value,
                        Math.Round(Row.Cells("提出単価").Value, 0), 1)
                    teiS += Row.Cells("提出合計").Value
                Else
                    Row.Cells("提出合計").Value = ""
                End If
                ''工量合計
                If Not IsDBNull(Row.Cells("工量").Value) And Not IsDBNull(Row.Cells("原価数量").Value) Then
                    Row.Cells("工量合計").Value =
                        sekisan.Kake(Row.Cells("工量").Value, Row.Cells("原価数量").Value, 0.01)
                    ' Work amounts accumulate in a Single, so AllKouSum keeps fractions and is
                    ' shown with two decimals, while the two money sums are Integers.
                    KouS += Row.Cells("工量合計").Value
                End If
                ''単価掛率
                If Not IsDBNull(Row.Cells("原価単価").Value) And Not IsDBNull(Row.Cells("提出単価").Value) Then
                    Row.Cells("単価掛率").Value =
                        sekisan.Wari(Row.Cells("提出単価").Value, Math.Round(Row.Cells("原価単価").Value, 0), 0.01)
                Else
                    Row.Cells("単価掛率").Value = GetTanKake(Row.Cells("分類コード").Value)
                End If
                ''数量掛率
                If Not IsDBNull(Row.Cells("原価数量").Value) And Not IsDBNull(Row.Cells("提出数量").Value) Then
                    Row.Cells("数量掛率").Value =
                        sekisan.Wari(Row.Cells("提出数量").Value, Row.Cells("原価数量").Value, 0.01)
                Else
                    Row.Cells("数量掛率").Value = GetSuuKake(Row.Cells("分類コード").Value)
                End If
            Next
            ' The sums are stored in form fields rather than locals, so they persist until the
            ' next recalculation.
            ZaiGenSum = daiS
            ZaiTeiSum = teiS
            AllKouSum = KouS

            ''メニュー
            Label13.Text = ZaiGenSum.ToString("#,##0")
            Label_ZaiGen.Text = ZaiGenSum.ToString("#,##0")
            Label14.Text = ZaiTeiSum.ToString("#,##0")
            Label_ZaiTei.Text = ZaiTeiSum.ToString("#,##0")
            Label15.Text = AllKouSum.ToString("#,0.00")
            Label_KouSum.Text = AllKouSum.ToString("#,##0.00")

        Catch ex As Exception
            ' If a cell value cannot be converted, the fields and labels keep their previous sums,
            ' because the exception fires before they are assigned.
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
    ''' <summary>
    '''経費明細書項目加算表示
    ''' </summary>
    Private Sub KeiSumCalc()

        ' Applies the same per-row rules as ZaiSumCalc to the expense grid. Here the sums go only
        ' to labels and not to fields, and a row missing a quantity or price keeps its existing
        ' total rather than being cleared.
        Try
            Dim daiS As Integer
            daiS = 0
            Dim teiS As Integer
            teiS = 0
            Dim KouS As Single
            KouS = 0

            If DataGridView2.Rows.Count = 0 Then
                ''行が０のとき削除イベントが発生しないので
                Button10.Enabled = False
            End If
            For Each Row As DataGridViewRow In DataGridView2.Rows
                ''原価合計
                If Not IsDBNull(Row.Cells("原価数量").Value) And Not IsDBNull(Row.Cells("原価単価").Value) Then
                    Row.Cells("原価合計").Value =
                     sekisan.Kake(Row.Cells("原価数量").Value,
                     Math.Round(Row.Cells("原価単価").Value, 0), 1)
                    daiS += Row.Cells("原価合計").Value
                End If
                ''提出合計
                If Not IsDBNull(Row.Cells("提出数量").Value) And Not IsDBNull(Row.Cells("提出単価").Value) Then
                    Row.Cells("提出合計").Value =
                     sekisan.Kake(Row.Cells("提出数量").Value,
                     Math.Round(Row.Cells("提出単価").Value, 0), 1)
                    teiS += Row.Cells("提出合計").Value
                End If

                ''工量合計
                If Not IsDBNull(Row.Cells("工量").Value) And Not IsDBNull(Row.Cells("原価数量").Value) Then
                    Row.Cells("工量合計").Value =
                     sekisan.Kake(Row.Cells("工量").Value, Row.Cells("原価数量").Value, 0.01)
                    KouS += Row.Cells("工量合計").Value
                End If

                ''単価掛率
                If Not IsDBNull(Row.Cells("原価単価").Value) And Not IsDBNull(Row.Cells("提出単価").Value) Then
                    Row.Cells("単価掛率").Value =
                        sekisan.Wari(Row.Cells("提出単価").Value, Math.Round(Row.Cells("原価単価").Value, 0), 0.01)
                Else
                    Row.Cells("単価掛率").Value = GetTanKake(Row.Cells("分類コード").Value)
                End If

                ''数量掛率
                If Not IsDBNull(Row.Cells("原価数量").Value) And Not IsDBNull(Row.Cells("提出数量").Value) Then

                    Row.Cells("数量掛率").Value =
                        sekisan.Wari(Row.Cells("提出数量").Value, Row.Cells("原価数量").Value, 0.01)
                Else
                    Row.Cells("数量掛率").Value = GetSuuKake(Row.Cells("分類コード").Value)
                End If
                ' Button10 is set per row, so after the loop it reflects only whether the last
                ' row's 分類コード is Z010A.
                If Row.Cells("分類コード").Value.ToString = "Z010A" Then
                    Button10.Enabled = True
                Else
                    Button10.Enabled = False
                End If

            Next
            Label23.Text = daiS.ToString("#,##0")
            Label_KeiGen.Text = daiS.ToString("#,##0")
            Label24.Text = teiS.ToString("#,##0")
            Label_KeiTei.Text = teiS.ToString("#,##0")

            ' This runs after the loop and replaces whatever state the loop left, so Button10's
            ' final enabled state follows CheckBox8 alone.
            If CheckBox8.Checked = True Then
                Button10.Enabled = False
            Else
                Button10.Enabled = True
            End If
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' 縦横切り替えボックス
    ''' </summary>
    Private Sub ChkBox1_CheckedChanged(sender As Object, e As EventArgs) Handles ChkBox1.CheckedChanged
        ' Before the form is stretched across the primary screen's working area, its current Left
        ' and Width are saved in the Utiwake section of the INI file. Unchecking reads them back,
        ' passing the current values as the default.
        If ChkBox1.Checked = True Then
            INI.WriteINI("Utiwake", "Left", CStr(Left))
            INI.WriteINI("Utiwake", "Width", CStr(Width))
            Left = Screen.PrimaryScreen.WorkingArea.X
            Width = Screen.PrimaryScreen.WorkingArea.Width
            ScreenWidth = True
        Else
            Left = INI.ReadINI("Utiwake", "Left", CStr(Left))
            Width = INI.ReadINI("Utiwake", "Width", CStr(Width))
            ScreenWidth = False
        End If

    End Sub

    ''' <summary>
    ''' 材料項目コンボボックスセット
    ''' </summary>
    Private Sub ZaiConboSet()
        ' LIKE 'A%' limits the list to classification codes starting with A, sorted by code, so
        ' the combo's item order follows code order.
        BuView.RowFilter = "分類コード LIKE 'A%'"
        BuView.Sort = "分類コード"
        ''Dgv分類セルのコンボボックスにセット
        For Each Dr As DataRowView In BuView
            ZaiInCB11.Items.Add(Dr.Item("分類名"))
        Next
        ''ZaiInCB11（定数項目コンボボックス）にセット

        ZaiInCB11.SelectedIndex = 0
        ' SetBcode runs while the A filter is still applied, resolving Bcode from the name
        ' selected at index 0.
        SetBcode()
        BuView.RowFilter = Nothing
        ' The filter is cleared first, so this counts all classifications, and the visible
        ' drop-down height is capped at 25 items.
        If BuView.Count < 25 Then
            ZaiInCB11.MaxDropDownItems = BuView.Count
        Else
            ZaiInCB11.MaxDropDownItems = 25
        End If

        TanniBikouSet()

    End Sub

    ''' <summary>
    ''' Rebuilds the unit and remarks combo boxes from TanniTbl and BikouTbl. Clearing first lets it
    ''' run again without duplicating items, and the unit box starts on its first entry.
    ''' </summary>
    Public Sub TanniBikouSet()
        ZaiInCb15.Items.Clear()
        For Each dr As DataRow In TanniTbl.Rows
            ZaiInCb15.Items.Add(dr.Item("単位"))
        Next
        ZaiInCb15.SelectedIndex = 0
        ZaiInCb18.Items.Clear()
        For Each dr As DataRow In BikouTbl.Rows
            ZaiInCb18.Items.Add(dr.Item("備考"))
        Next
        ' MaxDropDownItems only accepts 1 to 100, so the row counts are kept within that range.
        ZaiInCb15.MaxDropDownItems = Math.Min(100, Math.Max(1, TanniTbl.Rows.Count))
        ZaiInCb18.MaxDropDownItems = Math.Min(100, Math.Max(1, BikouTbl.Rows.Count))
    End Sub

    ''' <summary>
    ''' 経費項目コンボボックスセット
    ''' </summary>
    Private Sub KeiConboSet()
        ' Logging happens only when LogSetFlg is set; the extra pass over BuView just records each
        ' classification name before the real fill loop.
        If LogSetFlg Then My.Application.Log.WriteEntry(Date.Now.ToString & " : keiComboSet実行")
        ' Outside LIKE, the % is compared as literal text, not as a wildcard.
        BuView.RowFilter = "分類コード >'C%'"
        BuView.Sort = "分類コード"

        ''Dgv分類セルのコンボボックスにセット
        If LogSetFlg Then
            My.Application.Log.WriteEntry(Date.Now.ToString & " : BuView内ループ実行")
            For Each Dr As DataRowView In BuView
                My.Application.Log.WriteEntry("BuView分類名= " & Dr.Item("分類名"))
            Next
        End If
        ' Items are appended without clearing the boxes first, so each call adds to what is
        ' already listed.
        For Each Dr As DataRowView In BuView
            KeiInCB21.Items.Add(Dr.Item("分類名"))
        Next

        ''KeiInCB21（定数項目コンボボックス）にセット
        KeiInCB21.SelectedIndex = 0

        For Each Dr As DataRow In TanniTbl.Rows
            KeiInCb25.Items.Add(Dr.Item("単位"))
        Next
        KeiInCb25.SelectedIndex = 0

        For Each Dr As DataRow In BikouTbl.Rows
            KeiInCb28.Items.Add(Dr.Item("備考"))
        Next

        BuView.RowFilter = Nothing
        '単位を式に、工量を1にセット
        KeiInTxt24.Text = 1
        ' Setting the text to 式 replaces the first-entry selection made above for the unit box.
        KeiInCb25.Text = "式"

        ' BuView.Count is taken after the filter is cleared, so it counts every classification,
        ' not only the listed expense ones.
        KeiInCB21.MaxDropDownItems = BuView.Count
        KeiInCb25.MaxDropDownItems = Math.Min(100, Math.Max(1, TanniTbl.Rows.Count))
        KeiInCb28.MaxDropDownItems = Math.Min(100, Math.Max(1, BikouTbl.Rows.Count))
    End Sub

    ''' <summary>
    ''' Enter ＝　Tab
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal iKeyData As Keys) As Boolean
        ' Only a bare Enter is remapped, since Enter with a modifier has a different Keys value.
        ' Every key still goes to the base handler, so Enter moves focus like Tab.
        Select Case iKeyData
            Case Keys.Enter
                iKeyData = Keys.Tab
                Exit Select
            Case Else
                Exit Select
        End Select

        Return MyBase.ProcessDialogKey(iKeyData)
    End Function


    ''' <summary>
    ''' 材料項目新規追加ボタン
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ZaiNewData()
    End Sub


    ''' <summary>
    ''' 材料項目新規追加
    ''' </summary>
    Private Function ZaiNewset() As Boolean
        ' Returns True only when the row was added. Each failed check shows a message, focuses the
        ' offending box and returns False, and any exception also yields False after ErrMsg.
        ZaiNewset = True
        Dim previousPosition As Integer = ZaiBSce.Position
        Dim v As DataGridView = DataGridView1
        Try

            ' With CheckBox4 off, a work amount or unit price is rejected unless the quantity is
            ' numeric, because 提出数量 and the totals derive from 原価数量.
            If CheckBox4.Checked = False AndAlso
                (ZaiInTxt17.Text <> Nothing Or ZaiInTxt16.Text <> Nothing) AndAlso
                (ZaiInTxt14.Text = Nothing Or Not IsNumeric(ZaiInTxt14.Text)) Then
                MsgBox("単価あるいは工量が指定されています" & vbNewLine & "数量を指定してください")
                ZaiInTxt14.Focus()
                Return (False)
            End If

            If ZaiInCB11.Text = Nothing Then
                MsgBox("分類名を指定してください")
                ZaiInCB11.Focus()
                Return (False)
            End If
            ' The quantity, price and work amount may each be blank, but if filled they must be
            ' numeric.
            If ZaiInTxt14.Text <> Nothing And Not IsNumeric(ZaiInTxt14.Text) Then
                MsgBox("数量には数値を指定してください")
                ZaiInTxt14.Focus()
                Return (False)
            End If
            If ZaiInTxt16.Text <> Nothing And Not IsNumeric(ZaiInTxt16.Text) Then
                MsgBox("単価には数値を指定してください")
                ZaiInTxt16.Focus()
                Return (False)
            End If
            If ZaiInTxt17.Text <> Nothing And Not IsNumeric(ZaiInTxt17.Text) Then
                MsgBox("工量には数値を指定してください")
                ZaiInTxt17.Focus()
                Return (False)
            End If
            ''掛率セット
            Call KakeSet()
            With CType(ZaiBSce.AddNew, DataRowView)
                ''分類コード、分類名、材料名、規格
                .Item("見積コード") = SekisanCode
                .Item("工事項目コード") = KoumokuCode
                .Item("材料番号") = ZaiBSce.Count + 1
                .Item("分類コード") = Bcode
                .Item("材料名") = ZaiInCb12.Text
                .Item("規格") = ZaiInCb13.Text
                ' With CheckBox4 on, the row carries only classification, name and spec, with
                ' every numeric field, the unit and the remark null.
                If CheckBox4.Checked Then
                    .Item("原価数量") = DBNull.Value
                    .Item("単位") = DBNull.Value
                    .Item("原価単価") = DBNull.Value
                    .Item("工量") = DBNull.Value
                    .Item("提出数量") = DBNull.Value
                    .Item("提出単価") = DBNull.Value
                    .Item("備考") = DBNull.Value
                Else
                    ''数値セット
                    ''数値がないときと、入力できない時はセットしない

                    If ZaiInTxt14.Text <> Nothing And ZaiInTxt14.Enabled = True Then
                        .Item("原価数量") = ZaiInTxt14.Text
                    End If


                    ''単位

                    If ZaiInCb15.Enabled = True Then
                        .Item("単位") = ZaiInCb15.Text
                    End If
                    ''単価,工量
                    If ZaiInTxt16.Text <> Nothing And ZaiInTxt16.Enabled = True Then
                        ' A rate of 0 stores null instead of a price. Otherwise the entered price
                        ' is rounded to a whole number before going to sekisan.Kake with TanRitu,
                        ' so 120.5 becomes 120.
                        If TanRitu = 0 Then
                            .Item("原価単価") = DBNull.Value
                        Else
                            .Item("原価単価") = sekisan.Kake(Math.Round(CSng(ZaiInTxt16.Text), 0), TanRitu, 1)
                        End If
                    End If
                    If ZaiInTxt17.Text <> Nothing And ZaiInTxt17.Enabled = True Then
                        If KouRitu = 0 Then
                            .Item("工量") = DBNull.Value
                        Else
                            .Item("工量") = sekisan.Kake(Val(ZaiInTxt17.Text), KouRitu, 0.01)
                        End If
                    End If

                    ' 提出数量 and 提出単価 are derived from the values just stored, using the default
                    ' rates for Bcode, so they stay null whenever the cost value was left null.
                    If Not IsDBNull(.Item("原価数量")) Then
                        .Item("提出数量") =
                            sekisan.Kake(.Item("原価数量"), GetSuuKake(Bcode), 1)
                    End If

                    If Not IsDBNull(.Item("原価単価")) Then
                        .Item("提出単価") =
                            sekisan.Kake(.Item("原価単価"), GetTanKake(Bcode), 1)
                    End If
                    .Item("備考") = ZaiInCb18.Text
                End If
                .Item("Chk") = False
                ' EndEdit commits the new row before it is written out and the table is refilled.
                .EndEdit()

            End With
            Call ZaiNoSet()
            Call WriteZaiZaidata()
            ' ZaiZaiTbl is cleared and refilled from the adapter so the grid shows the stored
            ' rows, and then the totals are recomputed.
            ZaiZaiTbl.Clear()
            ZaiZaiDadp.Fill(Dset, "ZaiZaitbl")
            Call ZaiSumCalc()

            RefSet(DataGridView1, True, True)
            ' Finds the first grid row with the new row's classification code and scrolls to it;
            ' if none matches, the position held before the add is reused.
            Dim i As Integer = 0
            For Each r As DataGridViewRow In v.Rows
                If r.Cells("分類コード").Value = Bcode Then
                    previousPosition = i
                    Exit For
                End If
                i += 1
            Next
            ''移動
            DataGridView1.FirstDisplayedScrollingRowIndex = previousPosition
            ZaiBSce.Position = previousPosition

        Catch ex As Exception
            ZaiNewset = False
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Bcodeをセット
    ''' </summary>
    Private Sub SetBcode()

        ' Bcode is reset first, so it stays Nothing when no row of BuView under its current filter
        ' has a 分類名 equal to the combo text. The first match wins.
        Bcode = Nothing
        For Each drv As Object In BuView
            If drv!分類名 = ZaiInCB11.Text Then
                Bcode = drv!分類コード
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' 経費項目新規追加ボタン
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        ' With CheckBox7 checked, the remark box is cleared after each add, so the next entry
        ' starts without a remark.
        KeiNewData()
        If CheckBox7.Checked = True Then KeiInCb28.Text = Nothing

    End Sub

End Class
