Imports System.IO
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class Main_F
    Inherits System.Windows.Forms.Form


#Region " 宣言 "

#End Region
#Region "見積をファイルに出力"

    Private Sub 見積ファイルへエクスポートToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 見積ファイルへエクスポートToolStripMenuItem.Click
        Try
            ' While LimitFlg is True, the TimeOver_F dialog is shown instead and nothing is
            ' written or asked for.
            If LimitFlg = True Then
                TimeOver_F.StartPosition = FormStartPosition.CenterParent
                TimeOver_F.ShowDialog()
                Exit Sub
            End If

            Dim dstPath As String
            dstPath = ReadINI("Main", "SekisanExpPath", "")
            ' A String compared with Nothing is also equal to "", so an empty INI value falls back
            ' to the user's Documents folder. Because Or does not short-circuit, PathExist is
            ' still called with the empty value.
            If dstPath = Nothing Or PathExist(dstPath) = False Then dstPath = (Environment.GetFolderPath(System.Environment.SpecialFolder.Personal))

            With SaveFileDialog1
                .Title = "見積ファイルのエクスポート"
                ' The default name is built as today's date in yyyyMMdd, then "_【", the code, "】"
                ' and the estimate name. For example, code A001 and name Office give
                ' "<yyyyMMdd>_【A001】Office".
                .FileName = Today.ToString("yyyyMMdd") & "_【" & SekisanCode & "】" & SekisanName
                ' The overwrite prompt is the only confirmation the user gets, because an existing
                ' file at the chosen path is deleted without asking again.
                .OverwritePrompt = True
                .Filter = "見積ファイル(*.sdfc)|*.sdfc"
                .InitialDirectory = dstPath
            End With

            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' OrElse evaluates ExpFile(NewFilePath) only after FileNew returns True. ExpFile
                ' therefore writes to whatever path NewFilePath holds at that moment.
                NewFilePath = SaveFileDialog1.FileName

                ' The old file is removed so that FileNew creates the database from nothing,
                ' rather than the copied rows being merged into an older file.
                If FileExist(NewFilePath) = True Then System.IO.File.Delete(NewFilePath)

                ' A failed FileNew or export has reported its error. When Dbcreate fails it points
                ' NewFilePath back at the open file, so only the chosen file is removed; neither the
                ' saved message nor the folder follows.
                If FileNew() = False OrElse ExpFile(NewFilePath) = False Then
                    If FileExist(SaveFileDialog1.FileName) = True Then System.IO.File.Delete(SaveFileDialog1.FileName)
                    Exit Sub
                End If

                ' This is reached only when both FileNew and ExpFile returned True.
                MsgBox("見積コード : " & SekisanCode & vbCrLf & "見積件名 ： " & SekisanName & vbCrLf & "保存しました")
                ' The saved folder is the same key that is read at the top of this handler, so the
                ' next export dialog opens where this one saved.
                WriteINI("Main", "SekisanExpPath", MyPathfromPath(SaveFileDialog1.FileName))
            End If

        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Copies the rows of the current SekisanCode from the in-memory tables into the tables of the
    ''' file at ExpFileName, which must already exist. An error is shown through ErrMsg and False
    ''' is returned, so the caller reports no save.
    ''' </summary>
    Private Function ExpFile(ByVal ExpFileName As String) As Boolean
        Try
            Dim ExportMasterDs As DataSet
            Dim KenMasterDa As OleDb.OleDbDataAdapter
            Dim ZaiitemMasterDa As OleDb.OleDbDataAdapter

            Dim KoumokuMasterDa As OleDb.OleDbDataAdapter
            Dim KeiKijyunMasterDa As OleDb.OleDbDataAdapter
            Dim SelectKen As String
            Dim SelectZai As String
            Dim SelectKoumoku As String
            Dim SelectKeikijyun As String

            Dim newRow As DataRow
            Dim FirstRec As Boolean
            Dim cb As OleDb.OleDbCommandBuilder
            Dim con As OleDb.OleDbConnection


            ExportMasterDs = New DataSet
            KenMasterDa = New OleDb.OleDbDataAdapter
            ZaiitemMasterDa = New OleDb.OleDbDataAdapter
            KoumokuMasterDa = New OleDb.OleDbDataAdapter
            KeiKijyunMasterDa = New OleDb.OleDbDataAdapter
            FirstRec = False
            con = New OleDb.OleDbConnection
            cb = New OleDb.OleDbCommandBuilder

            '新規ファイル作成時に指定されたパスワードで作成されるのでパスワードの変更は不要

            con = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ExpFileName & ";Jet OLEDB:Database Password=<DB_PASSWORD>;")


            ' The command builder derives each INSERT from these SELECT lists, so only the listed
            ' columns can be written. Columns the copy loops never assign, such as ID, Adddate or
            ' the 更新 price columns, stay DBNull in the new rows.
            SelectKen = "SELECT 見積コード, 見積件名,月日, 完了Chk1, 提出先, 担当者, Memo1,ZeiFlg,備考1,備考2,備考3,印刷月日" & _
                            "  FROM  見積マスタ ORDER BY 見積コード"
            SelectKoumoku = " SELECT  ID, 工事項目コード, Node, 見積コード, 工事項目, 工事項目順番, 完了Chk, 数量, 単位, 備考, Adddate, 更新原価単価, 更新提出単価" & _
                            "  FROM(工事項目マスタ)"
            SelectZai = "SELECT   材料集計表.*" & _
                         "  FROM 材料集計表 "
            SelectKeikijyun = "SELECT   計算基準.*" & _
                        "  FROM 計算基準 "

            ' The connection is never opened explicitly. Fill and Update open a closed connection
            ' themselves and close it again afterwards.
            KenMasterDa = New OleDb.OleDbDataAdapter(SelectKen, con)
            ZaiitemMasterDa = New OleDb.OleDbDataAdapter(SelectZai, con)
            KoumokuMasterDa = New OleDb.OleDbDataAdapter(SelectKoumoku, con)
            KeiKijyunMasterDa = New OleDb.OleDbDataAdapter(SelectKeikijyun, con)
            ExportMasterDs.Clear()

            ' Fill creates each DataTable under the given name and loads the rows already in the
            ' new file. Those rows are Unchanged, so Update later sends only the rows added below.
            KenMasterDa.Fill(ExportMasterDs, "ExpkenTbl")
            ZaiitemMasterDa.Fill(ExportMasterDs, "ExpZaitbl")
            KoumokuMasterDa.Fill(ExportMasterDs, "ExpKoumokuTbl")
            KeiKijyunMasterDa.Fill(ExportMasterDs, "ExpKeisankijyunTbl")

            ExpKentbl = ExportMasterDs.Tables("ExpkenTbl")
            ' "ExpZaiTbl" differs in case from the "ExpZaitbl" used by Fill, but DataSet table
            ' lookup ignores case when only one table matches. The same holds for "ExpKenTbl" in
            ' the Update call.
            ExpZaitbl = ExportMasterDs.Tables("ExpZaiTbl")
            ExpKoumokutbl = ExportMasterDs.Tables("ExpKoumokuTbl")
            ExpKeisankijyunTbl = ExportMasterDs.Tables("ExpKeisankijyunTbl")


            '材料名


            If ZaiTbl.Rows.Count = 0 Then GoTo KEN
            ' An empty source table skips both its loop and its Update. The labels are named after
            ' the section that follows them: KEN starts the 工事項目 copy and KOUMOKU starts the 見積件名
            ' copy.
            For Each RowCol In ZaiTbl.Rows
                If RowCol("見積コード") = SekisanCode Then

                    newRow = ExpZaitbl.NewRow
                    newRow("見積コード") = RowCol("見積コード")
                    newRow("工事項目コード") = RowCol("工事項目コード")
                    newRow("材料番号") = RowCol("材料番号")
                    newRow("分類コード") = RowCol("分類コード")
                    newRow("材料名") = RowCol("材料名")
                    newRow("規格") = RowCol("規格")
                    newRow("原価数量") = RowCol("原価数量")
                    newRow("単位") = RowCol("単位")
                    newRow("原価単価") = RowCol("原価単価")
                    newRow("工量") = RowCol("工量")

                    newRow("提出数量") = RowCol("提出数量")
                    newRow("提出単価") = RowCol("提出単価")
                    newRow("備考") = RowCol("備考")
                    newRow("Chk") = RowCol("Chk")
                    ExpZaitbl.Rows.Add(newRow)
                End If
            Next RowCol

            ' Assigning DataAdapter moves the builder's command generation to this adapter. That
            ' is why it is reassigned before each Update, so each table gets INSERTs built from
            ' its own SELECT.
            cb.DataAdapter = ZaiitemMasterDa
            ' Only rows in the Added state are inserted. A failing insert throws, which skips
            ' every section below and leaves ExpFile returning False.
            ZaiitemMasterDa.Update(ExportMasterDs, "ExpZaiTbl")
KEN:
            '工事項目
            If KoumokuTbl.Rows.Count = 0 Then GoTo KOUMOKU

            For Each RowCol In KoumokuTbl.Rows
                If RowCol("見積コード") = SekisanCode Then

                    ' Only eight columns are copied for each 工事項目 row. 備考 and the updated unit
                    ' prices are not carried to the exported file.
                    newRow = ExpKoumokutbl.NewRow
                    newRow("工事項目コード") = RowCol("工事項目コード")
                    newRow("Node") = RowCol("Node")
                    newRow("見積コード") = RowCol("見積コード")
                    newRow("工事項目") = RowCol("工事項目")
                    newRow("工事項目順番") = RowCol("工事項目順番")
                    newRow("完了Chk") = RowCol("完了Chk")
                    newRow("数量") = RowCol("数量")
                    newRow("単位") = RowCol("単位")
                    ExpKoumokutbl.Rows.Add(newRow)
                End If
            Next RowCol

            cb.DataAdapter = KoumokuMasterDa
            KoumokuMasterDa.Update(ExportMasterDs, "ExpKoumokuTbl")


KOUMOKU:
            '見積件名
            If KenTbl.Rows.Count = 0 Then GoTo KEIKIJYUN

            For Each RowCol In KenTbl.Rows
                If RowCol("見積コード") = SekisanCode Then

                    newRow = ExpKentbl.NewRow
                    newRow("見積コード") = RowCol("見積コード")
                    newRow("見積件名") = RowCol("見積件名")
                    newRow("提出先") = RowCol("提出先")
                    newRow("担当者") = RowCol("担当者")
                    newRow("月日") = RowCol("月日")
                    newRow("完了Chk1") = RowCol("完了Chk1")
                    newRow("備考1") = RowCol("備考1")
                    newRow("備考2") = RowCol("備考2")
                    newRow("備考3") = RowCol("備考3")

                    newRow("Memo1") = RowCol("Memo1")
                    newRow("印刷月日") = RowCol("印刷月日")

                    newRow("ZeiFlg") = RowCol("ZeiFlg")

                    ExpKentbl.Rows.Add(newRow)
                End If
            Next RowCol


            cb.DataAdapter = KenMasterDa
            KenMasterDa.Update(ExportMasterDs, "ExpKenTbl")

KEIKIJYUN:
            ' With no calculation-basis rows at all, the template row below is not exported
            ' either.
            If KeiKijyunTbl.Rows.Count = 0 Then GoTo EndExp

            FirstRec = False

            For Each RowCol In KeiKijyunTbl.Rows
                If RowCol("見積コード") = SekisanCode Then

                    newRow = ExpKeisankijyunTbl.NewRow
                    newRow("原価労務単価") = RowCol("原価労務単価")
                    newRow("提出労務単価") = RowCol("提出労務単価")
                    newRow("数量掛率") = RowCol("数量掛率")
                    newRow("単価掛率") = RowCol("単価掛率")
                    newRow("雑材消耗基準") = RowCol("雑材消耗基準")
                    newRow("交通運搬費掛率") = RowCol("交通運搬費掛率")
                    newRow("諸経費") = RowCol("諸経費")

                    newRow("諸経費掛率") = RowCol("諸経費掛率")

                    newRow("消費税") = RowCol("消費税")

                    newRow("消費税掛率") = RowCol("消費税掛率")

                    newRow("掛率名1") = RowCol("掛率名1")

                    newRow("掛率名2") = RowCol("掛率名2")

                    newRow("掛率名3") = RowCol("掛率名3")

                    newRow("掛率1Chk") = RowCol("掛率1Chk")

                    newRow("掛率2Chk") = RowCol("掛率2Chk")

                    newRow("掛率3Chk") = RowCol("掛率3Chk")

                    newRow("見積コード") = RowCol("見積コード")

                    ExpKeisankijyunTbl.Rows.Add(newRow)
                End If

                ' FirstRec becomes True after the first row is examined, whether or not that row
                ' matched. The "*********" row is therefore copied only when it is the first row
                ' of KeiKijyunTbl. For example, if the rows are A001 then "*********", no template
                ' row is written.
                If FirstRec = False Then '---見積コード　*の行のコピーが１度だけ行われる---
                    If RowCol("見積コード") = "*********" Then

                        newRow = ExpKeisankijyunTbl.NewRow
                        newRow("原価労務単価") = RowCol("原価労務単価")
                        newRow("提出労務単価") = RowCol("提出労務単価")
                        newRow("数量掛率") = RowCol("数量掛率")
                        newRow("単価掛率") = RowCol("単価掛率")
                        newRow("雑材消耗基準") = RowCol("雑材消耗基準")
                        newRow("交通運搬費掛率") = RowCol("交通運搬費掛率")
                        newRow("諸経費") = RowCol("諸経費")

                        newRow("諸経費掛率") = RowCol("諸経費掛率")

                        newRow("消費税") = RowCol("消費税")

                        newRow("消費税掛率") = RowCol("消費税掛率")

                        newRow("掛率名1") = RowCol("掛率名1")

                        newRow("掛率名2") = RowCol("掛率名2")

                        newRow("掛率名3") = RowCol("掛率名3")

                        newRow("掛率1Chk") = RowCol("掛率1Chk")

                        newRow("掛率2Chk") = RowCol("掛率2Chk")

                        newRow("掛率3Chk") = RowCol("掛率3Chk")

                        newRow("見積コード") = "*********"

                        ExpKeisankijyunTbl.Rows.Add(newRow)
                    End If
                    FirstRec = True '---見積コード　*の行のコピーが１度だけ行われる---
                End If
            Next RowCol

            cb.DataAdapter = KeiKijyunMasterDa

            KeiKijyunMasterDa.Update(ExportMasterDs, "ExpKeisankijyunTbl")

EndExp:

            ' The adapters and the DataSet are disposed only on this success path. On an
            ' exception, control goes straight to Catch.
            KenMasterDa.Dispose()
            ZaiitemMasterDa.Dispose()
            KoumokuMasterDa.Dispose()
            KeiKijyunMasterDa.Dispose()
            ExportMasterDs.Dispose()
            ' This is the only place the result is set. Any exception above leaves the Function's
            ' default of False.
            ExpFile = True

        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try
    End Function

#End Region
#Region "材料集計をForProまたは、配分表へ出力"
    Private Sub エクセルへ出力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles エクセルへ出力ToolStripMenuItem.Click
        Try

            Dim MyDataView As New DataView
            Dim RowSele As DataRow
            ' Clear empties the tables these fields currently refer to, which may be the DataSet
            ' tables from the last ExpFile run. The fields are then pointed at fresh copies.
            ExpKentbl.Clear()
            ExpKoumokutbl.Clear()
            ExpZaitbl.Clear()

            ' Copy duplicates both schema and rows, so deleting or adding columns below never
            ' touches KenTbl, KoumokuTbl or ZaiTbl.
            ExpKentbl = KenTbl.Copy
            ExpKoumokutbl = KoumokuTbl.Copy
            ExpZaitbl = ZaiTbl.Copy

            '案件表の見積コード違うものは削除して、エクセルに出力するものは対象見積コードのものだけ
            For Each RowSele In ExpKentbl.Rows

                If RowSele("見積コード") <> SekisanCode Then
                    ' For a row that was Unchanged, Delete only marks it Deleted, so the For Each
                    ' can continue. The AcceptChanges after the loop removes the marked rows and
                    ' sets the rest to Unchanged.
                    RowSele.Delete()
                    RowSele.EndEdit()
                End If

            Next
            ExpKentbl.AcceptChanges()


            '工事項目も案件表と同じように設定
            For Each RowSele In ExpKoumokutbl.Rows

                If RowSele("見積コード") <> SekisanCode Then
                    RowSele.Delete()
                    RowSele.EndEdit()
                End If

            Next
            ExpKoumokutbl.AcceptChanges()

            '材料項目も案件表と同じように設定
            For Each RowSele In ExpZaitbl.Rows

                If RowSele("見積コード") <> SekisanCode Then
                    RowSele.Delete()
                    RowSele.EndEdit()
                End If

            Next
            ExpZaitbl.AcceptChanges()

            '大項目（工事項目）を置く列を作成
            ExpZaitbl.Columns.Add("原価合計", Type.GetType("System.Int32"))
            ' These columns exist on the copy only. Every remaining row holds DBNull in them when
            ' the dialog opens.
            ExpZaitbl.Columns.Add("提出合計", Type.GetType("System.Int32"))

            ExpZaitbl.Columns.Add("工事項目順番", Type.GetType("System.Int32"))
            ExpZaitbl.Columns.Add("大項目", Type.GetType("System.String"))
            ExpZaitbl.Columns.Add("中項目", Type.GetType("System.String"))
            ExpZaitbl.Columns.Add("小項目", Type.GetType("System.String"))

            ExcelExp_F.StartPosition = FormStartPosition.CenterParent
            ' ExcelExp_F is shown modally, so this handler waits until it is closed before the
            ' Finally block runs.
            ExcelExp_F.ShowDialog()

        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        Finally
            ' Finally runs after success and after an error alike, so ExcelExp_F is disposed
            ' either way.
            Me.Show()
            ExcelExp_F.Dispose()

        End Try
    End Sub
#End Region

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Button7_Click, Button8_Click, Label1_Click and the Button7_Click_n variants have no Handles
    ''' clause, so they run only if attached with AddHandler.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub



    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub Button7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub

    Private Sub DataGridView1_Sorted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.Sorted

    End Sub

    ''' <summary>
    ''' Tim2 is shared by this handler and Timer2.Tick, so a click does the same work as one timer
    ''' tick.
    ''' </summary>
    Private Sub Button7_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Tim2()

    End Sub

    ''' <summary>
    ''' Each Timer2 tick runs Tim2 once. How often that happens depends on the timer's Interval and
    ''' Enabled settings.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Tim2()
    End Sub
    Private Sub Button7_Click_3(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button7_Click_4(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub アップデートをチェックToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles アップデートをチェックToolStripMenuItem.Click
        VerUpDateChk(True)
    End Sub

    Private Sub Button7_Click_5(ByVal sender As System.Object, ByVal e As System.EventArgs)

        MsgBox(SekisanDownLoadPath)
    End Sub

    Private Sub ゲームをするToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ゲームをするToolStripMenuItem.Click
        ' The game form is shown modally and centred on Main_F, then disposed once the user closes
        ' it.
        game.StartPosition = FormStartPosition.CenterParent
        game.ShowDialog()
        game.Dispose()
    End Sub
End Class
