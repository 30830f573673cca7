' Implements a material-cost dialog that adds automatically calculated lines to the material
' summary of one estimate and construction item, then writes them back to an Access database
' through OleDb. Load fills the category master and the item's material rows from the database,
' builds an in-memory table of calculated lines bound to the grid, and computes base totals and
' the miscellaneous-consumables line (code "B010A"). Grid edits, the rate buttons and row deletion
' recalculate that line and the totals. On OK, the previously generated rows are removed from the
' material table, the grid's lines are appended, all rows are renumbered and the adapter writes
' the changes.
Imports System.Data.OleDb

Public Class AutoCalcZai

    ''' <summary>
    ''' Stays False until Load has finished, so CellEndEdit ignores the edits raised while the grid
    ''' is being filled and formatted.
    ''' </summary>
    Private AcCalcFlg As Boolean
    ''' <summary>
    ''' Set by ZatuzaiCalc when the grid holds a "B010A" row. DataGridIni reads it to show Panel1,
    ''' and Button1 reads it to allow a recalculation. DefSet and SetAutoZaiData declare their own
    ''' local Flg, which hides this field.
    ''' </summary>
    Private Flg As Boolean '雑材消耗品の有無
    Private Dset As New DataSet
    Private BuMasDadp As New OleDbDataAdapter
    Private ZaiDadp As New OleDbDataAdapter
    Private BuMasTbl As New DataTable
    Private ZaiTbl As New DataTable
    Private BuMasBsce As New BindingSource
    Private ZaiBsce As New BindingSource
    Private AcBSce As New BindingSource
    Private cn As New OleDbConnection
    ''' <summary>
    ''' Default unit-price rate, parsed from Label14's text at load. GetTanKake returns it when the
    ''' master row does not supply its own rate.
    ''' </summary>
    Private Tankake As Single
    ''' <summary>
    ''' Current rate used for the consumables line. DefSet loads it from the "B010" master row's
    ''' AutoCalcSuu1, and Button2 and Button3 step it.
    ''' </summary>
    Private ZatuSuu As Single
    ''' <summary>
    ''' Copy of the master consumables rate taken in DefSet, which Button4 restores.
    ''' </summary>
    Private DefZatuSuu As Single
    Private ZaiGenSum As Integer '原価総計
    Private ZaiTeiSum As Integer '提出総計
    ''' <summary>
    ''' Passed as the third argument to Kake for category auto lines. It is read from the INI file
    ''' with a default of 100.
    ''' </summary>
    Private ketaset As Single


    '***********************************************************************************
    '       閉じる
    '***********************************************************************************
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Saves the dialog's result. Generated rows are removed from the material table first, so
        ' saving again never duplicates them. The grid's lines are then appended, every row is
        ' renumbered, and the builder attached to ZaiDadp supplies the insert, update and delete
        ' commands for Update.
        Dim Cb As New OleDbCommandBuilder
        '自動計算結果
        Try
            '雑材以外を削除
            ZaiBsce.MoveFirst()
            ' i and the BindingSource position move together: MoveNext pairs with i += 1, and
            ' RemoveCurrent leaves both unchanged because the next row slides into index i. For
            ' example, with codes "B020", "B020A", "B010A" in normal mode, i goes from 0 to 1 on
            ' "B020", then both longer codes are removed at index 1, Count drops to 1 and the loop
            ' ends.
            Dim i As Integer
            ' In zatu-only mode only the "B010A" row is removed. Otherwise any code longer than
            ' four characters counts as generated (category code plus a suffix letter) and is
            ' removed. These are exactly the rows DefSet leaves out of the base totals.
            Do Until i = ZaiBsce.Count

                If ZatuOnlyCalcFlg = True Then
                    '雑材消耗品のみの計算
                    If ZaiBsce(i).Item("分類コード").ToString = "B010A" Then
                        ZaiBsce.RemoveCurrent()
                    Else
                        ZaiBsce.MoveNext()
                        i += 1
                    End If
                Else
                    If ZaiBsce(i).Item("分類コード").ToString.Length > 4 Then
                        ZaiBsce.RemoveCurrent()
                    Else
                        ZaiBsce.MoveNext()
                        i += 1
                    End If
                End If
            Loop
            ZaiBsce.EndEdit()
            '自動計算分追加
            Dim Dr As DataRow
            ' Each grid line becomes a new material row with quantity 1 copied into both cost and
            ' submission quantity. A price of zero or null is stored as DBNull, so the line is
            ' saved without a price rather than as 0.
            For Each row In AcBSce
                Dr = Dset.Tables("ZaiTbl").NewRow
                Dr.Item("見積コード") = SekisanCode
                Dr.Item("工事項目コード") = KoumokuCode
                Dr.Item("材料番号") = DBNull.Value '材料番号
                Dr.Item("分類コード") = row.Item("分類コード")
                Dr.Item("材料名") = row.Item("材料名")
                Dr.Item("規格") = DBNull.Value '規格
                Dr.Item("原価数量") = row.Item("数量")
                Dr.Item("単位") = row.Item("単位") '単位
                If Not IsDBNull(row.Item("原価単価")) Then
                    If row.Item("原価単価") = 0 Then
                        Dr.Item("原価単価") = DBNull.Value '単価
                    Else
                        Dr.Item("原価単価") = row.Item("原価単価") '単価
                    End If
                Else
                    Dr.Item("原価単価") = DBNull.Value '単価
                End If
                Dr.Item("工量") = DBNull.Value '工量
                Dr.Item("提出数量") = row.Item("数量")
                If Not IsDBNull(row.Item("提出単価")) Then
                    If row.Item("提出単価") = 0 Then
                        Dr.Item("提出単価") = DBNull.Value '提出単価
                    Else
                        Dr.Item("提出単価") = row.Item("提出単価") '提出単価
                    End If
                Else
                    Dr.Item("提出単価") = DBNull.Value '提出単価
                End If
                Dr.Item("備考") = DBNull.Value '備考
                Dr.Item("Chk") = False
                Dset.Tables("ZaiTbl").Rows.Add(Dr)
            Next
            '番号振り
            Dim MNo As Integer = 0
            ' Numbers follow the binding list order. Rows kept from the load stay in their loaded
            ' order, and the appended auto lines come after them and get the highest numbers.
            For Each row In ZaiBsce
                MNo += 1
                row.Item("材料番号") = MNo
            Next
            ZaiBsce.EndEdit()
            'ADOへ書き込み
            Cb.DataAdapter = ZaiDadp
            ' Rows removed through the BindingSource are marked deleted and go out as DELETE
            ' commands. Rows added above go out as INSERT. The selected ID column gives the
            ' command builder a column to identify rows by.
            ZaiDadp.Update(Dset, "ZaiTbl")

        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        Finally
            ' Runs even after a caught exception, so the caller always receives OK and the form
            ' closes.
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Closes without writing anything. The rows loaded into the DataSet are simply discarded with
    ''' the form.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub AutoCalcZai_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub
    '***********************************************************************************
    '       ロード
    '***********************************************************************************
    Private Sub AutoCalcZai_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Each step depends on the one before it. ReadMdb must fill the DataSet before SetNewTbl
        ' binds the grid. SetAutoZaiData and DefSet add rows, and ZatuzaiCalc can only price the
        ' "B010A" row once DefSet has created it. DataGridIni needs the bound columns to exist.
        AcCalcFlg = False
        Try

            ' The form size saved by FormClosing is restored here, with the current size used when
            ' no entry exists.
            Me.Height = INI.ReadINI("AutoCalcZai", "Height", Me.Height)
            Me.Width = INI.ReadINI("AutoCalcZai", "Width", Me.Width)
            ' Implicit conversion of the label text to Single. Text that does not parse raises an
            ' exception, which the Catch below reports.
            Tankake = Label14.Text
            '管理情報
            ketaset = INI.ReadINI("ZaiBunrui", "Keta", 100)
            '読み込み-----------------------------------
            ReadMdb()
            'テーブル準備------------------------------
            SetNewTbl()
            ' In zatu-only mode no category auto lines are generated, so the grid can end up
            ' holding only the consumables line.
            If ZatuOnlyCalcFlg = False Then
                SetAutoZaiData()
            End If
            DefSet()
            ZatuzaiCalc() '計算

            DataGridIni()
            ' Set last so that CellEndEdit only reacts to user edits made after everything above
            ' has run.
            AcCalcFlg = True
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
        '終了--------------------------------------------
    End Sub
    '***********************************************************************************
    '       ファイル読み込み
    '***********************************************************************************
    Private Sub ReadMdb()
        ' Loads two tables into Dset: the category master and this item's material rows, both
        ' limited to codes below 'C'. Their BindingSources are bound here, and every later method
        ' reads through them.
        Try
            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & DefFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
            Dim BuMasSql As String = " SELECT   分類コード, 分類名, AutoCalcChk1, AutoCalcSuu1," &
                                " AutoCalcChk2, " &
                                " AutoCalcSuu2, AutoCalcChk3, AutoCalcSuu3, " & _
                                "区分1, 区分2, 数量掛率, " & _
                                " 単価掛率, 数量Chk, 単価Chk " &
                             " FROM(分類マスタ)" &
                            " WHERE  (分類コード < 'C')" &
                             " ORDER BY   分類コード "
            ' The two ? placeholders are positional OleDb parameters. They are filled in order by
            ' the two AddWithValue calls, so their order must match the order of the WHERE
            ' conditions.
            Dim ZaiSql As String = " SELECT 見積コード, 工事項目コード, 分類コード, ID," & _
                                   " 材料番号, 材料名, 規格,  " & _
                                   " 原価数量, 単位, 原価単価, " & _
                                   " 提出数量, 提出単価,工量, 備考, Chk " & _
                                   " FROM(材料集計表) " & _
                                   " WHERE (見積コード = ?) AND (工事項目コード = ?) " & _
                                   " AND (分類コード < 'C')" & _
                                   " ORDER BY    " & _
                                   " 分類コード, 材料番号"

            BuMasDadp = New OleDbDataAdapter(BuMasSql, cn)
            ZaiDadp = New OleDbDataAdapter(ZaiSql, cn)
            ' Appending "" turns a Nothing SekisanCode into an empty string, which keeps the
            ' parameter from being left without a value.
            ZaiDadp.SelectCommand.Parameters.AddWithValue("@SekisanCode", SekisanCode & "")
            ZaiDadp.SelectCommand.Parameters.AddWithValue("@KoumokuCode", KoumokuCode)
            BuMasDadp.Fill(Dset, "BuMasTbl")
            ZaiDadp.Fill(Dset, "ZaiTbl")
            BuMasTbl = Dset.Tables("BuMasTbl")
            ZaiTbl = Dset.Tables("ZaiTbl")
            '------------------------------------------------
            BuMasBsce.DataSource = Dset
            BuMasBsce.DataMember = "BuMasTbl"
            '--------------------------
            ZaiBsce.DataSource = Dset
            ZaiBsce.DataMember = "ZaiTbl"
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    '***********************************************************************************
    '       データグリッド初期設定
    '***********************************************************************************
    Private Sub DataGridIni()
        ' Styles the auto-line grid, marks calculated columns read-only and sets the panel that
        ' depends on whether a consumables line exists. Only the price and rate columns stay
        ' editable, and these drive CellEndEdit.
        With DataGridView1
            Try
                '列の設定
                .ColumnHeadersHeight = 25
                .BorderStyle = BorderStyle.FixedSingle
                .RowHeadersVisible = True
                .RowHeadersWidth = 20
                .ReadOnly = False
                .AllowUserToAddRows = False
                .AllowUserToResizeRows = False
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' The column names are those created in SetNewTbl. Renaming one there without
                ' changing it here raises an exception, and the Catch below reports it.
                With .Columns("No")
                    .Width = 30
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .ReadOnly = True
                End With
                .Columns("分類コード").Visible = False
                With .Columns("分類名")
                    .Width = 110
                    .ReadOnly = True
                End With
                With .Columns("材料名")
                    .Width = 220
                    .Frozen = True
                End With
                With .Columns("数量")
                    .HeaderText = "数量"
                    .Width = 50
                    .DefaultCellStyle.Format = "#,0.##"
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .ReadOnly = True
                End With
                With .Columns("単位")
                    .Width = 40
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .ReadOnly = True
                End With
                With .Columns("原価単価")
                    .Width = 65
                    .DefaultCellStyle.Format = "#,0.##"
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End With
                With .Columns("提出単価")
                    .Width = 65
                    .DefaultCellStyle.Format = "#,0.##"
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End With
                With .Columns("単価掛率")
                    .Width = 65
                    .DefaultCellStyle.Format = "#,0.00"
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End With
                ' バックカラーを設定します。
                BackColSet()
                ' The field Flg was set by ZatuzaiCalc during Load, so Panel1 (the consumables
                ' rate controls) only shows when a "B010A" row exists.
                If Flg = True Then
                    Panel1.Visible = True
                    Label9.Visible = False
                Else
                    Panel1.Visible = False
                    Label9.Visible = True
                End If
                Button1.Enabled = False
                ' Programmatic sort mode stops header clicks from re-sorting. The No numbering and
                ' the order read back in the OK handler therefore stay as built.
                For Each col As DataGridViewColumn In .Columns
                    col.SortMode = DataGridViewColumnSortMode.Programmatic
                Next
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try
        End With
    End Sub
    '******************************************************************************
    ' テーブルフォーマットの設定
    '******************************************************************************
    Private Sub SetNewTbl()
        ' Builds the in-memory table of calculated lines, with integer quantity and prices and a
        ' Single rate, and binds it through AcBSce to the grid. The OK handler later copies this
        ' table's rows into the material table.
        Try

            Dim Tbl As New DataTable
            Tbl.TableName = "AutoCalcZaiTbl"
            ' The table is added only when the DataSet lacks it. Otherwise the existing table is
            ' emptied instead of added a second time.
            If Dset.Tables.IndexOf("AutoCalcZaiTbl") < 0 Then
                Dset.Tables.Add(Tbl)
            Else
                Dset.Tables("AutoCalcZaiTbl").Clear()
            End If
            Tbl.Columns.Add("No", System.Type.GetType("System.Int32"))
            Tbl.Columns.Add("分類コード", System.Type.GetType("System.String"))
            Tbl.Columns.Add("分類名", System.Type.GetType("System.String"))
            Tbl.Columns.Add("材料名", System.Type.GetType("System.String"))
            Tbl.Columns.Add("数量", System.Type.GetType("System.Int32"))
            Tbl.Columns.Add("単位", System.Type.GetType("System.String"))
            Tbl.Columns.Add("原価単価", System.Type.GetType("System.Int32"))
            Tbl.Columns.Add("提出単価", System.Type.GetType("System.Int32"))
            Tbl.Columns.Add("単価掛率", System.Type.GetType("System.Single"))
            '------------------------------------------------
            AcBSce.DataSource = Dset
            AcBSce.DataMember = "AutoCalcZaiTbl"
            '--------------------------
            DataGridView1.DataSource = AcBSce
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
    '******************************************************************************
    ' 自動計算分のマスター内容のセット
    '******************************************************************************
    Private Sub SetAutoZaiData()
        ' Creates up to three lines per master category that has any AutoCalcChk flag set. Each
        ' line gets code suffix A, B or C, quantity 1 and unit "式". Prices come from the
        ' category's cost and submission totals scaled by the matching AutoCalcSuu value.
        With Me.DataGridView1
            Try
                Dim Row As DataRow
                Dim genSum As Integer
                Dim teiSum As Integer
                Dim MNo As Integer = 1
                Dim Ac1Name, Ac2Name, Ac3Name As String
                Dim Ac1Chk, Ac2Chk, Ac3Chk As Boolean
                '*************デフォルト
                Ac1Name = INI.ReadINI("ZaiAuto", "Ac1Name", "同上付属品")
                Ac2Name = INI.ReadINI("ZaiAuto", "Ac2Name", "同上支持材")
                Ac3Name = INI.ReadINI("ZaiAuto", "Ac3Name", "その他")
                Ac1Chk = INI.ReadINI("ZaiAuto", "Ac1Chk", True)
                Ac2Chk = INI.ReadINI("ZaiAuto", "Ac2Chk", True)
                Ac3Chk = INI.ReadINI("ZaiAuto", "Ac3Chk", True)
                ' The filter narrows the master rows for this loop only. It is cleared at the end,
                ' so DefSet and later lookups see every master row.
                BuMasBsce.Filter = "分類コード<'B%'"
                For Each BuMasRow In BuMasBsce
                    If BuMasRow.Item("AutoCalcChk1") = True Or BuMasRow.Item("AutoCalcChk2") = True Or BuMasRow.Item("AutoCalcChk3") = True Then
                        genSum = 0
                        teiSum = 0
                        ' A local flag: lines are produced only when the item actually has
                        ' material rows in this category.
                        Dim Flg As Boolean = False
                        For Each ZaiRow In ZaiTbl.Rows
                            If ZaiRow.Item("分類コード") = BuMasRow.Item("分類コード") Then
                                Flg = True
                                ' A row adds to a total only when both its price and quantity are
                                ' non-null. For example, rows 200×5 and 300×2 give genSum 1,600,
                                ' while a row with a null price adds nothing.
                                If Not IsDBNull(ZaiRow.Item("原価単価")) And Not IsDBNull(ZaiRow.Item("原価数量")) Then

                                    genSum += (ZaiRow.Item("原価単価") * ZaiRow.Item("原価数量"))

                                End If
                                If Not IsDBNull(ZaiRow.Item("提出単価")) And Not IsDBNull(ZaiRow.Item("提出数量")) Then
                                    teiSum += (ZaiRow.Item("提出単価") * ZaiRow.Item("提出数量"))
                                End If
                            End If
                        Next
                        ' MNo runs across all categories. If one category yields lines A and C and
                        ' the next yields line B, they are numbered 1, 2 and 3.
                        If Flg = True Then
                            If BuMasRow.Item("AutoCalcChk1") = True Then
                                Row = Dset.Tables("AutoCalcZaiTbl").NewRow
                                Row.Item("No") = MNo
                                Row.Item("分類コード") = BuMasRow.Item("分類コード") & "A"
                                Row.Item("分類名") = BuMasRow.Item("分類名")
                                If Ac1Chk = True Then
                                    Row.Item("材料名") = BuMasRow.Item("分類名") & Ac1Name
                                Else
                                    Row.Item("材料名") = Ac1Name
                                End If
                                Row.Item("数量") = 1
                                Row.Item("単位") = "式"
                                ' A zero total leaves the price column null. BackColSet then
                                ' highlights the cell, and the OK handler saves it as DBNull.
                                If genSum <> 0 Then Row.Item("原価単価") = Kake(genSum, BuMasRow.Item("AutoCalcSuu1"), ketaset)
                                If teiSum <> 0 Then Row.Item("提出単価") = Kake(teiSum, BuMasRow.Item("AutoCalcSuu1"), ketaset)
                                ' The rate is computed from the two prices only when both exist.
                                ' Otherwise the master or form default from GetTanKake is used, so
                                ' a line priced on one side only still carries a rate.
                                If genSum <> 0 And teiSum <> 0 Then
                                    Row.Item("単価掛率") = Wari(Row.Item("提出単価"), Row.Item("原価単価"), 0.01)
                                Else
                                    '******単価掛率アップデートデフォルト
                                    Row.Item("単価掛率") = GetTanKake(BuMasRow.Item("分類コード"))
                                End If
                                Dset.Tables("AutoCalcZaiTbl").Rows.Add(Row)
                                MNo += 1
                            End If
                            If BuMasRow.Item("AutoCalcChk2") = True Then
                                Row = Dset.Tables("AutoCalcZaiTbl").NewRow
                                Row.Item("No") = MNo
                                Row.Item("分類コード") = BuMasRow.Item("分類コード") & "B"
                                Row.Item("分類名") = BuMasRow.Item("分類名")
                                If Ac2Chk = True Then
                                    Row.Item("材料名") = BuMasRow.Item("分類名") & Ac2Name
                                Else
                                    Row.Item("材料名") = Ac2Name
                                End If
                                Row.Item("数量") = 1
                                Row.Item("単位") = "式"
                                If genSum <> 0 Then Row.Item("原価単価") = Kake(genSum, BuMasRow.Item("AutoCalcSuu2"), ketaset)
                                If teiSum <> 0 Then Row.Item("提出単価") = Kake(teiSum, BuMasRow.Item("AutoCalcSuu2"), ketaset)
                                If genSum <> 0 And teiSum <> 0 Then
                                    Row.Item("単価掛率") = Wari(Row.Item("提出単価"), Row.Item("原価単価"), 0.01)
                                Else
                                    '******単価掛率アップデートデフォルト
                                    Row.Item("単価掛率") = GetTanKake(BuMasRow.Item("分類コード"))
                                End If
                                Dset.Tables("AutoCalcZaiTbl").Rows.Add(Row)
                                MNo += 1
                            End If
                            If BuMasRow.Item("AutoCalcChk3") = True Then
                                Row = Dset.Tables("AutoCalcZaiTbl").NewRow
                                Row.Item("No") = MNo
                                Row.Item("分類コード") = BuMasRow.Item("分類コード") & "C"
                                Row.Item("分類名") = BuMasRow.Item("分類名")
                                If Ac3Chk = True Then
                                    Row.Item("材料名") = BuMasRow.Item("分類名") & Ac3Name
                                Else
                                    Row.Item("材料名") = Ac3Name
                                End If
                                Row.Item("数量") = 1
                                Row.Item("単位") = "式"
                                If genSum <> 0 Then Row.Item("原価単価") = Kake(genSum, BuMasRow.Item("AutoCalcSuu3"), ketaset)
                                If teiSum <> 0 Then Row.Item("提出単価") = Kake(teiSum, BuMasRow.Item("AutoCalcSuu3"), ketaset)
                                If genSum <> 0 And teiSum <> 0 Then
                                    Row.Item("単価掛率") = Wari(Row.Item("提出単価"), Row.Item("原価単価"), 0.01)
                                Else
                                    '******単価掛率アップデートデフォルト
                                    Row.Item("単価掛率") = GetTanKake(BuMasRow.Item("分類コード"))
                                End If
                                Dset.Tables("AutoCalcZaiTbl").Rows.Add(Row)
                                MNo += 1
                            End If
                        End If
                    End If
                Next
                BuMasBsce.Filter = Nothing
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try
        End With
    End Sub
    '******************************************************************************
    ' 雑材消耗品等のデフォルトセット
    '******************************************************************************
    Private Sub DefSet()
        ' Reads the consumables settings from master row "B010" and sums the material rows that
        ' will survive saving into the base totals ZaiGenSum and ZaiTeiSum. It then appends an
        ' unpriced "B010A" line when the master enables it. ZatuzaiCalc fills that line's prices
        ' after this.
        Dim genSum As Integer
        Dim teiSum As Integer
        '*********************
        Dim Flg As Boolean
        Dim Genka As Integer
        Dim Tei As Integer

        With DataGridView1
            Try
                '変数に登録
                For Each Row In BuMasBsce
                    ' If no "B010" row exists, ZatuSuu keeps its previous value and the local Flg
                    ' stays False, so no consumables line is added.
                    If Row.Item("分類コード") = "B010" Then
                        ZatuSuu = Row.Item("AutoCalcSuu1")
                        Flg = Row.Item("AutoCalcChk1")
                    End If
                Next
                genSum = 0
                teiSum = 0
                For Each Row In ZaiBsce
                    ' The rows left out of the base totals are the same ones the OK handler
                    ' removes: only "B010A" in zatu-only mode, otherwise every code longer than
                    ' four characters.
                    If ZatuOnlyCalcFlg = True Then
                        If Row.Item("分類コード").ToString <> "B010A" Then
                            If Not IsDBNull(Row.Item("原価単価")) And Not IsDBNull(Row.Item("原価数量")) Then
                                genSum += (Row.Item("原価単価") * Row.Item("原価数量"))
                            End If
                            If Not IsDBNull(Row.Item("提出単価")) And Not IsDBNull(Row.Item("提出数量")) Then
                                teiSum += (Row.Item("提出単価") * Row.Item("提出数量"))
                            End If
                        End If
                    Else
                        If Row.Item("分類コード").ToString.Length < 5 Then
                            If Not IsDBNull(Row.Item("原価単価")) And Not IsDBNull(Row.Item("原価数量")) Then
                                genSum += (Row.Item("原価単価") * Row.Item("原価数量"))
                            End If
                            If Not IsDBNull(Row.Item("提出単価")) And Not IsDBNull(Row.Item("提出数量")) Then
                                teiSum += (Row.Item("提出単価") * Row.Item("提出数量"))
                            End If
                        End If
                    End If
                Next

                Label10.Text = genSum.ToString("#,##0")
                Label11.Text = teiSum.ToString("#,##0")
                Label12.Text = ZatuSuu.ToString("0.##")
                ' Kept for Button4's reset. The base sums are kept apart from the grid sums added
                ' below, because ZatuzaiCalc and SumCalc start again from these values on every
                ' recalculation.
                DefZatuSuu = ZatuSuu
                ZaiGenSum = genSum
                ZaiTeiSum = teiSum

                ' Adds the category auto lines already in the grid to the local sums for the
                ' labels only. The stored base totals are not changed.
                For Each AcRow As DataGridViewRow In .Rows
                    If Not IsDBNull(AcRow.Cells("原価単価").Value) Then
                        genSum += AcRow.Cells("原価単価").Value
                    End If
                    If Not IsDBNull(AcRow.Cells("提出単価").Value) Then
                        teiSum += AcRow.Cells("提出単価").Value
                    End If
                Next
                If Flg = True Then
                    Dim Row As DataRow
                    Row = Dset.Tables("AutoCalcZaiTbl").NewRow
                    ' Numbered one past the existing lines, so the consumables line comes last.
                    Row.Item("No") = Dset.Tables("AutoCalcZaiTbl").Rows.Count + 1
                    Row.Item("分類コード") = "B010A"
                    Row.Item("分類名") = "雑材消耗品"
                    Row.Item("材料名") = "雑材消耗品"
                    Row.Item("数量") = 1
                    Row.Item("単位") = "式"
                    Dset.Tables("AutoCalcZaiTbl").Rows.Add(Row)
                    Label1.Text = (genSum + Genka).ToString("#,##0")
                    Label2.Text = (teiSum + Tei).ToString("#,##0")
                Else
                    Label1.Text = genSum.ToString("#,##0")
                    Label2.Text = teiSum.ToString("#,##0")
                End If
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try

        End With

    End Sub
    '******************************************************************************
    ' バックのカラー設定
    '******************************************************************************
    Private Sub BackColSet()
        ' Colours the grid after every recalculation. Pink marks null prices, coral marks a rate
        ' below 1, meaning the submission price is under cost, and steel blue marks the
        ' consumables line.
        With DataGridView1
            Try
                For Each Row As DataGridViewRow In .Rows
                    ' A DBNull check is needed because null prices are left as DBNull in the bound
                    ' table, not as zero.
                    If IsDBNull(Row.Cells("原価単価").Value) Or IsDBNull(Row.Cells("提出単価").Value) Then
                        Row.Cells("材料名").Style.BackColor = Color.LightPink
                        If IsDBNull(Row.Cells("原価単価").Value) Then Row.Cells("原価単価").Style.BackColor = Color.LightPink
                        If IsDBNull(Row.Cells("提出単価").Value) Then Row.Cells("提出単価").Style.BackColor = Color.LightPink
                    Else
                        Row.Cells("材料名").Style.BackColor = .DefaultCellStyle.BackColor
                        Row.Cells("原価単価").Style.BackColor = .DefaultCellStyle.BackColor
                        Row.Cells("提出単価").Style.BackColor = .DefaultCellStyle.BackColor
                    End If
                    If Not IsDBNull(Row.Cells("単価掛率").Value) Then
                        If Row.Cells("単価掛率").Value < 1 Then
                            Row.Cells("単価掛率").Style.BackColor = Color.LightCoral
                        Else
                            Row.Cells("単価掛率").Style.BackColor = .DefaultCellStyle.BackColor
                        End If
                    End If
                    '雑材消耗品
                    If Row.Cells("分類コード").Value = "B010A" Then
                        ' This branch runs after the price checks, so on the consumables line its
                        ' colour replaces any pink on the material-name cell.
                        Row.Cells("分類名").Style.BackColor = Color.LightSteelBlue
                        Row.Cells("材料名").Style.BackColor = Color.LightSteelBlue
                    Else
                        Row.Cells("分類名").Style.BackColor = .DefaultCellStyle.BackColor
                        Row.Cells("材料名").Style.BackColor = .DefaultCellStyle.BackColor
                    End If
                Next
                .Focus()
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try
        End With
    End Sub
    '******************************************************************************
    ' データグリッドビュー
    '******************************************************************************
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' Keeps the two prices and the rate of the edited line consistent, then updates totals.
        ' Null cells are read as 0, so 0 means "not set" in the tests below.
        With DataGridView1
            Try
                Dim genTan As Integer
                Dim teiTan As Integer
                Dim tanKake As Single
                If AcCalcFlg = False Then Exit Sub
                '-----------------------------------
                genTan = 0
                teiTan = 0
                tanKake = 0
                Dim Col As Integer = e.ColumnIndex
                Dim Line As Integer = e.RowIndex
                ' Each value is read before the edited column is examined, so the newly entered
                ' value is already among these three.
                If Not IsDBNull(.Item("原価単価", Line).Value) Then genTan = .Item("原価単価", Line).Value
                If Not IsDBNull(.Item("提出単価", Line).Value) Then teiTan = .Item("提出単価", Line).Value
                If Not IsDBNull(.Item("単価掛率", Line).Value) Then tanKake = .Item("単価掛率", Line).Value

                ' With a rate set, a new cost price drives the submission price. For example, cost
                ' 1,000 with rate 1.2 gives 1,200. Writing a cell from code does not raise
                ' CellEndEdit again.
                If .Columns.Item(Col).Name = "原価単価" Then
                    If Not IsDBNull(.Item("原価単価", Line).Value) Then
                        If .Item("原価単価", Line).Value <> 0 Then
                            If tanKake <> 0 Then
                                '単価掛率優先
                                .Item("提出単価", Line).Value = genTan * tanKake
                            Else
                                If teiTan <> 0 And genTan <> 0 And tanKake <> 0 Then
                                    '掛率から計算
                                    .Item("単価掛率", Line).Value = Wari(teiTan, genTan, 0.01)
                                End If
                            End If
                        Else
                            MsgBox("数値が０です")
                        End If
                    End If
                End If
                ' A new submission price with a cost present recomputes the rate from the two
                ' prices with Wari, keeping the prices as entered.
                If .Columns.Item(Col).Name = "提出単価" Then
                    If Not IsDBNull(.Item("提出単価", Line).Value) Then
                        If .Item("提出単価", Line).Value <> 0 Then
                            If genTan <> 0 And teiTan <> 0 Then
                                '掛率から計算
                                .Item("単価掛率", Line).Value = Wari(teiTan, genTan, 0.01)
                            End If
                        Else
                            MsgBox("数値が０です")
                        End If
                    End If
                End If
                ' A new rate is applied to the cost price when there is one. With no cost but a
                ' submission price, the cost is derived by division instead, e.g. 1,200 / 1.2
                ' gives 1,000.
                If .Columns.Item(Col).Name = "単価掛率" Then
                    If genTan <> 0 Then
                        .Item("提出単価", Line).Value = genTan * tanKake
                    Else
                        If teiTan <> 0 Then
                            .Item("原価単価", Line).Value = teiTan / tanKake
                        End If
                    End If
                End If
                ' Editing the consumables line keeps the manual value. SumCalc only re-totals it,
                ' and Button1 is enabled to let the user recompute it. Editing any other line
                ' recomputes the consumables line straight away.
                If .Item("分類コード", Line).Value = "B010A" Then
                    Button1.Enabled = True
                    SumCalc()
                Else
                    Button1.Enabled = False
                    ZatuzaiCalc()
                End If
                BackColSet()
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try
        End With
    End Sub
    Private Sub DataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        With DataGridView1
            '文字には反応せず
            MsgBox("正しい数値を入力してください")
            ' Cancelling keeps the cell in edit mode with its previous value instead of letting
            ' the grid raise an exception for text in a numeric column.
            e.Cancel = True
        End With
    End Sub
    '***********************************************************************************
    '       雑材消耗品の再計算
    '***********************************************************************************
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Discards a manual consumables price by recomputing it from the current rate, then
        ' disables the button until the next manual edit.
        If Flg = True Then
            ZatuzaiCalc()
            BackColSet()
            Button1.Enabled = False
        End If
    End Sub
    '*************************************************************************
    '雑材消耗品計算
    '*************************************************************************
    Private Sub ZatuzaiCalc()
        ' Recomputes the consumables line. It starts from the base totals, adds every other grid
        ' line, derives the "B010A" prices from ZatuSuu and shows the grand totals in Label1 and
        ' Label2. It also refreshes the field Flg.
        Try
            Dim genSum As Integer
            Dim teiSum As Integer
            Flg = False
            With Me.DataGridView1
                Dim Genka As Integer
                Dim Tei As Integer

                genSum = 0
                teiSum = 0
                ' Starting from the stored base totals each time means repeated calls never count
                ' a line twice.
                genSum = ZaiGenSum
                teiSum = ZaiTeiSum

                ' The consumables line is excluded from the sums it is derived from, so its
                ' previous value never feeds into its new one.
                For Each AcRow As DataGridViewRow In .Rows
                    If AcRow.Cells("分類コード").Value = "B010A" Then Flg = True
                    If AcRow.Cells("分類コード").Value <> "B010A" Then
                        If Not IsDBNull(AcRow.Cells("原価単価").Value) Then
                            genSum += AcRow.Cells("原価単価").Value
                        End If
                        If Not IsDBNull(AcRow.Cells("提出単価").Value) Then
                            teiSum += AcRow.Cells("提出単価").Value
                        End If
                    End If
                Next
                If Flg = True Then
                    ' The grand total is passed through Kake with 1000, and the consumables amount
                    ' is set to the difference. The displayed total therefore equals tmpGe
                    ' exactly. For example, from a base of 123,456 with tmpGe 130,000, the line
                    ' gets 6,544.
                    Genka = Kake(genSum, ZatuSuu, 1)
                    Tei = Kake(teiSum, ZatuSuu, 1)
                    Dim tmpGe As Integer = Kake(genSum + Genka, 1, 1000)
                    Dim tmpte As Integer = Kake(teiSum + Tei, 1, 1000)
                    Genka = tmpGe - genSum
                    Tei = tmpte - teiSum
                    For Each AcRow As DataGridViewRow In .Rows
                        If AcRow.Cells("分類コード").Value = "B010A" Then
                            AcRow.Cells("原価単価").Value = Genka
                            AcRow.Cells("提出単価").Value = Tei
                            AcRow.Cells("単価掛率").Value = Wari(Tei, Genka, 0.01)
                        End If
                    Next
                    ' The labels show the adjusted totals and not genSum, because the consumables
                    ' line has taken up the difference.
                    Label1.Text = tmpGe.ToString("#,##0")
                    Label2.Text = tmpte.ToString("#,##0")
                Else
                    Label1.Text = genSum.ToString("#,##0")
                    Label2.Text = teiSum.ToString("#,##0")
                End If
            End With
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
    '*************************************************************************
    ' 金額の集計
    '*************************************************************************
    Private Sub SumCalc()
        ' Totals the base amounts plus every grid line as it stands, including a manually edited
        ' consumables line, without recalculating anything.
        Dim genSum As Integer
        Dim teiSum As Integer
        With Me.DataGridView1
            genSum = 0
            teiSum = 0
            genSum = ZaiGenSum
            teiSum = ZaiTeiSum
            For Each AcRow As DataGridViewRow In .Rows
                If Not IsDBNull(AcRow.Cells("原価単価").Value) Then
                    genSum += AcRow.Cells("原価単価").Value
                End If
                If Not IsDBNull(AcRow.Cells("提出単価").Value) Then
                    teiSum += AcRow.Cells("提出単価").Value
                End If
            Next
            Label1.Text = genSum.ToString("#,##0")
            Label2.Text = teiSum.ToString("#,##0")
        End With
    End Sub
    Private Sub DataGridView1_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved

        With Me.DataGridView1
            Dim i As Integer
            ' Deleting a line changes the totals the consumables line is derived from, so it is
            ' recomputed before No is renumbered from 1 in grid order.
            ZatuzaiCalc()
            For Each AcRow As DataGridViewRow In .Rows
                i += 1
                AcRow.Cells("No").Value = i
            Next
        End With
    End Sub
    '*********************コンテキストメニュー*****************
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Only whole rows selected through the row headers are counted, so selecting single cells
        ' leads to the message below.
        Dim i As Integer = DataGridView1.SelectedRows.Count
        If i <> 0 Then
            If MessageBox.Show("選択した項目は " & i & " 件あります" & vbCrLf & "この項目を削除しますか", "削除の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                'はいが選択された時
                For Each row As DataGridViewRow In DataGridView1.SelectedRows
                    If row.IsNewRow = False Then
                        ' The grid's rows were added to the in-memory table and never accepted, so
                        ' deleting them drops them from the table. The OK handler then no longer
                        ' sees them, and RowsRemoved renumbers the rest.
                        CType(row.DataBoundItem, DataRowView).Delete()
                    End If
                Next
            End If
        Else
            MsgBox("削除したい行の左側のセレクトボタンで行全体を選択してください")
        End If
    End Sub

    '*********************単価掛率規定値読み込み*****************
    Private Function GetTanKake(ByVal BCode As String) As Single
        ' Looks up the rate for a category. It starts from the form default and takes the master's
        ' 単価掛率 only when that row's 単価Chk is set. When called from SetAutoZaiData, the code comes
        ' from the same filtered view, so it is found there.
        GetTanKake = Tankake
        For Each BuMasRow In BuMasBsce
            If BuMasRow.Item("分類コード") = BCode Then
                If BuMasRow.Item("単価Chk") Then
                    GetTanKake = BuMasRow.Item("単価掛率")
                End If
            End If
        Next
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim buf As Single
        ' Steps the rate from the label text by 0.01 and keeps it to two decimals through the
        ' "0.##" format. The consumables line and totals are then recomputed at once.
        buf = Label12.Text
        buf = (buf + 0.01).ToString("0.##")
        ZatuSuu = buf.ToString("0.##")
        Label12.Text = ZatuSuu
        ZatuzaiCalc()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim buf As Single
        buf = Label12.Text
        buf = (buf - 0.01).ToString("0.##")
        ' The rate may not reach zero or below. For example, 0.01 minus 0.01 gives 0, which only
        ' beeps.
        If buf > 0 Then
            ZatuSuu = buf.ToString("0.##")
            Label12.Text = ZatuSuu
            ZatuzaiCalc()
        Else
            Beep()
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Restores the rate DefSet read from master row "B010".
        ZatuSuu = DefZatuSuu
        Label12.Text = DefZatuSuu
        ZatuzaiCalc()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub AutoCalcZai_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        MonChk(Me)
    End Sub

    Private Sub AutoCalcZai_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout

    End Sub

    Private Sub AutoCalcZai_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saves the form size for Load to restore the next time the dialog opens.
        INI.WriteINI("AutoCalcZai", "Height", Me.Height)
        INI.WriteINI("AutoCalcZai", "Width", Me.Width)
    End Sub
End Class
