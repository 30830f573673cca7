' Loads the line items of one 見積コード and 工事項目コード from an Access database through the ACE OleDb
' provider, and prepares the two grids that show them. ReadMdb fills the shared DataSet Dset with
' material rows, expense rows and lookup tables, binds DataGridView1 and DataGridView2 through
' ZaiBSce and KeiBsce, and reads the rate factors for the current code into sekisan and the form's
' labour-rate fields. DataGrid1_ini and DataGrid2_ini then add six unbound columns to each bound
' grid, lay out every column, restore checkbox choices from the INI file and run the totals. Both
' initialisers need ReadMdb to have bound the grids first, because they address columns 0 to 20 by
' index.
Imports System.Data.OleDb

Partial Public Class Utiwake_F
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads every table the form uses in one pass. Any exception stops the load at that step and
    ''' is reported through sekisan.ErrMsg, so steps already done stay applied.
    ''' </summary>
    Public Sub ReadMdb()
        ' Stays False unless a 計算基準 row carries the current 見積コード.
        Dim KijyunFlg As Boolean = False
        ' Keeps a reference to BuTbl so that it can be copied into sekisan.BunMasterTbl at the
        ' end.
        Dim aa As DataTable

        Try
            ' Reset first so that the two flags describe only this load and not an earlier one.
            ZaiZeroFlg = False
            KeiZeroFlg = False

            'データベースに接続
            cn = New OleDbConnection _
            ("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sekisan.DefFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")

            'クエリーを作成する
            Dim SqlZaiZai As String = " SELECT   見積コード, 工事項目コード, 材料番号, 分類コード, 材料名, 規格, 原価数量,  単位, 原価単価, 工量, 提出数量, 提出単価, 備考, Chk ,ID " & _
             " FROM (材料集計表)  WHERE       (見積コード = ?) AND (工事項目コード = ?) AND (分類コード<'C%')  ORDER BY     分類コード, 材料番号 "

            ' Rows are split between the two queries by comparing 分類コード as text against 'C%'. With
            ' < and >, '%' is an ordinary character, not a wildcard. In the usual ordering, where
            ' '%' sorts before digits, 'A10' or a bare 'C' falls below and goes to the material
            ' query above, while 'C01' falls above and comes here. A code exactly equal to 'C%'
            ' matches neither query.
            Dim SqlZaiKei As String = " SELECT   見積コード, 工事項目コード, 材料番号, 分類コード, 材料名, 規格, 原価数量,  単位, 原価単価, 工量, 提出数量, 提出単価, 備考, Chk ,ID " & _
             " FROM (材料集計表)  WHERE       (見積コード = ?) AND (工事項目コード = ?) AND (分類コード>'C%')  ORDER BY     分類コード, 材料番号 "

            Dim SqlBu As String = "SELECT 分類マスタ.* FROM 分類マスタ"

            Dim SqlTanni As String = "SELECT 単位.* FROM 単位"

            Dim SqlBikou As String = "SELECT 備考.* FROM 備考"

            ' Loads every 計算基準 row for all estimates. The rows are narrowed to the current 見積コード
            ' later, in the loop below.
            Dim SqlKijyun As String = "SELECT 数量掛率,単価掛率,原価労務単価,提出労務単価, Code,見積コード FROM 計算基準"

            ' The parameters for this query must be added in the order 工事項目コード, then 見積コード,
            ' because that is the order of the ? markers in its WHERE clause.
            Dim Sql工事項目 As String = "SELECT  工事項目コード, 見積コード, 完了Chk ,ID " & _
             "FROM  (工事項目マスタ) " & _
             "WHERE  (工事項目コード = ?) AND (見積コード = ?)"


            ' The title bar shows the path of the database file being read.
            Me.Text = sekisan.DefFilePath
            KijyunDadp = New OleDbDataAdapter(SqlKijyun, cn)
            ZaiZaiDadp = New OleDbDataAdapter(SqlZaiZai, cn)
            ' OleDb binds ? markers by position and ignores the names given here. Each
            ' AddWithValue sequence must therefore follow its query's marker order: 見積コード then
            ' 工事項目コード for both material queries.
            ZaiZaiDadp.SelectCommand.Parameters.AddWithValue("@見積コード", sekisan.SekisanCode)
            ZaiZaiDadp.SelectCommand.Parameters.AddWithValue("@工事項目コード", sekisan.KoumokuCode)
            ZaiKeiDadp = New OleDbDataAdapter(SqlZaiKei, cn)
            ZaiKeiDadp.SelectCommand.Parameters.AddWithValue("@見積コード", sekisan.SekisanCode)
            ZaiKeiDadp.SelectCommand.Parameters.AddWithValue("@工事項目コード", sekisan.KoumokuCode)
            BuDadp = New OleDbDataAdapter(SqlBu, cn)
            TanniDadp = New OleDbDataAdapter(SqlTanni, cn)
            BikouDadp = New OleDbDataAdapter(SqlBikou, cn)
            KoujiKoumokuDadp = New OleDbDataAdapter(Sql工事項目, cn)
            ' Added before 見積コード to match this query's WHERE order. Swapping these two lines would
            ' bind each value to the wrong column and return wrong or no rows, without raising an
            ' error.
            KoujiKoumokuDadp.SelectCommand.Parameters.AddWithValue("@工事項目コード", sekisan.KoumokuCode)
            KoujiKoumokuDadp.SelectCommand.Parameters.AddWithValue("@見積コード", sekisan.SekisanCode)

            ' Clear empties the rows of every table already in Dset but keeps the tables, so a
            ' reload does not append to the previous rows. Each Fill opens cn itself and closes it
            ' again, because the connection is still closed here.
            Dset.Clear()
            ' The tables are created as "ZaiZaitbl" and the like, but read back later as
            ' "ZaiZaiTbl". DataSet table lookup ignores case when only one table matches, so both
            ' spellings find the same table.
            ZaiZaiDadp.Fill(Dset, "ZaiZaitbl")
            ZaiKeiDadp.Fill(Dset, "ZaiKeitbl")
            BuDadp.Fill(Dset, "BuTbl")
            TanniDadp.Fill(Dset, "TanniTbl")
            BikouDadp.Fill(Dset, "BikouTbl")
            KijyunDadp.Fill(Dset, "KijyunTbl")
            KoujiKoumokuDadp.Fill(Dset, "KoujiKoumokuTbl")

            ' These fields refer to the tables inside Dset rather than to copies, so edits made
            ' through the grids are visible through them.
            ZaiZaiTbl = Dset.Tables("ZaiZaiTbl")
            ZaiKeiTbl = Dset.Tables("ZaiKeiTbl")
            aa = Dset.Tables("BuTbl")
            BuView.Table = Dset.Tables("BuTbl")
            TanniTbl = Dset.Tables("TanniTbl")
            BikouTbl = Dset.Tables("BikouTbl")
            KijyunTbl = Dset.Tables("KijyunTbl")
            KoujiKoumokuTbl = Dset.Tables("KoujiKoumokuTbl")


            'データソース作成　材料
            DataGridView1.DataSource = Nothing
            ' The grid was unbound just above. Rebinding it through ZaiBSce lets it generate one
            ' column per ZaiZaiTbl field in SELECT order, from 見積コード to ID. DataGrid1_ini expects
            ' exactly these 15 columns before it adds its own six.
            ZaiBSce.DataSource = Dset
            ZaiBSce.DataMember = "ZaiZaiTbl"
            DataGridView1.DataSource = ZaiBSce

            'データソース作成　経費
            DataGridView2.DataSource = Nothing
            ' Same rebinding for the expense grid. SqlZaiKei has the same SELECT list, so
            ' DataGrid2_ini sees the same 15 columns.
            KeiBsce.DataSource = Dset
            KeiBsce.DataMember = "ZaiKeiTbl"
            DataGridView2.DataSource = KeiBsce

            '分類マスタDataSource
            BuBsce.DataSource = Dset
            ' BuBsce and BuView both sit over the same BuTbl instance in Dset.
            BuBsce.DataMember = "BuTbl"

            '掛け率等
            For Each row As Object In KijyunTbl.Rows
                ' Every 計算基準 row is scanned. If several rows carry this code, the last one wins,
                ' because each match overwrites the values set before it.
                If row("見積コード") = sekisan.SekisanCode Then         '※見積コード※
                    sekisan.SuuKake = CSng(row("数量掛率"))
                    sekisan.TanKake = CSng(row("単価掛率"))
                    ' CInt rounds to the nearest even integer on a tie: 1234.5 becomes 1234, and
                    ' 1235.5 becomes 1236.
                    GenRoumuTanka = CInt(row("原価労務単価"))
                    TeiRoumuTanka = CInt(row("提出労務単価"))
                    KijyunFlg = True
                End If
            Next

            ' Loading continues after the message. In that case SuuKake, TanKake and the two
            ' labour rates keep whatever values they held before this call.
            If KijyunFlg = False Then
                MsgBox("計算基準値が設定されていません")
            End If

            ' "0.00" always shows two decimals, so 1.1 appears as "1.10". "0,##" groups thousands,
            ' so 15000 appears as "15,000" and 0 as "0".
            Label31.Text = sekisan.SuuKake.ToString("0.00")
            Label32.Text = sekisan.TanKake.ToString("0.00")
            Label33.Text = GenRoumuTanka.ToString("0,##")
            Label34.Text = TeiRoumuTanka.ToString("0,##")

            'レコードチェック
            If ZaiBSce.Count = 0 Then
                ' The BindingSource count reflects the rows just filled. Each flag stays True only
                ' when its query returned nothing.
                ZaiZeroFlg = True
            End If

            If KeiBsce.Count = 0 Then
                KeiZeroFlg = True

            End If

            ' Copy gives an independent table with the same schema and rows. Because of that, a
            ' later Dset.Clear on reload does not empty sekisan.BunMasterTbl. The Clear here
            ' empties the old table object before it is replaced.
            sekisan.BunMasterTbl.Clear()
            sekisan.BunMasterTbl = aa.Copy

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Requires that ReadMdb has already bound DataGridView1, so the 15 data columns exist. Adding
    ''' six more brings the total to 21, and the index-based naming below depends on exactly that
    ''' count.
    ''' </summary>
    Private Sub DataGrid1_ini()
        Dim DGV1 As System.Windows.Forms.DataGridView

        Try
            DGV1 = DataGridView1

            ' These six columns land at indices 15 to 20 and hold no bound data. They are named
            ' below as the totals, rate and 分類名 columns.
            DGV1.Columns.Add("", "")
            DGV1.Columns.Add("", "")
            DGV1.Columns.Add("", "")
            DGV1.Columns.Add("", "")
            DGV1.Columns.Add("", "")
            DGV1.Columns.Add("", "")

            With DGV1
                ' Names 0 to 14 must stay in step with the SqlZaiZai SELECT list, since every
                ' Columns("...") lookup that follows depends on them.
                .Columns(0).Name = "見積コード"
                .Columns(1).Name = "工事項目コード"
                .Columns(2).Name = "材料番号"
                .Columns(3).Name = "分類コード"
                .Columns(4).Name = "材料名"
                .Columns(5).Name = "規格"
                .Columns(6).Name = "原価数量"
                .Columns(7).Name = "単位"
                .Columns(8).Name = "原価単価"
                .Columns(9).Name = "工量"
                .Columns(10).Name = "提出数量"
                .Columns(11).Name = "提出単価"
                .Columns(12).Name = "備考"
                .Columns(13).Name = "Chk"
                .Columns(14).Name = "ID"

                .Columns(15).Name = "原価合計"
                .Columns(16).Name = "提出合計"
                .Columns(17).Name = "工量合計"
                .Columns(18).Name = "単価掛率"
                .Columns(19).Name = "数量掛率"
                .Columns(20).Name = "分類名"

                .ColumnHeadersHeight = 25
                .BorderStyle = BorderStyle.FixedSingle
                .RowHeadersVisible = True
                .RowHeadersWidth = 20
                ' Cells stay editable, but rows cannot be added or deleted, so the row set stays
                ' as loaded.
                .ReadOnly = False
                .AllowUserToDeleteRows = False
                .AllowUserToAddRows = False
                .AllowUserToResizeRows = False
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With

            DGV1.Columns("見積コード").Visible = False
            DGV1.Columns("工事項目コード").Visible = False
            With DGV1.Columns("材料番号")
                .HeaderText = "No"
                .Width = 30
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .ReadOnly = True
                ' DisplayIndex sets the on-screen order independently of the column index.
                ' Assigning an index already in use shifts the other columns, so the later
                ' assignments decide the final order: 分類コード takes 10 first, and 提出合計 claims 10
                ' afterwards.
                .DisplayIndex = 0
            End With

            'NONE表示
            With DGV1.Columns("分類コード")
                .Visible = False
                .DisplayIndex = 10
            End With

            With DGV1.Columns("分類名")
                .HeaderText = "分類名"
                .Width = 110

                .ReadOnly = True
                .DisplayIndex = 1
            End With

            With DGV1.Columns("材料名")
                .Width = 220
                ' A frozen column stays fixed during horizontal scrolling, together with the
                ' columns displayed to its left.
                .Frozen = True
                .DisplayIndex = 2
            End With

            With DGV1.Columns("規格")
                .Width = 195
                .DisplayIndex = 3
            End With

            With DGV1.Columns("原価数量")
                .HeaderText = "数量"
                .Width = 50
                ' "#,##0.#" shows one decimal only when there is one: 1234.56 becomes "1,234.6",
                ' while 12 stays "12".
                .DefaultCellStyle.Format = "#,##0.#"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Beige marks the 原価 group and Cornsilk marks the 提出 group. The legend labels
                ' further down copy these colours.
                .DefaultCellStyle.BackColor = Color.Beige
                .DisplayIndex = 4
            End With

            With DGV1.Columns("単位")
                .Width = 40
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Beige
                .DisplayIndex = 5
            End With

            With DGV1.Columns("原価単価")
                .HeaderText = "単価"
                .Width = 65
                .DefaultCellStyle.Format = "#,##0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Beige
                .DisplayIndex = 6
            End With

            With DGV1.Columns("原価合計")
                .HeaderText = "合計"
                .Width = 85
                .DefaultCellStyle.Format = "#,##0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Beige
                .ReadOnly = True
                .DisplayIndex = 7
            End With

            With DGV1.Columns("提出数量")
                .HeaderText = "数量"
                .Width = 50
                .DefaultCellStyle.Format = "#,##0.#"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Cornsilk
                .DisplayIndex = 8
            End With

            With DGV1.Columns("提出単価")
                .HeaderText = "単価"
                .Width = 65
                .DefaultCellStyle.Format = "#,##0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Cornsilk
                .DisplayIndex = 9
            End With

            With DGV1.Columns("提出合計")
                .HeaderText = "合計"
                .Width = 85
                .DefaultCellStyle.Format = "#,##0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Cornsilk
                .ReadOnly = True
                .DisplayIndex = 10
            End With

            With DGV1.Columns("数量掛率")
                .HeaderText = "数量掛率"
                .Width = 65
                .DefaultCellStyle.Format = "#,0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DisplayIndex = 11
                ' Hidden at first. Its visibility is paired with CheckBox13 through ChkSet below,
                ' and the same holds for 単価掛率 with CheckBox12.
                .Visible = False
            End With

            With DGV1.Columns("単価掛率")
                .HeaderText = "単価掛率"
                .Width = 65
                .DefaultCellStyle.Format = "#,0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DisplayIndex = 12
                .Visible = False
            End With

            With DGV1.Columns("工量")
                .Width = 50
                .DefaultCellStyle.Format = "#,0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DisplayIndex = 13
            End With

            With DGV1.Columns("工量合計")
                .HeaderText = "工量合計"
                .Width = 65
                .DefaultCellStyle.Format = "#,0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.LightCyan
                .ReadOnly = True
                .DisplayIndex = 14
            End With

            With DGV1.Columns("備考")
                .Width = 115
                .DisplayIndex = 15
            End With

            DGV1.Columns("Chk").Visible = False
            DGV1.Columns("ID").Visible = False

            ' Called only once every column is named and styled, so it sees the final layout.
            RefSet(DGV1, True, True)

            For Each col As System.Windows.Forms.DataGridViewColumn In DGV1.Columns
                ' With Programmatic mode, clicking a header does not sort. Rows keep the ORDER BY
                ' 分類コード, 材料番号 from the query unless code sorts them.
                col.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
            Next

            ' Makes the first row current.
            ZaiBSce.Position = 0

            ' The legend colours are read from the columns, so changing a column colour above also
            ' updates its legend.
            Label11.BackColor = DGV1.Columns("原価数量").DefaultCellStyle.BackColor
            Label12.BackColor = DGV1.Columns("提出数量").DefaultCellStyle.BackColor
            Label13.BackColor = DGV1.Columns("原価合計").DefaultCellStyle.BackColor
            Label14.BackColor = DGV1.Columns("提出合計").DefaultCellStyle.BackColor
            Label15.BackColor = DGV1.Columns("工量合計").DefaultCellStyle.BackColor

            ' The defaults are passed as text ("True" or "False") and converted back with CBool. A
            ' stored value that CBool cannot parse throws, which skips the rest of this method,
            ' ZaiCalcFlg included.
            CheckBox11.Checked = CBool(INI.ReadINI("Utiwake", "ZaiKikaku", CStr(True)))
            CheckBox12.Checked = CBool(INI.ReadINI("Utiwake", "ZaiTanKake", CStr(False)))
            CheckBox13.Checked = CBool(INI.ReadINI("Utiwake", "ZaiSuuKake", CStr(False)))
            ' ChkSet runs after the checkboxes are restored, so each call receives the stored
            ' state.
            ChkSet(DGV1, CheckBox11, "規格")
            ChkSet(DGV1, CheckBox12, "単価掛率")
            ChkSet(DGV1, CheckBox13, "数量掛率")

            L_Sync(DGV1)

            ' The totals are computed only after the layout, the checkbox setup and L_Sync are
            ' done.
            ZaiSumCalc()

            ' Reached only when every step above succeeded. An exception leaves the flag
            ' unchanged.
            ZaiCalcFlg = True

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Follows DataGrid1_ini for DataGridView2 and KeiBsce, with the same 21-column precondition.
    ''' The differences: 工量 and 工量合計 are hidden, 単価掛率 comes before 数量掛率 in display order, and 分類コード
    ''' gets no DisplayIndex.
    ''' </summary>
    Private Sub DataGrid2_ini()
        Dim dgv2 As System.Windows.Forms.DataGridView

        Try
            dgv2 = DataGridView2

            ' The six unbound columns take indices 15 to 20, just as in the material grid.
            dgv2.Columns.Add("", "")
            dgv2.Columns.Add("", "")
            dgv2.Columns.Add("", "")
            dgv2.Columns.Add("", "")
            dgv2.Columns.Add("", "")
            dgv2.Columns.Add("", "")

            With dgv2
                .Columns(0).Name = "見積コード"
                .Columns(1).Name = "工事項目コード"
                .Columns(2).Name = "材料番号"
                .Columns(3).Name = "分類コード"
                .Columns(4).Name = "材料名"
                .Columns(5).Name = "規格"
                .Columns(6).Name = "原価数量"
                .Columns(7).Name = "単位"
                .Columns(8).Name = "原価単価"
                .Columns(9).Name = "工量"
                .Columns(10).Name = "提出数量"
                .Columns(11).Name = "提出単価"
                .Columns(12).Name = "備考"
                .Columns(13).Name = "Chk"
                .Columns(14).Name = "ID"

                .Columns(15).Name = "原価合計"
                .Columns(16).Name = "提出合計"
                .Columns(17).Name = "工量合計"
                .Columns(18).Name = "単価掛率"
                .Columns(19).Name = "数量掛率"
                .Columns(20).Name = "分類名"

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
            End With

            dgv2.Columns("見積コード").Visible = False
            dgv2.Columns("工事項目コード").Visible = False

            With dgv2.Columns("材料番号")
                .HeaderText = "No"
                .Width = 30
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .ReadOnly = True
                .DisplayIndex = 0
            End With

            'NONE表示
            dgv2.Columns("分類コード").Visible = False

            ' DataGridView2 is the same object as dgv2, so this block configures the same grid.
            With DataGridView2.Columns("分類名")
                .HeaderText = "分類名"
                .Width = 110

                .ReadOnly = True
                .DisplayIndex = 1
            End With

            With dgv2.Columns("材料名")
                .Width = 220
                .Frozen = True
                .DisplayIndex = 2
            End With

            With dgv2.Columns("規格")
                .Width = 195
                .DisplayIndex = 3
            End With

            With dgv2.Columns("原価数量")
                .HeaderText = "数量"
                .Width = 50
                .DefaultCellStyle.Format = "#,##0.#"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Beige
                .DisplayIndex = 4
            End With

            With dgv2.Columns("単位")
                .Width = 40
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Beige
                .DisplayIndex = 5
            End With

            With dgv2.Columns("原価単価")
                .HeaderText = "単価"
                .Width = 65
                .DefaultCellStyle.Format = "#,##0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Beige
                .DisplayIndex = 6
            End With

            With dgv2.Columns("原価合計")
                .HeaderText = "合計"
                .Width = 85
                .DefaultCellStyle.Format = "#,##0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Beige
                .ReadOnly = True
                .DisplayIndex = 7
            End With

            With dgv2.Columns("提出数量")
                .HeaderText = "数量"
                .Width = 50
                .DefaultCellStyle.Format = "#,##0.#"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Cornsilk
                .DisplayIndex = 8
            End With

            With dgv2.Columns("提出単価")
                .HeaderText = "単価"
                .Width = 65
                .DefaultCellStyle.Format = "#,##0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Cornsilk
                .DisplayIndex = 9
            End With

            With dgv2.Columns("提出合計")
                .HeaderText = "合計"
                .Width = 85
                .DefaultCellStyle.Format = "#,##0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.Cornsilk
                .ReadOnly = True
                .DisplayIndex = 10

            End With

            ' Display positions 11 and 12 are the reverse of the material grid's, where 数量掛率 comes
            ' first.
            With dgv2.Columns("単価掛率")
                .HeaderText = "単価掛率"
                .Width = 65
                .DefaultCellStyle.Format = "#,0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DisplayIndex = 11
                .Visible = False
            End With

            With dgv2.Columns("数量掛率")
                .HeaderText = "数量掛率"
                .Width = 65
                .DefaultCellStyle.Format = "#,0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DisplayIndex = 12
                .Visible = False
            End With

            With dgv2.Columns("工量")
                .Width = 50
                .DefaultCellStyle.Format = "#,0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DisplayIndex = 13
                ' 工量 and 工量合計 are hidden in this grid, and no checkbox here is tied to them.
                .Visible = False
            End With

            With dgv2.Columns("工量合計")
                .HeaderText = "工量合計"
                .Width = 65
                .DefaultCellStyle.Format = "#,0.00"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.BackColor = Color.LightCyan
                .DisplayIndex = 14
                .Visible = False
            End With

            With dgv2.Columns("備考")
                .Width = 115
                .DisplayIndex = 15
            End With

            dgv2.Columns("Chk").Visible = False
            dgv2.Columns("ID").Visible = False

            RefSet(dgv2, True, True)

            For Each col As System.Windows.Forms.DataGridViewColumn In dgv2.Columns
                col.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
            Next

            KeiBsce.Position = 0

            ' Only four legend labels are coloured here, because 工量合計 is hidden in this grid.
            Label21.BackColor = dgv2.Columns("原価数量").DefaultCellStyle.BackColor
            Label22.BackColor = dgv2.Columns("提出数量").DefaultCellStyle.BackColor
            Label23.BackColor = dgv2.Columns("原価合計").DefaultCellStyle.BackColor
            Label24.BackColor = dgv2.Columns("提出合計").DefaultCellStyle.BackColor

            ' The Kei keys are separate from the Zai keys, so each grid keeps its own checkbox
            ' choices in the Utiwake section.
            CheckBox21.Checked = CBool(INI.ReadINI("Utiwake", "KeiKikaku", CStr(True)))
            CheckBox22.Checked = CBool(INI.ReadINI("Utiwake", "KeiTanKake", CStr(False)))
            CheckBox23.Checked = CBool(INI.ReadINI("Utiwake", "KeiSuuKake", CStr(False)))
            ChkSet(dgv2, CheckBox21, "規格")
            ChkSet(dgv2, CheckBox22, "単価掛率")
            ChkSet(dgv2, CheckBox23, "数量掛率")

            L_Sync(dgv2)

            KeiSumCalc()

            ' Set only after KeiSumCalc returns without an exception.
            keiCalcFlg = True

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

End Class
