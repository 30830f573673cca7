' Loads the material master into the grid DataGridView3. The master comes either from the prebuilt
' tables in LoadMasTerDset or straight from an Excel sheet, which is pivoted into rows of five or
' six name or specification cells. RoumuCalc separately fills the labour labels. CheckBox17 sets
' Ccnt and Cwidth before any table is built, and Zaidgini and Kikakudgini later use them to size
' the columns. Zaimasloadflg gates that sizing. The loaders must bind the DataViews, call
' SetBcode, filter Zaidv and set DataSource before Dg3ini and Zaidgini, because those two address
' grid columns by index and the columns exist only after binding.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Public Class Utiwake_F
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the two labour labels from Kake of each unit rate and the Label_KouSum text, then
    ''' shows their ratio from Wari. Any exception goes to ErrMsg instead of propagating.
    ''' </summary>
    Private Sub RoumuCalc()
        Try
            ' Nothing is recalculated while ErrKaihiflg is False, so the labels keep their
            ' previous values.
            If ErrKaihiflg = False Then Exit Sub


            Dim Gentngk As Integer
            Gentngk = Kake(GenRoumuTanka, Label_KouSum.Text, 100)
            Dim Teitngk As Integer
            Teitngk = Kake(TeiRoumuTanka, Label_KouSum.Text, 100)

            Label_RoumuTei.Text = Teitngk.ToString("#,##0")
            Label_RoumuGen.Text = Gentngk.ToString("#,##0")
            ' The ratio label is only touched when both amounts are nonzero; otherwise it keeps
            ' its last text and colour.
            If Teitngk <> 0 And Gentngk <> 0 Then
                Dim Waritngk As Single
                Waritngk = Wari(Teitngk, Gentngk, 0.01)
                Label_RouKake.Text = Waritngk.ToString("0.00")
                ' A ratio of 1 or below is highlighted pink, and anything above 1 resets the
                ' colour to white.
                If Waritngk <= 1 Then
                    Label_RouKake.BackColor = Color.LightPink
                Else
                    Label_RouKake.BackColor = Color.White
                End If
            End If
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Binds the grid to tables already held in LoadMasTerDset instead of reading Excel, then
    ''' applies the category filter and column layout.
    ''' </summary>
    Private Sub ZaimasLoad()
        Try
            With DataGridView3
                Dim tmpZaiTbl As New DataTable
                Dim tmpKikakuTbl As New DataTable

                ' Both layouts give the same total width: 5 × 150 = 750 and 6 × 125 = 750.
                If CheckBox17.CheckState = CheckState.Checked Then
                    Ccnt = 5
                    Cwidth = 150
                Else
                    Ccnt = 6
                    Cwidth = 125
                End If


                ' Chr(0) is the default that ReadINI returns here when no master file is
                ' configured, and it is shown as it stands.
                Label52.Text = ReadINI("ZaiMaster", "MasFileName", Chr(0))
                Zaimasloadflg = True
                ' The view bindings must be in place before SetBcode and the filter, because
                ' Zaidv's RowFilter applies to whatever table it holds.
                Masdv.Table = LoadMasTerDset.Tables("LoadMasTerTbl")
                Zaidv.Table = LoadMasTerDset.Tables("Col5MasterZaiTbl")
                Kikakudv.Table = LoadMasTerDset.Tables("Col5MasterKikakuTbl")
                Calcdv.Table = LoadMasTerDset.Tables("CalcTbl")

                SetBcode()
                Zaidv.RowFilter = "分類コード LIKE '" & Bcode & "'"
                ' Zaiset made Zaidv the source before the view had a table, and Mono builds the
                ' columns only when the source is set, so it is set again from Nothing.
                .DataSource = Nothing
                .DataSource = Zaidv
                ZaiMasDgvSet = 1

                ' Dg3ini and Zaidgini index columns 0 to 6, so they run only after DataSource has
                ' produced the columns.
                Call Dg3ini()
                Call Zaidgini()
                Me.Enabled = True

            End With

        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            Cursor.Current = Cursors.Default
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reads the material master from the Excel sheet named 材料マスタ$. It fills blank cells downward,
    ''' pivots the rows into the material table and the specification table, builds the keypad table
    ''' and binds everything to the grid. It then checks every category code against BunMasterTbl.
    ''' </summary>
    Private Sub ZaimasLoad1()
        ' Excelシートの読み込み	
        Cursor.Current = Cursors.WaitCursor
        Try
            MasFileName = ReadINI("ZaiMaster", "MasFileName", Chr(0))
            Dim TableName As String = "材料マスタ$"
            With DataGridView3
                Dim tmpZaiTbl As New DataTable
                Dim tmpKikakuTbl As New DataTable
                Dim tmpCalcTbl As New DataTable

                Zaimasloadflg = True

                If CheckBox17.CheckState = CheckState.Checked Then
                    Ccnt = 5
                    Cwidth = 150
                Else
                    Ccnt = 6
                    Cwidth = 125
                End If

                ' Exit Sub inside Try still runs Finally, so the wait cursor is reset on these
                ' early exits.
                If MasFileName = Chr(0) Then
                    MsgBox("マスタファイルが指定されていません")
                    Exit Sub
                End If
                If FileExist(MasFileName) = False Then
                    MsgBox("指定されたマスタファイルがありません" & Chr(13) & Chr(10) & _
                            "ファイル名： " & MasFileName & Chr(13) & Chr(10) & _
                            "材料マスタで再度設定してください")
                    Exit Sub
                End If

                Dim DaM As New OleDbDataAdapter
                Dim dtM As New DataTable
                Dim DsM As New DataSet
                Dim AccessCon As New OleDbConnection
                Dim SelectCmd As String
                Dim BunCode, BunKei, UBunCode As String
                Dim RecsCount As Integer
                Dim UpRowCnt, i, ColNo As Integer
                Dim EditFlg As Boolean 'Trueの場合は最後にとばす
                Dim rowM As DataRow
                RecsCount = 0
                UpRowCnt = 0

                Label52.Text = MasFileName
                ' HDR=YES makes the sheet's first row the column names, which the SELECT below
                ' relies on.
                AccessCon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MasFileName & _
                                                ";Extended Properties=""Excel 12.0;HDR=YES;""")
                SelectCmd = " SELECT 分類コード,マスタ表示名,材料名,規格,単位,単価1,単価2,単価3,単価4,工量1,工量2,工量3,工量4,備考 FROM [" & TableName & "]  "
                DaM = New OleDbDataAdapter(SelectCmd, AccessCon)
                DsM.Clear()
                ' An empty sheet leaves no row 0, so the Rows(0) reads below throw and end up in
                ' ErrMsg.
                DaM.Fill(DsM, "MasTbl")
                dtM = DsM.Tables("MasTbl")


                ' Null specifications become NullStr here, so later 規格 reads in this method see
                ' that value instead of DBNull.
                For Each rowM In dtM.Rows
                    If IsDBNull(rowM("規格")) Then
                        rowM("規格") = NullStr
                    End If
                Next


                dtM.Columns(0).ColumnName = "分類コード"
                dtM.Columns(1).ColumnName = "マスタ表示名"
                dtM.Columns(2).ColumnName = "材料名"
                dtM.Columns(3).ColumnName = "規格"
                dtM.Columns(4).ColumnName = "単位"
                dtM.Columns(5).ColumnName = "単価1"
                dtM.Columns(6).ColumnName = "単価2"
                dtM.Columns(7).ColumnName = "単価3"
                dtM.Columns(8).ColumnName = "単価4"
                dtM.Columns(9).ColumnName = "工量1"
                dtM.Columns(10).ColumnName = "工量2"
                dtM.Columns(11).ColumnName = "工量3"
                dtM.Columns(12).ColumnName = "工量4"
                dtM.Columns(13).ColumnName = "備考"
                ' No holds each row's 1-based position in the sheet.
                dtM.Columns.Add("No", System.Type.GetType("System.Int32"))
                ' The seeds come from row 0, so the first row is compared with itself and counts
                ' as the same category.
                BunCode = dtM.Rows(0)("分類コード")
                BunKei = dtM.Rows(0)("マスタ表示名")
                '材料名
                If IsDBNull(dtM.Rows(0)("材料名")) Then
                    UBunCode = dtM.Rows(0)("マスタ表示名")
                Else
                    UBunCode = dtM.Rows(0)("材料名")
                End If
                UpRowCnt = 0
                ' Fills blank cells downward. A row with no code, or no display name within the
                ' same category, inherits the previous row's values. Example: (A, 鉄筋, D10)
                ' followed by (blank, blank, blank) becomes (A, 鉄筋, 鉄筋).
                For Each rowM In dtM.Rows
                    UpRowCnt = UpRowCnt + 1
                    rowM("No") = UpRowCnt
                    ' The code is filled first so that the category comparison just below sees the
                    ' inherited value.
                    If IsDBNull(rowM("分類コード")) = True Then
                        rowM("分類コード") = BunCode
                    End If
                    ' A new category cannot inherit a display name from the previous one, so a
                    ' missing name becomes NullStr and the user is told.
                    If rowM("分類コード") <> BunCode Then
                        If IsDBNull(rowM("マスタ表示名")) = True Then
                            rowM("マスタ表示名") = NullStr
                            rowM("材料名") = NullStr
                            MsgBox(rowM("分類コード") & "は材料名がありません" & Chr(13) & Chr(10) & _
                                    "この材料名は(" & NullStr & ")で表示されます")
                        ElseIf IsDBNull(rowM("材料名")) = True Then
                            rowM("材料名") = rowM("マスタ表示名")
                            UBunCode = rowM("材料名")
                        Else
                            UBunCode = rowM("材料名")
                        End If
                    Else
                        ' Within one category a blank display name takes both the previous display
                        ' name and the last material name held in UBunCode.
                        If IsDBNull(rowM("マスタ表示名")) = True Then
                            rowM("マスタ表示名") = BunKei
                            rowM("材料名") = UBunCode
                        Else
                            If IsDBNull(rowM("材料名")) = True Then
                                rowM("材料名") = rowM("マスタ表示名")
                                UBunCode = rowM("材料名")
                            Else
                                UBunCode = rowM("材料名")
                            End If
                        End If
                    End If
                    BunKei = rowM("マスタ表示名")
                    BunCode = rowM("分類コード")
                Next


                'tmpZaiTbl読み込み
                EditFlg = False
                ' TmpZaiVTbl lays out each category's distinct display names across Ccnt cells per
                ' row. The first column holds the category code so that Zaidv can filter on it.
                tmpZaiTbl = DsM.Tables.Add("TmpZaiVTbl")
                tmpZaiTbl.Columns.Add("分類コード", System.Type.GetType("System.String"))
                tmpZaiTbl.Columns.Add("材料名1", System.Type.GetType("System.String"))
                tmpZaiTbl.Columns.Add("材料名2", System.Type.GetType("System.String"))
                tmpZaiTbl.Columns.Add("材料名3", System.Type.GetType("System.String"))
                tmpZaiTbl.Columns.Add("材料名4", System.Type.GetType("System.String"))
                tmpZaiTbl.Columns.Add("材料名5", System.Type.GetType("System.String"))
                ' The sixth name column exists only in the six-column layout, and the Case 6
                ' branches below are reachable only then.
                If Ccnt = 6 Then tmpZaiTbl.Columns.Add("材料名6", System.Type.GetType("System.String"))
                Dim NCode As String
                Dim UName As String
                NCode = dtM.Rows(0)("分類コード")
                UName = ""
                ColNo = 1
                Dim NewRow As DataRow
                NewRow = tmpZaiTbl.NewRow()
                ' Example with Ccnt = 5: category A has names a1 to a7. Row 1 receives a1 to a5
                ' and is added at Case 5. Then a6 and a7 start row 2, which is added when category
                ' B begins.
                For i = 0 To dtM.Rows.Count - 1
                    ' Only a change of display name takes a cell, so consecutive rows of one
                    ' material occupy a single cell.
                    If dtM.Rows(i)("マスタ表示名") <> UName Then
                        ' After the last cell the counter wraps to 1, and Case 1 starts a fresh
                        ' DataRow.
                        If ColNo = Ccnt + 1 Then ColNo = 1
                        Select Case ColNo
                            Case 1
                                NewRow = tmpZaiTbl.NewRow()
                                NCode = dtM.Rows(i)("分類コード")
                                NewRow("分類コード") = dtM.Rows(i)("分類コード")
                                NewRow("材料名1") = dtM.Rows(i)("マスタ表示名")
                                EditFlg = False
                            Case 2
                                NewRow("材料名2") = dtM.Rows(i)("マスタ表示名")
                            Case 3
                                NewRow("材料名3") = dtM.Rows(i)("マスタ表示名")
                            Case 4
                                NewRow("材料名4") = dtM.Rows(i)("マスタ表示名")
                            Case 5
                                NewRow("材料名5") = dtM.Rows(i)("マスタ表示名")
                                ' A completed row is added at once, and EditFlg records this so
                                ' the category-change and end-of-data checks do not add it a
                                ' second time.
                                If Ccnt = 5 Then
                                    NewRow.EndEdit()
                                    DsM.Tables("TmpZaiVTbl").Rows.Add(NewRow)
                                    EditFlg = True
                                End If
                            Case 6
                                NewRow("材料名6") = dtM.Rows(i)("マスタ表示名")
                                If Ccnt = 6 Then
                                    NewRow.EndEdit()
                                    DsM.Tables("TmpZaiVTbl").Rows.Add(NewRow)
                                    EditFlg = True
                                End If
                        End Select
                        ColNo = ColNo + 1
                    End If
                    UName = dtM.Rows(i)("マスタ表示名")
                    ' When the next row belongs to another category, a partly filled row is added
                    ' now and the counter is reset, so each category starts on a new grid row.
                    If i < dtM.Rows.Count - 1 Then
                        If dtM.Rows(i + 1)("分類コード") <> NCode Then
                            If EditFlg = True Then
                                ColNo = 1
                            Else
                                NewRow.EndEdit()
                                DsM.Tables("TmpZaiVTbl").Rows.Add(NewRow)
                                ColNo = 1
                            End If
                        End If
                    Else
                        ' After the last data row, a partly filled row is still pending and is
                        ' added here.
                        If EditFlg = False Then
                            NewRow.EndEdit()
                            DsM.Tables("TmpZaiVTbl").Rows.Add(NewRow)
                        End If
                    End If
                Next
                EditFlg = False
                ' TmpKikakuTbl holds one or more rows per material, each carrying up to Ccnt
                ' specifications beside its code and display name.
                tmpKikakuTbl = DsM.Tables.Add("TmpKikakuTbl")
                tmpKikakuTbl.Columns.Add("分類コード", System.Type.GetType("System.String"))
                tmpKikakuTbl.Columns.Add("マスタ表示名", System.Type.GetType("System.String"))
                tmpKikakuTbl.Columns.Add("規格名1", System.Type.GetType("System.String"))
                tmpKikakuTbl.Columns.Add("規格名2", System.Type.GetType("System.String"))
                tmpKikakuTbl.Columns.Add("規格名3", System.Type.GetType("System.String"))
                tmpKikakuTbl.Columns.Add("規格名4", System.Type.GetType("System.String"))
                tmpKikakuTbl.Columns.Add("規格名5", System.Type.GetType("System.String"))
                If Ccnt = 6 Then tmpKikakuTbl.Columns.Add("規格名6", System.Type.GetType("System.String"))
                ' Seeding from row 0 means the first iteration sees no change, so the leftover row
                ' from the previous loop is not flushed into this table.
                NCode = dtM.Rows(0)("分類コード")
                UName = dtM.Rows(0)("マスタ表示名")
                ColNo = 1
                For i = 0 To dtM.Rows.Count - 1
                    If ColNo = Ccnt + 1 Then ColNo = 1
                    ' A change of category or display name closes the pending row, unless Case 5
                    ' or 6 already added it, and restarts at cell 1.
                    If dtM.Rows(i)("分類コード") <> NCode Or _
                         dtM.Rows(i)("マスタ表示名") <> UName Then
                        If EditFlg = True Then
                            ColNo = 1
                        Else
                            NewRow.EndEdit()
                            DsM.Tables("TmpKikakuTbl").Rows.Add(NewRow)
                            ColNo = 1
                        End If
                    End If
                    ' Example with Ccnt = 5: a material with seven specifications yields two rows,
                    ' holding five and then two specifications.
                    Select Case ColNo
                        Case 1
                            NewRow = tmpKikakuTbl.NewRow()
                            NCode = dtM.Rows(i)("分類コード")
                            NewRow("分類コード") = dtM.Rows(i)("分類コード")
                            NewRow("マスタ表示名") = dtM.Rows(i)("マスタ表示名")
                            NewRow("規格名1") = dtM.Rows(i)("規格")
                            EditFlg = False
                        Case 2
                            If IsDBNull(dtM.Rows(i)("規格")) Then
                                NewRow("規格名2") = NullStr
                            Else
                                NewRow("規格名2") = dtM.Rows(i)("規格")
                            End If
                        Case 3
                            If IsDBNull(dtM.Rows(i)("規格")) Then
                                NewRow("規格名3") = NullStr
                            Else
                                NewRow("規格名3") = dtM.Rows(i)("規格")
                            End If
                        Case 4
                            If IsDBNull(dtM.Rows(i)("規格")) Then
                                NewRow("規格名4") = NullStr
                            Else
                                NewRow("規格名4") = dtM.Rows(i)("規格")
                            End If
                        Case 5
                            If IsDBNull(dtM.Rows(i)("規格")) Then
                                NewRow("規格名5") = NullStr
                            Else
                                NewRow("規格名5") = dtM.Rows(i)("規格")
                            End If
                            If Ccnt = 5 Then
                                NewRow.EndEdit()
                                DsM.Tables("TmpKikakuTbl").Rows.Add(NewRow)
                                EditFlg = True
                            End If
                        Case 6
                            If IsDBNull(dtM.Rows(i)("規格")) Then
                                NewRow("規格名6") = NullStr
                            Else
                                NewRow("規格名6") = dtM.Rows(i)("規格")
                            End If
                            If Ccnt = 6 Then
                                NewRow.EndEdit()
                                DsM.Tables("TmpKikakuTbl").Rows.Add(NewRow)
                                EditFlg = True
                            End If
                    End Select
                    ColNo = ColNo + 1
                    UName = dtM.Rows(i)("マスタ表示名")
                Next
                ' The final material's row is added here if it did not end exactly on a full row.
                If EditFlg = False Then
                    NewRow.EndEdit()
                    DsM.Tables("TmpKikakuTbl").Rows.Add(NewRow)
                End If
                Dim tmpCalTbl As DataTable

                'CalcTbl読み込み
                tmpCalTbl = DsM.Tables.Add("CalcTbl")
                ' The keypad grid has four text columns laid out as 7 8 9 DEL, 4 5 6 CLR, 1 2 3
                ' with an empty fourth cell, and 0 00 000 ENTER.
                tmpCalTbl.Columns.Add("数値1", System.Type.GetType("System.String"))
                tmpCalTbl.Columns.Add("数値2", System.Type.GetType("System.String"))
                tmpCalTbl.Columns.Add("数値3", System.Type.GetType("System.String"))
                tmpCalTbl.Columns.Add("数値4", System.Type.GetType("System.String"))
                NewRow = tmpCalTbl.NewRow()
                NewRow("数値1") = "7"
                NewRow("数値2") = "8"
                NewRow("数値3") = "9"
                NewRow("数値4") = "DEL"
                NewRow.EndEdit()
                DsM.Tables("CalcTbl").Rows.Add(NewRow)

                NewRow = tmpCalTbl.NewRow()
                NewRow("数値1") = "4"
                NewRow("数値2") = "5"
                NewRow("数値3") = "6"
                NewRow("数値4") = "CLR"
                NewRow.EndEdit()
                DsM.Tables("CalcTbl").Rows.Add(NewRow)

                NewRow = tmpCalTbl.NewRow()
                NewRow("数値1") = "1"
                NewRow("数値2") = "2"
                NewRow("数値3") = "3"
                NewRow.EndEdit()
                DsM.Tables("CalcTbl").Rows.Add(NewRow)

                NewRow = tmpCalTbl.NewRow()
                NewRow("数値1") = "0"
                NewRow("数値2") = "00"
                NewRow("数値3") = "000"
                NewRow("数値4") = "ENTER"
                NewRow.EndEdit()
                DsM.Tables("CalcTbl").Rows.Add(NewRow)
                ' The shared views are pointed at the newly built tables, replacing any earlier
                ' binding.
                Masdv.Table = DsM.Tables("MasTbl")
                Zaidv.Table = DsM.Tables("TmpZaiVTbl")
                Kikakudv.Table = DsM.Tables("TmpKikakuTbl")
                Calcdv.Table = DsM.Tables("CalcTbl")

                SetBcode()
                Zaidv.RowFilter = "分類コード LIKE '" & Bcode & "'"
                ' Unlike ZaimasLoad, DataSource is assigned directly here without first clearing
                ' it.
                .DataSource = Zaidv
                ZaiMasDgvSet = 1

                Call Dg3ini()
                Call Zaidgini()

                'MasBunCode確認
                dtM.Columns.Add("分類名", System.Type.GetType("System.String"))
                ' Each row's code is looked up in BunMasterTbl by a linear scan, and the matching
                ' category name is copied into the added 分類名 column.
                Dim BunFlg As Boolean = False
                i = 0
                For Each rowM In dtM.Rows
                    i = i + 1
                    BunFlg = False
                    For Each rowB In BunMasterTbl.Rows
                        If rowM("分類コード") = rowB("分類コード") Then
                            rowM("分類名") = rowB("分類名")
                            BunFlg = True
                            Exit For
                        End If
                    Next

                    If BunFlg = False Then
                        MsgBox("材料マスタの分類名が特定できません" & Chr(13) & Chr(10) & _
                                "分類コード= " & rowM("分類コード") & Chr(13) & Chr(10) & _
                                "材料マスタに分類名があるがデータファイルのマスタに分類名がないものがある" & Chr(13) & Chr(10) & _
                                "この分類名は表示されません")
                        ' The check stops at the first unmatched code, so the rows after it get no
                        ' 分類名.
                        Exit Sub
                    End If
                Next
            End With
            Me.Enabled = True

        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            Cursor.Current = Cursors.Default
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

	''' <summary>
	''' Applies the grid settings that do not depend on the layout. It indexes up to column 5, so
	''' the bound table must have at least six columns.
	''' </summary>
	Private Sub Dg3ini()
		With DataGridView3
			.ColumnHeadersVisible = False
			.BorderStyle = BorderStyle.FixedSingle
			.RowHeadersVisible = False
			.MultiSelect = False
			.SelectionMode = DataGridViewSelectionMode.CellSelect
			.DefaultCellStyle.BackColor = Color.LightCyan
			' The template height applies to rows the grid creates from the template.
			.RowTemplate.Height = 20

			'初期化
			.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
			.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
			.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
			.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
			.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

			.ReadOnly = True
			.AllowUserToResizeRows = False
			.AllowUserToResizeColumns = True
			.AllowUserToAddRows = False
			Dim C As DataGridViewColumn
			For Each C In DataGridView3.Columns
				C.SortMode = DataGridViewColumnSortMode.NotSortable
			Next
		End With
	End Sub

    ''' <summary>
    ''' For the specification table this hides the code and display-name columns and gives indexes 2
    ''' to 6 the shared width; with Ccnt = 5 these are exactly the five specification columns.
    ''' </summary>
    Private Sub Kikakudgini()
        With DataGridView3
            If Zaimasloadflg = True Then
                .Columns(0).Visible = False
                .Columns(1).Visible = False
                .Columns(2).Width = Cwidth
                .Columns(3).Width = Cwidth
                .Columns(4).Width = Cwidth
                .Columns(5).Width = Cwidth
                .Columns(6).Width = Cwidth
                .DefaultCellStyle.BackColor = Color.LightCyan
            End If
        End With
    End Sub


    ''' <summary>
    ''' For the material-name table this hides the code column and sizes the five or six name
    ''' columns to Cwidth.
    ''' </summary>
    Private Sub Zaidgini()
        ' Any error, such as a missing column index, jumps to L0 and ends the method quietly,
        ' leaving the remaining widths unset.
        On Error GoTo L0
        With DataGridView3
            If Zaimasloadflg = True Then
                .Columns(0).Visible = False
                .Columns(1).Visible = True
                .Columns(1).Width = Cwidth
                .Columns(2).Width = Cwidth
                .Columns(3).Width = Cwidth
                .Columns(4).Width = Cwidth
                .Columns(5).Width = Cwidth
                .DefaultCellStyle.BackColor = Color.LightCyan
                ' Column 6 exists in TmpZaiVTbl only when Ccnt is 6.
                If Ccnt = 6 Then .Columns(6).Width = Cwidth
            End If
        End With
L0:
    End Sub

    ''' <summary>
    ''' Formats the grid for the four-column keypad table, with every column 100 wide and centred.
    ''' </summary>
    Private Sub Calcdgini()
        With DataGridView3
            .Columns(0).Visible = True
            .Columns(1).Visible = True
            .Columns(0).Width = 100
            .Columns(1).Width = 100
            .Columns(2).Width = 100
            .Columns(3).Width = 100
            ' Column 3 holds DEL, CLR and ENTER, so it is shaded apart from the digits.
            .Columns(3).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub
    ''' <summary>
    ''' Clicking the form, TabPage1, DataGridView1 or Panel4 hides Panel11; only ZaiInCB11_Click
    ''' shows it.
    ''' </summary>
    Private Sub Utiwake_F_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Panel11.Visible = False
    End Sub

    Private Sub TabPage1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage1.Click
        Panel11.Visible = False
    End Sub


    Private Sub Panel12_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Panel11.Visible = False
    End Sub

    Private Sub Panel12_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub DataGridView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        Panel11.Visible = False
    End Sub

    Private Sub Panel4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel4.Click
        Panel11.Visible = False
    End Sub

    ''' <summary>
    ''' Panel11 opens only when CheckBox2 is both checked and enabled.
    ''' </summary>
    Private Sub ZaiInCB11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ZaiInCB11.Click
        If (CheckBox2.Checked = True And CheckBox2.Enabled = True) Then
            Panel11.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving the combo box moves focus to the grid whenever CheckBox2 is checked, whether or not
    ''' it is enabled.
    ''' </summary>
    Private Sub ZaiInCB11_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZaiInCB11.LostFocus
        If CheckBox2.Checked = True Then
            DataGridView3.Focus()
        End If
    End Sub

    Private Sub ZaiInCB11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZaiInCB11.SelectedIndexChanged
        Zaiset()
    End Sub

    ''' <summary>
    ''' Re-filters the material view for the category from SetBcode and rebinds it. LIKE without
    ''' wildcards matches only codes equal to Bcode.
    ''' </summary>
    Private Sub Zaiset()
        SetBcode()
        Zaidv.RowFilter = "分類コード LIKE '" & Bcode & "'"
        DataGridView3.DataSource = Zaidv
        ZaiMasDgvSet = 1
        ' A category change discards any partly typed keypad entry along with the text box showing
        ' it.
        Calcstr = Nothing
        ZaiInTxt14.Text = Nothing
        Call Zaidgini()
    End Sub

End Class
