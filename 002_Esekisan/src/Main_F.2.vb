' Copies the data of an older calculation database into a newly created one, table by table,
' reshaping columns and codes along the way, while a status-strip progress bar and the MsgL label
' show the percent done. FileChg first has Dbcreate prepare the target file. It then opens OLE DB
' connections to OldFilePath and NewFilePath. For each table it fills an old and a new DataTable
' in one shared DataSet, builds new rows from the old ones, and has an OleDbCommandBuilder
' generate the inserts on Update. The sections run in a fixed order: 計算基準 must come before 分類マスタ
' because vSUU carries a value between them, and the Ver row is written last. Any exception ends
' the run through sekisan.ErrMsg with a False result.
Partial Public Class Main_F
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 計算データのファイル変換を行う
    ''' </summary>
    Function FileChg() As Boolean
        ' Starts as False, so every path that leaves before the final assignment, including Exit
        ' Function and the Catch, reports failure.
        Dim vReturn As Boolean
        ' Holds the 雑材消耗基準 of the last 計算基準 row processed. It is written into the B010 row of
        ' 分類マスタ much later. It stays 0 when no row was read or the value was null.
        Dim vSUU As Single
        Dim vPgb As ToolStripProgressBar
        ' myCounter is the percent shown to the user. nCounter is the share of percent the current
        ' section may add, spread evenly over that section's rows.
        Dim myCounter As Single, nCounter As Single
        vPgb = ToolStripProgressBar1
        Try
            myCounter = 0
            vPgb.Visible = True
            vPgb.Value = myCounter
            MsgL.Text = CStr(myCounter) & " %完了"
            '他バージョンから変換する場合
            '-----------------------------
            'ファイルがない場合は作成する
            '-----------------------------
            nCounter = 10
            ' When Dbcreate reports failure, the progress UI is hidden and NewFilePath falls back
            ' to DefFilePath before leaving with False, so nothing is migrated.
            If File.Dbcreate() = False Then
                vPgb.Visible = False
                MsgL.Visible = False
                vReturn = False
                NewFilePath = DefFilePath
                Exit Function
            End If
            'ファイルが存在する場合のデータ移行
            '-----------------------------------
            ' 経費マスタ
            '-----------------------------------
            MsgL.Text = "経費マスタの変換"
            ' The file-creation step counts as the first 10 percent, so the bar reads 10 when the
            ' expense master starts.
            myCounter = myCounter + nCounter
            vPgb.Value = myCounter
            MsgL.Text = CStr(myCounter) & " %完了"
            nCounter = 10
            Dim dataAdapter1 As New OleDb.OleDbDataAdapter()
            Dim dataAdapter2 As New OleDb.OleDbDataAdapter()
            Dim dataAdapter3 As New OleDb.OleDbDataAdapter()
            Dim cmdbuilder As New OleDb.OleDbCommandBuilder()
            ' This single DataSet is reused by every section, and the table names OldTmp and
            ' NewTmp are refilled each time. That is why each section ends with Clear and Reset: a
            ' leftover table with the same name would merge its schema and rows into the next
            ' Fill.
            Dim dtst As New DataSet()
            Dim TmpTable1 As New DataTable
            Dim TmpTable2 As New DataTable
            Dim TmpTable3 As New DataTable
            Dim sqlOldConnection As New OleDb.OleDbConnection
            Dim sqlNewConnection As New OleDb.OleDbConnection
            ' Both connections point to files chosen elsewhere through OldFilePath and
            ' NewFilePath. Fill opens and closes a closed connection by itself, so no explicit
            ' Open is needed here.
            sqlOldConnection = New OleDb.OleDbConnection _
            ("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OldFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
            sqlNewConnection = New OleDb.OleDbConnection _
            ("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & NewFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
            dataAdapter1 = New OleDb.OleDbDataAdapter("SELECT  経費マスタ.* FROM  経費マスタ", sqlOldConnection)
            dataAdapter2 = New OleDb.OleDbDataAdapter("SELECT  経費マスタ.* FROM  経費マスタ", sqlNewConnection)
            dataAdapter1.Fill(dtst, "OldTmp")
            ' Filling NewTmp from the target gives the table its schema, so NewRow yields the
            ' target's columns. Rows already in the target stay Unchanged, and Update does not
            ' write them again.
            dataAdapter2.Fill(dtst, "NewTmp")
            TmpTable1 = dtst.Tables("OldTmp")
            TmpTable2 = dtst.Tables("NewTmp")
            ' Rows with a null 経費名 are ignored entirely, and rows whose 計算基準 is 10 or more are not
            ' migrated.
            For Each sqllQuery As DataRow In TmpTable1.Rows
                If Not IsDBNull(sqllQuery("経費名")) Then
                    ' Only rows whose 計算基準 is empty or below 10 are carried over. Rows without an expense
                    ' name are skipped before this test.
                    If IsDBNull(sqllQuery("計算基準")) OrElse sqllQuery("計算基準") < 10 Then
                        Dim drwPsql As DataRow = dtst.Tables("NewTmp").NewRow()
                        If Not IsDBNull(sqllQuery("ランク")) Then
                            ' Maps the letter rank to its position in the alphabet, so "A" gives 1
                            ' and "C" gives 3 up to "Z" giving 26. Any value outside these letters
                            ' leaves 順番 unassigned in the new row.
                            Select Case sqllQuery("ランク")
                                Case "A"
                                    drwPsql("順番") = 1
                                Case "B"
                                    drwPsql("順番") = 2
                                Case "C"
                                    drwPsql("順番") = 3
                                Case "D"
                                    drwPsql("順番") = 4
                                Case "E"
                                    drwPsql("順番") = 5
                                Case "F"
                                    drwPsql("順番") = 6
                                Case "G"
                                    drwPsql("順番") = 7
                                Case "H"
                                    drwPsql("順番") = 8
                                Case "I"
                                    drwPsql("順番") = 9
                                Case "J"
                                    drwPsql("順番") = 10
                                Case "K"
                                    drwPsql("順番") = 11
                                Case "L"
                                    drwPsql("順番") = 12
                                Case "M"
                                    drwPsql("順番") = 13
                                Case "N"
                                    drwPsql("順番") = 14
                                Case "O"
                                    drwPsql("順番") = 15
                                Case "P"
                                    drwPsql("順番") = 16
                                Case "Q"
                                    drwPsql("順番") = 17
                                Case "R"
                                    drwPsql("順番") = 18
                                Case "S"
                                    drwPsql("順番") = 19
                                Case "T"
                                    drwPsql("順番") = 20
                                Case "U"
                                    drwPsql("順番") = 21
                                Case "V"
                                    drwPsql("順番") = 22
                                Case "W"
                                    drwPsql("順番") = 23
                                Case "X"
                                    drwPsql("順番") = 24
                                Case "Y"
                                    drwPsql("順番") = 25
                                Case "Z"
                                    drwPsql("順番") = 26
                            End Select
                        End If
                        drwPsql("経費名") = sqllQuery("経費名")
                        If Not IsDBNull(sqllQuery("計算基準")) Then
                            ' Turns the old numeric basis into a letter: 1 becomes A, 2 becomes B,
                            ' and both 3 and 9 become C. Other values below 10, such as 0 or 5,
                            ' leave the new column unassigned.
                            Select Case sqllQuery("計算基準")
                                Case 1
                                    drwPsql("計算基準") = "A"
                                Case 2
                                    drwPsql("計算基準") = "B"
                                Case 3
                                    drwPsql("計算基準") = "C"
                                Case 9
                                    drwPsql("計算基準") = "C"
                            End Select
                        End If
                        ' Null rates are stored as 0 so the new table always holds a number for
                        ' each of the three rates.
                        If IsDBNull(sqllQuery("掛率1")) Then
                            drwPsql("掛率1") = 0
                        Else
                            drwPsql("掛率1") = sqllQuery("掛率1")
                        End If
                        If IsDBNull(sqllQuery("掛率2")) Then
                            drwPsql("掛率2") = 0
                        Else
                            drwPsql("掛率2") = sqllQuery("掛率2")
                        End If
                        If IsDBNull(sqllQuery("掛率3")) Then
                            drwPsql("掛率3") = 0
                        Else
                            drwPsql("掛率3") = sqllQuery("掛率3")
                        End If
                        drwPsql("使用") = sqllQuery("使用")
                        ' Moves the category code one letter up by its first character, so "C12"
                        ' becomes "D12" and "E05" becomes "F05". The branches test only the first
                        ' letter, so a code shifted from C is not shifted again by the D branch.
                        ' Replace changes every occurrence of that letter in the code. A null or
                        ' empty code turns into an empty string, on which Substring(0, 1) throws
                        ' and the whole conversion ends in the Catch.
                        If sqllQuery("分類コード").ToString.Substring(0, 1) = "C" Then
                            drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("C", "D")
                        ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "D" Then
                            drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("D", "E")
                        ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "E" Then
                            drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("E", "F")
                        Else
                            drwPsql("分類コード") = sqllQuery("分類コード")
                        End If
                        drwPsql.EndEdit()
                        dtst.Tables("NewTmp").Rows.Add(drwPsql)
                        vPgb.Value = myCounter + nCounter / TmpTable1.Rows.Count
                    End If
                End If
            Next sqllQuery
            ' Attaching the builder to the target adapter lets it derive an INSERT from that
            ' adapter's SELECT. Update then sends one insert for each row added to NewTmp.
            cmdbuilder.DataAdapter = dataAdapter2
            dataAdapter2.Update(dtst, "NewTmp")
            dtst.Clear()
            ' Reset drops the tables themselves, not just their rows, so the next section can
            ' refill OldTmp and NewTmp with a different table's columns.
            dtst.Reset()
            '-----------------------------------
            ' 計算基準
            '-----------------------------------
            MsgL.Text = "計算基準の変換"
            ' Moves the bar to 20 before the calculation-basis section.
            myCounter = myCounter + nCounter
            vPgb.Value = myCounter
            MsgL.Text = CStr(myCounter) & " %完了"
            nCounter = 10
            dataAdapter1 = New OleDb.OleDbDataAdapter("SELECT  計算基準.* FROM 計算基準 ", sqlOldConnection)
            dataAdapter2 = New OleDb.OleDbDataAdapter("SELECT  計算基準.* FROM  計算基準", sqlNewConnection)
            ' The old estimate master is read here only to supply estimate codes, because the new
            ' calculation-basis table keeps one row per estimate.
            dataAdapter3 = New OleDb.OleDbDataAdapter("SELECT  見積マスタ.* FROM  見積マスタ", sqlOldConnection)
            dataAdapter1.Fill(dtst, "OldTmp")
            dataAdapter2.Fill(dtst, "NewTmp")
            dataAdapter3.Fill(dtst, "KariTmp")
            TmpTable1 = dtst.Tables("OldTmp")
            TmpTable2 = dtst.Tables("NewTmp")
            TmpTable3 = dtst.Tables("KariTmp")
            ' Builds one new row for every pair of old basis row and old estimate. With one basis
            ' row and three estimates, three rows are inserted, identical except for 見積コード.
            For Each sqllQuery As DataRow In TmpTable1.Rows
                For Each KariQuery As DataRow In TmpTable3.Rows
                    Dim drwPsql As DataRow = dtst.Tables("NewTmp").NewRow()
                    If IsDBNull(sqllQuery("原価労務単価")) Then
                        drwPsql("原価労務単価") = 0
                    Else
                        drwPsql("原価労務単価") = sqllQuery("原価労務単価")
                    End If
                    If IsDBNull(sqllQuery("提出労務単価")) Then
                        drwPsql("提出労務単価") = 0
                    Else
                        drwPsql("提出労務単価") = sqllQuery("提出労務単価")
                    End If
                    If IsDBNull(sqllQuery("数量掛率")) Then
                        drwPsql("数量掛率") = 0
                    Else
                        drwPsql("数量掛率") = sqllQuery("数量掛率")
                    End If
                    If IsDBNull(sqllQuery("単価掛率")) Then
                        drwPsql("単価掛率") = 0
                    Else
                        drwPsql("単価掛率") = sqllQuery("単価掛率")
                    End If
                    If IsDBNull(sqllQuery("雑材消耗基準")) Then
                        drwPsql("雑材消耗基準") = 0
                        vSUU = 0
                    Else
                        drwPsql("雑材消耗基準") = sqllQuery("雑材消耗基準")
                        ' Also remembered in vSUU for the 分類マスタ section. When there are several
                        ' rows, the last one processed wins.
                        vSUU = sqllQuery("雑材消耗基準")
                    End If
                    If IsDBNull(sqllQuery("交通運搬費掛率")) Then
                        drwPsql("交通運搬費掛率") = 0
                    Else
                        drwPsql("交通運搬費掛率") = sqllQuery("交通運搬費掛率")
                    End If
                    drwPsql("諸経費") = sqllQuery("諸経費")
                    If IsDBNull(sqllQuery("諸経費掛率")) Then
                        drwPsql("諸経費掛率") = 0
                    Else
                        drwPsql("諸経費掛率") = sqllQuery("諸経費掛率")
                    End If
                    drwPsql("消費税") = sqllQuery("消費税")
                    If IsDBNull(sqllQuery("消費税掛率")) Then
                        drwPsql("消費税掛率") = 0
                    Else
                        drwPsql("消費税掛率") = sqllQuery("消費税掛率")
                    End If
                    drwPsql("掛率名1") = sqllQuery("掛率名1")
                    drwPsql("掛率名2") = sqllQuery("掛率名2")
                    drwPsql("掛率名3") = sqllQuery("掛率名3")
                    drwPsql("掛率1Chk") = sqllQuery("掛率1Chk")
                    drwPsql("掛率2Chk") = sqllQuery("掛率2Chk")
                    drwPsql("掛率3Chk") = sqllQuery("掛率3Chk")
                    drwPsql("見積コード") = KariQuery("見積コード")
                    drwPsql.EndEdit()
                    dtst.Tables("NewTmp").Rows.Add(drwPsql)
                    ' Each pair adds 10 divided by the number of estimates. With one basis row,
                    ' the section therefore adds exactly 10, taking the bar from 20 to 30.
                    myCounter = myCounter + (nCounter / TmpTable3.Rows.Count)
                    vPgb.Value = myCounter
                Next KariQuery
            Next sqllQuery
            cmdbuilder.DataAdapter = dataAdapter2
            dataAdapter2.Update(dtst, "NewTmp")
            dtst.Clear()
            dtst.Reset()
            '-----------------------------------
            ' 見積マスタ
            '-----------------------------------
            MsgL.Text = "見積マスタの変換"
            ' Each later section starts from the value the previous loop reached instead of adding
            ' a fixed step.
            myCounter = myCounter
            vPgb.Value = myCounter
            MsgL.Text = CStr(myCounter) & " %完了"
            nCounter = 10
            dataAdapter1 = New OleDb.OleDbDataAdapter("SELECT  見積マスタ.* FROM 見積マスタ ", sqlOldConnection)
            dataAdapter2 = New OleDb.OleDbDataAdapter("SELECT  見積マスタ.* FROM  見積マスタ", sqlNewConnection)
            dataAdapter1.Fill(dtst, "OldTmp")
            dataAdapter2.Fill(dtst, "NewTmp")
            TmpTable1 = dtst.Tables("OldTmp")
            TmpTable2 = dtst.Tables("NewTmp")
            For Each sqllQuery As DataRow In TmpTable1.Rows
                Dim drwPsql As DataRow = dtst.Tables("NewTmp").NewRow()
                drwPsql("見積コード") = sqllQuery("見積コード")
                drwPsql("見積件名") = sqllQuery("見積件名")
                drwPsql("提出先") = sqllQuery("提出先")
                drwPsql("担当者") = sqllQuery("担当者")
                drwPsql("月日") = sqllQuery("月日")
                ' The old summary-calculation flag becomes the new first completion flag.
                drwPsql("完了Chk1") = sqllQuery("総括表計算完了")
                drwPsql("備考1") = sqllQuery("備考1")
                drwPsql("備考2") = sqllQuery("備考2")
                drwPsql("Memo1") = sqllQuery("memo1")
                ' Every migrated estimate gets ZeiFlg set to True, whatever the old data held.
                drwPsql("ZeiFlg") = True
                drwPsql.EndEdit()
                dtst.Tables("NewTmp").Rows.Add(drwPsql)
                myCounter = myCounter + (nCounter / TmpTable1.Rows.Count)
                vPgb.Value = myCounter
            Next sqllQuery
            cmdbuilder.DataAdapter = dataAdapter2
            dataAdapter2.Update(dtst, "NewTmp")
            dtst.Clear()
            dtst.Reset()
            '-----------------------------------
            ' 工事項目マスタ
            '-----------------------------------
            MsgL.Text = "工事項目マスタの変換"
            myCounter = myCounter
            vPgb.Value = myCounter
            MsgL.Text = CStr(myCounter) & " %完了"
            nCounter = 10
            dataAdapter1 = New OleDb.OleDbDataAdapter("SELECT  工事項目マスタ.* FROM 工事項目マスタ ", sqlOldConnection)
            dataAdapter2 = New OleDb.OleDbDataAdapter("SELECT  工事項目マスタ.* FROM  工事項目マスタ", sqlNewConnection)
            dataAdapter1.Fill(dtst, "OldTmp")
            dataAdapter2.Fill(dtst, "NewTmp")
            TmpTable1 = dtst.Tables("OldTmp")
            TmpTable2 = dtst.Tables("NewTmp")
            For Each sqllQuery As DataRow In TmpTable1.Rows
                Dim drwPsql As DataRow = dtst.Tables("NewTmp").NewRow()
                drwPsql("工事項目コード") = sqllQuery("工事項目コード")
                drwPsql("見積コード") = sqllQuery("見積コード")
                ' Visual Basic strings do not treat backslash as an escape, so this stores two
                ' backslash characters as the node value for every item.
                drwPsql("Node") = "\\"
                drwPsql("工事項目") = sqllQuery("工事項目")
                drwPsql("工事項目順番") = sqllQuery("工事項目順番")
                ' Only the exact text 完了 counts as complete. Any other text becomes False.
                If sqllQuery("完了チェック") = "完了" Then
                    drwPsql("完了Chk") = True
                Else
                    drwPsql("完了Chk") = False
                End If
                drwPsql("数量") = sqllQuery("数量")
                drwPsql("単位") = sqllQuery("単位")
                drwPsql("備考") = sqllQuery("備考")
                drwPsql("Adddate") = sqllQuery("adddate")
                drwPsql("更新原価単価") = sqllQuery("更新原価単価")
                drwPsql("更新提出単価") = sqllQuery("更新提出単価")
                drwPsql.EndEdit()
                dtst.Tables("NewTmp").Rows.Add(drwPsql)
                myCounter = myCounter + (nCounter / TmpTable1.Rows.Count)
                vPgb.Value = myCounter
            Next sqllQuery
            cmdbuilder.DataAdapter = dataAdapter2
            dataAdapter2.Update(dtst, "NewTmp")
            dtst.Clear()
            dtst.Reset()
            '-----------------------------------
            ' 材料集計表
            '-----------------------------------
            MsgL.Text = "材料集計表の変換"
            myCounter = myCounter
            vPgb.Value = myCounter
            MsgL.Text = CStr(myCounter) & " %完了"
            ' The material table is the largest share: its rows together add 40 percent, for
            ' example from 50 to 90 when the earlier sections each added 10.
            nCounter = 40
            dataAdapter1 = New OleDb.OleDbDataAdapter("SELECT  材料集計表.* FROM 材料集計表 ", sqlOldConnection)
            dataAdapter2 = New OleDb.OleDbDataAdapter("SELECT  材料集計表.* FROM  材料集計表", sqlNewConnection)
            ' Reads the construction items just written to the new file by the previous section
            ' into the Koumoku table.
            Dim dataAdapter4 As New OleDb.OleDbDataAdapter("SELECT  工事項目マスタ.* FROM  工事項目マスタ", sqlNewConnection)
            dataAdapter1.Fill(dtst, "OldTmp")
            dataAdapter2.Fill(dtst, "NewTmp")
            dataAdapter4.Fill(dtst, "Koumoku")
            TmpTable1 = dtst.Tables("OldTmp")
            TmpTable2 = dtst.Tables("NewTmp")
            Dim TmpTable4 As DataTable = dtst.Tables("Koumoku")
            For Each sqllQuery As DataRow In TmpTable1.Rows
                ' Rows without an estimate code are not migrated, but the progress step below
                ' still runs for them, so the section adds its full 40.
                If Not IsDBNull(sqllQuery("見積コード")) Then
                    Dim drwPsql As DataRow = dtst.Tables("NewTmp").NewRow()
                    drwPsql("見積コード") = sqllQuery("見積コード")
                    drwPsql("材料名") = sqllQuery("材料名")
                    drwPsql("材料番号") = sqllQuery("材料番号")
                    If sqllQuery("分類コード").ToString.Substring(0, 1) = "C" Then
                        drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("C", "D")
                    ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "D" Then
                        drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("D", "E")
                    ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "E" Then
                        drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("E", "F")
                    Else
                        drwPsql("分類コード") = sqllQuery("分類コード")
                    End If
                    drwPsql("規格") = sqllQuery("規格")
                    drwPsql("原価数量") = sqllQuery("原価数量")
                    drwPsql("単位") = sqllQuery("単位")
                    drwPsql("原価単価") = sqllQuery("原価単価")
                    ' The old 歩掛 column lands in the new 工量 column.
                    drwPsql("工量") = sqllQuery("歩掛")
                    drwPsql("提出数量") = sqllQuery("提出数量")
                    drwPsql("提出単価") = sqllQuery("提出単価")
                    drwPsql("備考") = sqllQuery("備考")
                    drwPsql("Chk") = sqllQuery("chk")
                    drwPsql("工事項目コード") = sqllQuery("工事項目コード")
                    dataAdapter4.Dispose()
                    TmpTable4.Dispose()
                    drwPsql.EndEdit()
                    dtst.Tables("NewTmp").Rows.Add(drwPsql)
                End If
                myCounter = myCounter + (nCounter / TmpTable1.Rows.Count)
                vPgb.Value = myCounter
            Next sqllQuery
            cmdbuilder.DataAdapter = dataAdapter2
            dataAdapter2.Update(dtst, "NewTmp")
            dtst.Clear()
            dtst.Reset()
            '-----------------------------------
            ' その他の項目
            '-----------------------------------
            MsgL.Text = "その他の変換"
            ' The remaining tables add nothing to the bar. It jumps to 100 only after the version
            ' row is written.
            myCounter = myCounter
            vPgb.Value = myCounter
            MsgL.Text = CStr(myCounter) & " %完了"
            nCounter = 10
            dataAdapter1 = New OleDb.OleDbDataAdapter("SELECT  自社既定値.* FROM 自社既定値 ", sqlOldConnection)
            dataAdapter2 = New OleDb.OleDbDataAdapter("SELECT  自社既定値.* FROM  自社既定値", sqlNewConnection)
            dataAdapter1.Fill(dtst, "OldTmp")
            dataAdapter2.Fill(dtst, "NewTmp")
            TmpTable1 = dtst.Tables("OldTmp")
            TmpTable2 = dtst.Tables("NewTmp")
            For Each sqllQuery As DataRow In TmpTable1.Rows
                Dim drwPsql As DataRow = dtst.Tables("NewTmp").NewRow()
                drwPsql("会社名") = sqllQuery("会社名")
                ' The single old address column fills the new 住所1 column.
                drwPsql("住所1") = sqllQuery("住所")
                drwPsql("TEL") = sqllQuery("TEL")
                drwPsql("FAX") = sqllQuery("FAX")
                drwPsql("代表者") = sqllQuery("代表者")
                drwPsql("備考") = sqllQuery("備考")
                drwPsql("印刷用紙") = sqllQuery("印刷用紙")
                drwPsql("区分1") = sqllQuery("区分1")
                drwPsql("区分2") = sqllQuery("区分2")
                drwPsql.EndEdit()
                dtst.Tables("NewTmp").Rows.Add(drwPsql)
            Next sqllQuery
            cmdbuilder.DataAdapter = dataAdapter2
            dataAdapter2.Update(dtst, "NewTmp")
            dtst.Clear()
            dtst.Reset()
            ' Units and remarks are plain one-column lists copied row by row without change.
            dataAdapter1 = New OleDb.OleDbDataAdapter("SELECT  単位.* FROM 単位 ", sqlOldConnection)
            dataAdapter2 = New OleDb.OleDbDataAdapter("SELECT  単位.* FROM  単位", sqlNewConnection)
            dataAdapter1.Fill(dtst, "OldTmp")
            dataAdapter2.Fill(dtst, "NewTmp")
            TmpTable1 = dtst.Tables("OldTmp")
            TmpTable2 = dtst.Tables("NewTmp")
            For Each sqllQuery As DataRow In TmpTable1.Rows
                Dim drwPsql As DataRow = dtst.Tables("NewTmp").NewRow()
                drwPsql("単位") = sqllQuery("単位")
                drwPsql.EndEdit()
                dtst.Tables("NewTmp").Rows.Add(drwPsql)
            Next sqllQuery
            cmdbuilder.DataAdapter = dataAdapter2
            dataAdapter2.Update(dtst, "NewTmp")
            dtst.Clear()
            dtst.Reset()
            dataAdapter1 = New OleDb.OleDbDataAdapter("SELECT  備考.* FROM 備考 ", sqlOldConnection)
            dataAdapter2 = New OleDb.OleDbDataAdapter("SELECT  備考.* FROM  備考", sqlNewConnection)
            dataAdapter1.Fill(dtst, "OldTmp")
            dataAdapter2.Fill(dtst, "NewTmp")
            TmpTable1 = dtst.Tables("OldTmp")
            TmpTable2 = dtst.Tables("NewTmp")
            For Each sqllQuery As DataRow In TmpTable1.Rows
                Dim drwPsql As DataRow = dtst.Tables("NewTmp").NewRow()
                drwPsql("備考") = sqllQuery("備考")
                drwPsql.EndEdit()
                dtst.Tables("NewTmp").Rows.Add(drwPsql)
            Next sqllQuery
            cmdbuilder.DataAdapter = dataAdapter2
            dataAdapter2.Update(dtst, "NewTmp")
            dtst.Clear()
            dtst.Reset()
            dataAdapter1 = New OleDb.OleDbDataAdapter("SELECT  分類マスタ.* FROM 分類マスタ ", sqlOldConnection)
            dataAdapter2 = New OleDb.OleDbDataAdapter("SELECT  分類マスタ.* FROM 分類マスタ ", sqlNewConnection)
            dataAdapter1.Fill(dtst, "OldTmp")
            dataAdapter2.Fill(dtst, "NewTmp")
            TmpTable1 = dtst.Tables("OldTmp")
            TmpTable2 = dtst.Tables("NewTmp")
            For Each sqllQuery As DataRow In TmpTable1.Rows
                Dim drwPsql As DataRow = dtst.Tables("NewTmp").NewRow()
                ' The category master shifts a wider range than the other tables: first letters C
                ' through Q move up one letter, for example "F03" to "G03" and "Q01" to "R01".
                ' Codes starting with A, B or R and beyond are kept as they are.
                If sqllQuery("分類コード").ToString.Substring(0, 1) = "C" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("C", "D")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "D" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("D", "E")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "E" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("E", "F")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "F" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("F", "G")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "G" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("G", "H")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "H" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("H", "I")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "I" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("I", "J")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "J" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("J", "K")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "K" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("K", "L")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "L" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("L", "M")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "M" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("M", "N")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "N" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("N", "O")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "O" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("O", "P")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "P" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("P", "Q")
                ElseIf sqllQuery("分類コード").ToString.Substring(0, 1) = "Q" Then
                    drwPsql("分類コード") = sqllQuery("分類コード").ToString.Replace("Q", "R")
                Else
                    drwPsql("分類コード") = sqllQuery("分類コード")
                End If
                drwPsql("分類名") = sqllQuery("分類名")
                ' The comparison uses the old code; codes starting with B are not shifted, so the
                ' old and new code are the same here. This row gets its auto-calc flag forced on,
                ' and its quantity takes the 雑材消耗基準 saved from the basis section, while all other
                ' rows copy their own accessory flag and rate.
                If sqllQuery("分類コード") = "B010" Then
                    drwPsql("AutoCalcChk1") = True
                    drwPsql("AutoCalcSuu1") = vSUU
                Else
                    drwPsql("AutoCalcChk1") = sqllQuery("同上付属品")
                    drwPsql("AutoCalcSuu1") = sqllQuery("付属品掛率")
                End If
                drwPsql("AutoCalcChk2") = sqllQuery("同上支持材")
                drwPsql("AutoCalcSuu2") = sqllQuery("支持材掛率")
                drwPsql("区分1") = sqllQuery("区分1")
                drwPsql("区分2") = sqllQuery("区分2")
                drwPsql("数量掛率") = sqllQuery("数量掛率")
                drwPsql("単価掛率") = sqllQuery("単価掛率")
                drwPsql("数量chk") = sqllQuery("数量chk")
                drwPsql("単価chk") = sqllQuery("単価chk")
                drwPsql.EndEdit()
                dtst.Tables("NewTmp").Rows.Add(drwPsql)
            Next sqllQuery
            cmdbuilder.DataAdapter = dataAdapter2
            dataAdapter2.Update(dtst, "NewTmp")
            dtst.Clear()
            dtst.Reset()
            'バージョンレコードを追加する
            dataAdapter2 = New OleDb.OleDbDataAdapter("SELECT  Ver.* FROM  Ver ", sqlNewConnection)
            dataAdapter2.Fill(dtst, "NewTmp")
            Dim drwVer As DataRow = dtst.Tables("NewTmp").NewRow()
            drwVer("Ver") = "2.2"
            drwVer("Name") = "Esekisan"
            drwVer.EndEdit()
            dtst.Tables("NewTmp").Rows.Add(drwVer)
            cmdbuilder.DataAdapter = dataAdapter2
            dataAdapter2.Update(dtst, "NewTmp")
            dtst.Clear()
            ' Set directly to 100 rather than accumulated, because the sections' shares do not
            ' have to sum to it.
            myCounter = 100
            vPgb.Value = myCounter
            MsgL.Text = CStr(myCounter) & " %完了"
            MsgBox("変換は完了しました")
            vPgb.Visible = False
            MsgL.Visible = False
            vReturn = True
            ' Connections, adapters, tables and the DataSet are released only on this successful
            ' path.
            sqlOldConnection.Dispose()
            sqlNewConnection.Dispose()
            cmdbuilder.Dispose()
            dtst.Dispose()
            dataAdapter1.Dispose()
            dataAdapter2.Dispose()
            TmpTable1.Dispose()
            TmpTable2.Dispose()
            dataAdapter3.Dispose()
            TmpTable3.Dispose()
        Catch ex As Exception
            ' Message, stack trace and failing method are passed to the shared error handler, and
            ' the function then reports False.
            Call sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            vReturn = False
        End Try
        ' True only when every section, the version row and the completion message finished
        ' without an exception.
        Return vReturn
    End Function
End Class
