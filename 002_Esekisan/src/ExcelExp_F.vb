' Exports the estimate held in sekisan to an Excel workbook built from a template the user picks,
' driving Excel through COM interop. Button1 stores the template path in the INI file. Button5
' copies that template to a working file and asks where to save. It then calls
' CleateExpSetkoumoku, CleateKoumokulistTable, UtiwakePrint and ExcelDataExp in that order, and
' copies the filled working file to the chosen path. The order matters: the first fills
' ExpSetkoumokuTbl, the grand totals and the order numbers on sekisan.ExpZaitbl; the second
' flattens that table into KoumokuListTbl; the third builds the Zaidv view; ExcelDataExp writes
' all of them to one sheet. Check-box and row-count settings are read from and saved to the INI
' section ExcelExp.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Reflection
Public Class ExcelExp_F
    ''' <summary>
    ''' Template path shown in the status bar, read from the INI file on load and set by Button1;
    ''' Button5_Click reads the INI value itself rather than this field.
    ''' </summary>
    Private ExcelTmplateFile As String
    ''' <summary>
    ''' Working copy in the application folder: Button5_Click copies the template here, ExcelDataExp
    ''' fills and saves it, and then it is copied to the user's chosen file and deleted.
    ''' </summary>
    Private TempExcelExpfile As String = My.Application.Info.DirectoryPath + "\TempExp.000"
    Private ktbl As New DataTable
    ''' <summary>
    ''' One row per leaf of the work-item tree, with its running number, item code, labelled 大/中/小
    ''' names and the summed cost and submitted amounts; CleateKoumokulistTable and UtiwakePrint
    ''' both read it.
    ''' </summary>
    Private ExpSetkoumokuTbl As New DataTable
    ''' <summary>
    ''' Flattened item list with heading rows, written by ExcelDataExp from cell A20.
    ''' </summary>
    Private KoumokuListTbl As New DataTable
    ''' <summary>
    ''' Grand totals over all leaf rows of ExpSetkoumokuTbl, filled by CleateExpSetkoumoku;
    ''' ExcelDataExp adds sekisan.ZeiCal of each before writing them.
    ''' </summary>
    Private TeiAllTotal As Integer
    Private GenAlltotal As Integer
    ''' <summary>
    ''' View over a copy of sekisan.ExpZaitbl plus the subtotal, total and blank rows UtiwakePrint
    ''' adds; ExcelDataExp writes every row it shows from cell K1.
    ''' </summary>
    Private Zaidv As New DataView
    ''' <summary>
    ''' Rows per page for padding in UtiwakePrint and DmyRowPut; Load replaces the default 20 with
    ''' the INI value.
    ''' </summary>
    Private RowCnt As Integer = 20
    ' ExcelDataExp sets it when the workbook could not be filled; Button5_Click then writes nothing.
    Private ExpErrFlg As Boolean

    ''' <summary>
    ''' Lets the user pick a template. The dialog starts in the folder of the last template if that
    ''' folder still exists, otherwise in the application folder. On cancel the field keeps the INI
    ''' value read at the start, so the status label still shows the stored template.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        With OpenFileDialog1
            ExcelTmplateFile = Nothing
            ExcelTmplateFile = INI.ReadINI("ExcelExp", "ExcelTmplateFile", "")
            Dim p1 As String = File.MyPathfromPath(ExcelTmplateFile)
            If p1 = Nothing Or File.PathExist(p1) = False Then
                p1 = My.Application.Info.DirectoryPath
            Else
                p1 = File.MyPathfromPath(ExcelTmplateFile)
            End If
            .Title = "Excelファイルを指定してください"
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .Filter = "Excelファイル (*.xls;*.xlsx)|*.xls;*.xlsx"
            .FilterIndex = 1
            .InitialDirectory = p1
            .FileName = Nothing '初期ファイル名
            If .ShowDialog() = DialogResult.OK Then
                If .FileName <> "" Then
                    ExcelTmplateFile = .FileName
                    ' Storing the path makes it the template Button5_Click uses, since that
                    ' handler reads the INI key, not this field.
                    INI.WriteINI("ExcelExp", "ExcelTmplateFile", ExcelTmplateFile)
                End If
            Else
                'キャンセルされた
            End If
        End With
        ToolStripStatusLabel1.Text = "ﾃﾝﾌﾟﾚｰﾄは " + ExcelTmplateFile

    End Sub

    Private Sub OpenFileDialog1_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Closing with OK is the only way this form reports a result to its caller.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' ktbl is not disposed here; only the two working tables and the view are.
    ''' </summary>
    Private Sub ExcelExp_F_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.ExpSetkoumokuTbl.Dispose()
        Me.KoumokuListTbl.Dispose()
        Zaidv.Dispose()

    End Sub

    ''' <summary>
    ''' Shows the estimate name and the material row count, restores the stored template path, and
    ''' loads the option check boxes from the INI file.
    ''' </summary>
    Private Sub ExcelExp_F_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Label9.Text = "件名：[" + sekisan.SekisanCode + "]    " + sekisan.SekisanName
        Me.Lb1.Text = ""
        Me.Label10.Text = "エクスポートするデーターは " & sekisan.ExpZaitbl.Rows.Count & " 件あります"
        Me.ExcelTmplateFile = INI.ReadINI("ExcelExp", "ExcelTmplateFile", Nothing)

        If File.FileExist(Me.ExcelTmplateFile) = True Then
            Me.ToolStripStatusLabel1.Text = "ﾃﾝﾌﾟﾚｰﾄは " + Me.ExcelTmplateFile
        Else
            Me.ToolStripStatusLabel1.Text = "ﾃﾝﾌﾟﾚｰﾄは指定されていません"
        End If
        Me.DataGridView1.Columns.Add("シート名", "シート名")

        '集計グリッド表にかかる分
        Me.RowCnt = INI.ReadINI("ExcelExp", "RowCnt", Me.RowCnt)

        ' The padding option always starts unchecked, although ExcelDataExp saves it under
        ' DummyRowFlg.
        Me.CheckBox1.Checked = False
        Me.CheckBox2.Checked = INI.ReadINI("ExcelExp", "GenkaFlg", False)
        Me.CheckBox3.Checked = INI.ReadINI("ExcelExp", "CalcSetFlg", False)
        Me.CheckBox4.Checked = INI.ReadINI("ExcelExp", "ExcelOpenFlg", False)

        ' TextBox4 only displays the value; UtiwakePrint and DmyRowPut use the RowCnt field. An
        ' edited value is saved to the INI file after a successful export and takes effect the
        ' next time the form loads.
        Me.TextBox4.Text = Me.RowCnt
    End Sub
    ''' <summary>
    ''' Opens the working workbook in a hidden Excel instance and finds or creates the sheet
    ''' SekisanExpSheet. It writes the estimate header to A1:B9, the grand totals to A15:B16, the
    ''' item list from A20 and the Zaidv rows from K1, then saves. Any error jumps to L1, which sets
    ''' ExpErrFlg, shows the message and resumes at L0. There the COM objects are released and Excel
    ''' is quit, so cleanup runs on both the success and failure paths.
    ''' </summary>
    Private Sub ExcelDataExp(ByVal xlFilePath As String)

        Dim xlapp As Excel.Application
        Dim xlbooks As Excel.Workbooks
        Dim xlbook As Excel.Workbook
        Dim xlsheets As Excel.Sheets
        Dim xlsheet As Excel.Worksheet
        ' If a sheet with this name already exists, it is cleared and reused; otherwise the first
        ' sheet of the template is renamed to it.
        Dim xldsheetName As String = "SekisanExpSheet"
        Dim xlrangeWork As Excel.Range
        Dim range1 As Excel.Range

        ' Both counts are taken before any writing; they size the write ranges and the progress
        ' steps.
        Dim KoumokuListRowCnt As Integer = Me.KoumokuListTbl.Rows.Count '工事項目の件数
        Dim ZaiCnt As Integer = Me.Zaidv.Count '材料の件数

        Dim RowCnts As String = Me.TextBox4.Text
        Dim ZaiAtai(,) As Object
        Dim sheetflg As Boolean

        ' Pause in milliseconds after each status update so the label can be read. The loops also
        ' pause once per row, so 100 material rows add about 5 seconds.
        Dim Waittime As Integer = 50
        Dim K As Integer
        Dim i As Integer
        Dim ict As Single
        Dim GenkaFlg As Boolean
        Dim keisanFormflg As Boolean
        GenkaFlg = Me.CheckBox2.Checked
        keisanFormflg = Me.CheckBox3.Checked
        '書き込みファイルとして開く
        Me.Lb1.Text = xlFilePath + " を開きます"
        Me.Lb1.Update()
        Threading.Thread.Sleep(Waittime)
        Me.Pb1.Value = 5
        ' Cleared before On Error is set, so a failure from an earlier export cannot stop this
        ' one.
        ExpErrFlg = False

        ' From here until L0, any runtime error transfers control to L1.
        On Error GoTo L1 'エラー行へジャンプ

        Me.Label10.Text = "エクスポートするデーターは " & (Me.Zaidv.Count + Me.KoumokuListTbl.Rows.Count) & " 件あります"

        ''EXCELファイルを開く
        '新しいエクセルアプリケーション生成()
        xlapp = New Excel.Application
        xlbooks = xlapp.Workbooks
        xlbook = xlbooks.Open(xlFilePath)
        xlsheets = xlbook.Worksheets
        xlapp.Visible = False


        Me.Lb1.Text = "シート名を確認します"
        Me.Lb1.Update()
        Threading.Thread.Sleep(Waittime)
        Me.Pb1.Value = 10

        '目的のエクセルシート取得

        sheetflg = False
        ' Each worksheet wrapper is released after its name check. On a match, A1:Z9999 is cleared
        ' so no cells from an earlier export remain.
        For Each wsheet As Excel.Worksheet In xlsheets
            If wsheet.Name = xldsheetName Then
                'シート内容クリア
                xlrangeWork = wsheet.Range("A1:Z9999")
                xlrangeWork.Clear()
                sheetflg = True 'シートは有りました
                MRComObject(xlrangeWork)

            End If
            MRComObject(wsheet)
        Next
        If sheetflg = True Then
            Me.Lb1.Text = "シート名: " + xldsheetName + " はクリアしました"
            Me.Lb1.Update()
            Threading.Thread.Sleep(Waittime)
            Me.Pb1.Value = 15
        Else
            Me.Lb1.Text = "シート名: " + xldsheetName + " を新しく作成します"
            Me.Lb1.Update()
            Threading.Thread.Sleep(Waittime)
            Me.Pb1.Value = 15
            ' When the sheet is missing, the first template sheet gets the export name and a fresh
            ' sheet is inserted after it, so the workbook keeps the same number of sheets plus
            ' one.
            xlsheet = xlsheets.Item(1)
            xlsheet.Name = xldsheetName
            Dim dObjNew = xlsheets.Add(Before:=Missing.Value, After:=xlsheet, Count:=1)

            MRComObject(xlsheet)
            MRComObject(dObjNew)
        End If

        Me.Lb1.Text = "エクスポートするデータは " & (KoumokuListRowCnt + ZaiCnt) & " 件あります"
        Me.Lb1.Update()
        Threading.Thread.Sleep(Waittime)
        Me.Pb1.Value = 25

        '件名情報行設定
        Me.Lb1.Text = "件名情報をエクスポートします "
        Me.Lb1.Update()
        Threading.Thread.Sleep(Waittime)
        Me.Pb1.Value = 30
        ' VB array bounds are upper indexes, so (8, 1) is 9 rows by 2 columns, matching A1:B9.
        ' Assigning a 2-D array to Range.Value writes the whole block in one COM call.
        ZaiAtai = New Object(8, 1) {}
        xlsheet = xlsheets.Item(xldsheetName)
        xlrangeWork = xlsheet.Range("A1:B9") '追加行のセルを取得
        ' Only the first row of ExpKentbl is used; an empty table raises an error here, which goes
        ' to L1.
        ZaiAtai(0, 0) = "見積コード" : ZaiAtai(0, 1) = sekisan.ExpKentbl.Rows(0).Item("見積コード")
        ZaiAtai(1, 0) = "見積件名" : ZaiAtai(1, 1) = sekisan.ExpKentbl.Rows(0).Item("見積件名")
        ZaiAtai(2, 0) = "提出先" : ZaiAtai(2, 1) = sekisan.ExpKentbl.Rows(0).Item("提出先")
        ZaiAtai(3, 0) = "担当者" : ZaiAtai(3, 1) = sekisan.ExpKentbl.Rows(0).Item("担当者")
        ZaiAtai(4, 0) = "作成日" : ZaiAtai(4, 1) = sekisan.ExpKentbl.Rows(0).Item("月日")
        ZaiAtai(5, 0) = "備考1" : ZaiAtai(5, 1) = sekisan.ExpKentbl.Rows(0).Item("備考1")
        ZaiAtai(6, 0) = "備考2" : ZaiAtai(6, 1) = sekisan.ExpKentbl.Rows(0).Item("備考2")
        ZaiAtai(7, 0) = "備考3" : ZaiAtai(7, 1) = sekisan.ExpKentbl.Rows(0).Item("備考3")
        ZaiAtai(8, 0) = "印刷月日" : ZaiAtai(8, 1) = sekisan.ExpKentbl.Rows(0).Item("印刷月日")
        xlrangeWork.Value = ZaiAtai
        MRComObject(xlrangeWork)
        MRComObject(xlsheet)

        '総合計設定
        Me.Lb1.Text = "総合計をエクスポートします "
        Me.Lb1.Update()
        Threading.Thread.Sleep(Waittime)
        Me.Pb1.Value = 35
        ZaiAtai = New Object(1, 1) {}
        ' The totals are Integers, so the tax-included sum must fit in Integer or the error path
        ' is taken.
        Dim outTeitotal As Integer = Me.TeiAllTotal + sekisan.ZeiCal(Me.TeiAllTotal)
        Dim outgentotal As Integer = Me.GenAlltotal + sekisan.ZeiCal(Me.GenAlltotal)
        xlsheet = xlsheets.Item(xldsheetName)
        xlrangeWork = xlsheet.Range("A15:B16") '追加行のセルを取得
        ZaiAtai(0, 0) = "提出総合計" : ZaiAtai(0, 1) = outTeitotal
        ZaiAtai(1, 0) = "原価総合計" : ZaiAtai(1, 1) = outgentotal
        xlrangeWork.Value = ZaiAtai
        MRComObject(xlrangeWork)
        MRComObject(xlsheet)

        '工事項目データを書き込む
        Me.Lb1.Text = "工事項目をエクスポートします"
        Me.Lb1.Update()
        Threading.Thread.Sleep(Waittime)
        Me.Pb1.Value = 40

        ZaiAtai = New Object(0, 0) {}
        xlsheet = xlsheets.Item(xldsheetName)
        ' The range spans the heading row plus one row per list entry; for example, 5 entries give
        ' A20:G25, matching the 6-by-7 array below.
        xlrangeWork = xlsheet.Range("A20:G" + (19 + KoumokuListRowCnt + 1).ToString) '追加行のセルを取得

        ' すべてのループ内で使用 
        K = 0 ' カウンタ変数

        ict = 0
        ZaiAtai = New Object(KoumokuListRowCnt, 6) {}

        'タイトル行
        'セルの値を変更する 
        If K = 0 Then
            ZaiAtai(K, 0) = "No"
            ZaiAtai(K, 1) = "工事項目"
            ZaiAtai(K, 2) = "数量"
            ZaiAtai(K, 3) = "単位"
            ZaiAtai(K, 4) = "原価金額"
            ZaiAtai(K, 5) = "提出金額"
            ZaiAtai(K, 6) = "完了"

            K = K + 1
        End If

        For Each rowObj As Object In Me.KoumokuListTbl.Rows
            'セルの値を変更する 
            ZaiAtai(K, 0) = rowObj("No")
            ZaiAtai(K, 1) = rowObj("工事項目")
            ZaiAtai(K, 2) = rowObj("数量")
            ZaiAtai(K, 3) = rowObj("単位")
            ZaiAtai(K, 4) = rowObj("原価金額")
            ZaiAtai(K, 5) = rowObj("提出金額")
            ZaiAtai(K, 6) = rowObj("完了")
            K = K + 1

            Me.Lb1.Text = "工事項目 " + K.ToString + " 件目を出力中"
            Me.Lb1.Update()
            Threading.Thread.Sleep(Waittime)
            ' Each entry adds 10/count, so this phase moves the bar from 40 to 50. With no entries
            ' the loop does not run and nothing is divided.
            ict = ict + (10 / KoumokuListRowCnt)

            Me.Pb1.Value = 40 + ict
        Next

        xlrangeWork.Value = ZaiAtai
        MRComObject(xlrangeWork)
        MRComObject(xlsheet)

        '材料データの書き込み
        Me.Lb1.Text = "材料データを出力します・・・"
        Me.Lb1.Update()
        Threading.Thread.Sleep(Waittime)
        Me.Pb1.Value = 50

        Dim ZaiAtais(,) As Object
        ZaiAtais = New Object(0, 0) {}
        xlsheet = xlsheets.Item(xldsheetName)
        ' The range runs from K to Y, 15 columns, covering a heading row plus ZaiCnt rows. ZaiCnt
        ' includes the subtotal, total and blank rows added by UtiwakePrint.
        xlrangeWork = xlsheet.Range("K1:Y" + (ZaiCnt + 1).ToString) '追加行のセルを取得

        ' すべてのループ内で使用 
        K = 0 ' カウンタ変数

        ict = 0
        ' Array indexes 0 to 14 map to columns K through Y; for example, index 6 is Q, 7 is R, 10
        ' is U and 11 is V.
        ZaiAtais = New Object(ZaiCnt, 14) {}

        'タイトル行
        'セルの値を変更する 
        If K = 0 Then
            ZaiAtais(K, 0) = "工事項目コード"
            ZaiAtais(K, 1) = "大項目"
            ZaiAtais(K, 2) = "中項目"
            ZaiAtais(K, 3) = "小項目"
            ZaiAtais(K, 4) = "材料名"
            ZaiAtais(K, 5) = "規格"
            ZaiAtais(K, 6) = "原価単価"
            ZaiAtais(K, 7) = "原価数量"
            ZaiAtais(K, 8) = "単位"
            ZaiAtais(K, 9) = "原価合計"
            ZaiAtais(K, 10) = "提出単価"
            ZaiAtais(K, 11) = "提出数量"
            ZaiAtais(K, 12) = "提出合計"
            ZaiAtais(K, 13) = "工量"
            ZaiAtais(K, 14) = "備考"
            K = K + 1
        End If

        For Each rowObj As Object In Me.Zaidv
            'セルの値を変更する 
            ZaiAtais(K, 0) = rowObj("工事項目コード")
            ZaiAtais(K, 1) = rowObj("大項目")
            ZaiAtais(K, 2) = rowObj("中項目")
            ZaiAtais(K, 3) = rowObj("小項目")
            ZaiAtais(K, 4) = rowObj("材料名")
            ZaiAtais(K, 5) = rowObj("規格")
            ' With the cost option off, the cost unit price and quantity cells stay empty.
            If GenkaFlg = True Then
                ZaiAtais(K, 6) = rowObj("原価単価")
                ZaiAtais(K, 7) = rowObj("原価数量")
            End If

            ZaiAtais(K, 8) = rowObj("単位")
            If keisanFormflg = True Then
                ' Array row K lands on sheet row K + 1 because the heading is on row 1. The first
                ' data row (K = 1) gets "=Q2*R2" in column T, multiplying its own cost unit price
                ' and quantity. With the cost option off, Q and R are empty, so the formula gives
                ' 0.
                ZaiAtais(K, 9) = "=Q" + (K + 1).ToString + "*R" + (K + 1).ToString
            Else
                ZaiAtais(K, 9) = rowObj("原価合計")
            End If

            ZaiAtais(K, 10) = rowObj("提出単価")
            ZaiAtais(K, 11) = rowObj("提出数量")
            If keisanFormflg = True Then
                ' The same row rule applies here: K = 1 puts "=U2*V2" in column W, multiplying
                ' submitted unit price by submitted quantity.
                ZaiAtais(K, 12) = "=U" + (K + 1).ToString + "*V" + (K + 1).ToString
            Else
                ZaiAtais(K, 12) = rowObj("提出合計")
            End If
            ZaiAtais(K, 13) = rowObj("工量")
            ZaiAtais(K, 14) = rowObj("備考")
            K = K + 1
            Me.Lb1.Text = "材料データ " + K.ToString + " 件目を出力中"
            Me.Lb1.Update()
            Threading.Thread.Sleep(Waittime)
            ' Each material row adds 40/ZaiCnt, taking the bar from 50 to 90.
            ict = ict + 40 / ZaiCnt
            Me.Pb1.Value = 50 + ict
        Next
        Me.Lb1.Text = "材料データをエクセルに書き込み中・・"
        Me.Lb1.Update()

        Threading.Thread.Sleep(500)
        Me.Pb1.Value = 90
        ' EXCELファイル書込
        xlrangeWork.Value = ZaiAtais
        MRComObject(xlrangeWork)
        Me.Lb1.Text = "材料データを出力完了"
        Me.Lb1.Update()
        Me.Pb1.Value = 100
        Threading.Thread.Sleep(Waittime * 20)
        Me.Pb1.Value = 0
        ' Alerts are off during SaveAs so Excel does not ask before overwriting the working file
        ' at the same path.
        xlapp.DisplayAlerts = False
        xlsheet.SaveAs(xlFilePath)
        xlapp.DisplayAlerts = True

        ' The settings are saved only after a successful write, because an error jumps past these
        ' lines to L1.
        INI.WriteINI("ExcelExp", "RowCnt", Me.TextBox4.Text)
        INI.WriteINI("ExcelExp", "DummyRowFlg", Me.CheckBox1.Checked)
        INI.WriteINI("ExcelExp", "GenkaFlg", Me.CheckBox2.Checked)
        INI.WriteINI("ExcelExp", "CalcSetFlg", Me.CheckBox3.Checked)
        INI.WriteINI("ExcelExp", "ExcelOpenFlg", Me.CheckBox4.Checked)

        ' 終了処理
L0:
        ' Every cleanup step is attempted even if an earlier one fails or its object is already
        ' Nothing. MRComObject sets each variable to Nothing after releasing it.
        On Error Resume Next
        MRComObject(xlrangeWork) : MRComObject(xlsheet) : MRComObject(xlsheets)
        ' The workbook was already saved, so closing without saving loses nothing.
        If xlbook IsNot Nothing Then xlbook.Close(False)
        If xlbooks IsNot Nothing Then xlbooks.Close()
        MRComObject(xlbook) : MRComObject(xlbooks)
        If xlapp IsNot Nothing Then xlapp.Quit()
        MRComObject(xlapp)


        ' Polls every 500 ms for up to 5 seconds. GetProcessesByName counts every process named
        ' Excel, so a workbook the user has open elsewhere keeps the count above zero.
        Dim beginTickCount As Integer = System.Environment.TickCount
        Do While (System.Environment.TickCount - beginTickCount) < 5000
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(500)
            If System.Diagnostics.Process.GetProcessesByName("Excel").Length = 0 Then
                Lb1.Text = "Excel.EXE は解放されました。"
                Lb1.Update()
                System.Threading.Thread.Sleep(1000)
                Lb1.Text = "エクスポートは完了しました"
                Lb1.Update()
                Exit Do
            End If

        Loop
        ' One last check after the polling window, about one second later, before the label is
        ' cleared.
        If System.Diagnostics.Process.GetProcessesByName("Excel").Length >= 1 Then
            Lb1.Text = "まだ Excel.EXE が起動しています。"
            Lb1.Update()
            System.Threading.Thread.Sleep(1000)
            Lb1.Text = ""
            Lb1.Update()
            If System.Diagnostics.Process.GetProcessesByName("Excel").Length = 0 Then
                Lb1.Text = "Excel.EXE は解放されました。"
                Lb1.Update()
                System.Threading.Thread.Sleep(1000)
                Lb1.Text = "エクスポートは完了しました"
                Lb1.Update()
            End If
        End If


        ' These buttons were disabled by Button5_Click. The error path also reaches here through
        ' Resume L0.
        Me.Button2.Enabled = True
        Me.Button1.Enabled = True '3
        Me.Button5.Enabled = True
        ' Needed so the success path does not fall into the error handler below.
        Exit Sub

L1:
        ExpErrFlg = True
        MsgBox("予期せぬエラーが発生しました" + vbCrLf +
               "処理を中止します" + vbCrLf + Err.Description)
        Me.Lb1.Text = ""
        Me.Lb1.Update()
        Threading.Thread.Sleep(Waittime)
        Me.Pb1.Value = 0
        ' Resume ends the error state and continues with the shared cleanup at L0.
        Resume L0
    End Sub
    ''' <summary>
    ''' Releases one runtime-callable-wrapper reference and ignores any exception that the release
    ''' raises.
    ''' </summary>
    Public Sub ReleaseCOM(ByVal o As Object)
        Try
            Marshal.ReleaseComObject(o)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The argument is ByRef, so the Finally block sets the caller's variable to Nothing even if
    ''' the release throws. With force set, FinalReleaseComObject drops the wrapper's count to zero;
    ''' otherwise one reference is released. Objects that are not COM objects are just set to
    ''' Nothing.
    ''' </summary>
    Public Shared Sub MRComObject(Of T As Class)(ByRef objCom As T, Optional force As Boolean = False)
        If Not objCom Is Nothing Then
            Try
                If Marshal.IsComObject(objCom) Then
                    If force Then
                        ' free com object强制释放com资源
                        Marshal.FinalReleaseComObject(objCom)
                    Else
                        ' ReleaseComObject returns the remaining reference count, which is written
                        ' to the debug output.
                        System.Diagnostics.Debug.WriteLine(Marshal.ReleaseComObject(objCom))
                    End If
                End If
            Finally
                objCom = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs the whole export. It checks that there is material data and a template, copies the
    ''' template to the working file, and asks for a target path. It then builds the three data
    ''' sets, fills the working file and copies it to the target, and can open the result. The
    ''' buttons are disabled for the run and are re-enabled by ExcelDataExp, by the cancel branch,
    ''' or by the Catch block.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim Tmpath As String
        Tmpath = INI.ReadINI("ExcelExp", "ExcelTmplateFile", "")
        ' An empty material table stops before any file is touched.
        If sekisan.ExpZaitbl.Rows.Count = 0 Then
            MsgBox("処理するデータがありません！！ 中止します")
            Exit Sub
        End If

        Try
            ' MyPathfromPath gives "" for a file that no longer exists, so a template gone since it
            ' was chosen is reported as not chosen.
            If Tmpath = Nothing Or File.PathExist(File.MyPathfromPath(Tmpath)) = False Then
                MsgBox("テンプレートファイルが指定されていません" + vbCrLf + " 先にテンプレートファイルを指定してください")
                Exit Sub

            End If
            Me.Button2.Enabled = False
            Me.Button1.Enabled = False '3
            Me.Button5.Enabled = False
            '作業用テンプレートファイルの作成
            If File.FileExist(Me.TempExcelExpfile) = True Then
                System.IO.File.Delete(TempExcelExpfile)
            End If


            System.IO.File.Copy(Tmpath, TempExcelExpfile, True)

            '出力ファイルパスの設定 
            Dim p2 As String
            With SaveFileDialog1
                ' The dialog starts in the last export folder if it still exists, otherwise in My
                ' Documents.
                p2 = INI.ReadINI("ExcelExp", "ExcelExpPath", "")
                If p2 = Nothing Or File.PathExist(p2) = False Then
                    p2 = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                End If

                .Title = "見積ファイルのエクスポート"
                ' The default name is the date as yyMMdd, an underscore, then the estimate name;
                ' for example, 240105_ followed by the name.
                .FileName = Today.ToString("yyMMdd") + "_" + sekisan.SekisanName
                .OverwritePrompt = True
                ' The filter uses the template's extension so the saved file keeps the same format
                ' as the workbook it was copied from.
                .Filter = "Excelファイル(*" & File.MyPathfromExt(Tmpath) & ")|*" & File.MyPathfromExt(Tmpath)

                .InitialDirectory = p2
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    If .FileName <> "" Then
                        ' This order is required: CleateExpSetkoumoku fills ExpSetkoumokuTbl, the
                        ' totals and the order numbers that the next two methods and ExcelDataExp
                        ' read.
                        CleateExpSetkoumoku()
                        CleateKoumokulistTable()

                        UtiwakePrint()
                        ExcelDataExp(Me.TempExcelExpfile)
                        ' On an Excel failure the working file stays in place until the next
                        ' export deletes it; the buttons were already re-enabled by ExcelDataExp.
                        If ExpErrFlg Then Me.Lb1.Text = "" : Exit Sub
                        ' The copy overwrites the target, since the dialog has already asked about
                        ' overwriting.
                        System.IO.File.Copy(TempExcelExpfile, .FileName, True)
                        INI.WriteINI("ExcelExp", "ExcelExpPath", File.MyPathfromPath(SaveFileDialog1.FileName))
                    End If
                Else
                    ' Cancelling the save dialog leaves the working copy in place and restores the
                    ' buttons.
                    Me.Button2.Enabled = True
                    Me.Button1.Enabled = True '3
                    Me.Button5.Enabled = True
                    Exit Sub
                End If

                If File.FileExist(Me.TempExcelExpfile) = True Then
                    System.IO.File.Delete(TempExcelExpfile)
                End If

                ' Opening is optional and happens only after the target file has been written.
                If Me.CheckBox4.Checked = True Then
                    Excelopen(SaveFileDialog1.FileName)

                End If
            End With

        Catch ex As Exception
            ' In a Catch block VB fills Err from the caught exception, so Err.Number picks the
            ' message.
            Select Case Err.Number
                Case 57 'ERR_FILEEX'57:入出力デバイスエラーです。
                    MessageBox.Show(Me.TempExcelExpfile + vbCrLf + ex.Message + vbCrLf +
                            "削除予定のファイルが使われています処理を中止します", "Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

                Case Else
                    MessageBox.Show("エラーが発生" + vbCrLf + ex.Message + vbCrLf + "ErrorCode = " & Err.Number, "Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Select
            ' Restores the buttons after any exception, including one passed on from
            ' CleateExpSetkoumoku.
            Me.Button2.Enabled = True
            Me.Button1.Enabled = True '3
            Me.Button5.Enabled = True
        End Try

    End Sub
    'ここから 見積書印刷用のコードを流用
    Private Sub CleateExpSetkoumoku()

        ' First recomputes 原価合計 and 提出合計 on every material row where both unit price and quantity
        ' are present. It then flattens the item tree into ExpSetkoumokuTbl, sums each leaf's
        ' materials into its amounts and the grand totals, and stamps each leaf's order number
        ' onto its materials. The material rows of sekisan.ExpZaitbl are changed in place.
        ' UtiwakePrint copies that table afterwards, so the copy carries these totals and order
        ' numbers.
        Dim sekkei As Boolean = True
        Dim ZaiRow As Object
        Dim dn1 As String
        Dim hdn1 As String
        Dim Zongaisyc As Boolean
        Dim Wkrow As DataRow
        Dim WkRow2 As DataRow
        Dim WkRow3 As DataRow
        Dim gcntP2 As Integer
        Dim gcntP3 As Integer
        Dim gcntP4 As Integer
        Dim gcntNo As Integer
        Dim Sntotal As Integer
        Dim Yotal As Integer
        Dim flg2 As Boolean
        Dim Wrow2 As DataRow
        Try
            hdn1 = ""

            '数量と単価の掛け算を行う
            For Each ZaiRow In sekisan.ExpZaitbl.Rows
                If IsDBNull(ZaiRow("原価単価")) = False And IsDBNull(ZaiRow("原価数量")) = False Then
                    '原価合計
                    ZaiRow("原価合計") = sekisan.Kake(CSng(ZaiRow("原価単価")), CSng(ZaiRow("原価数量")), 1)
                End If
                If IsDBNull(ZaiRow("提出単価")) = False And IsDBNull(ZaiRow("提出数量")) = False Then
                    '提出合計
                    ZaiRow("提出合計") = sekisan.Kake(CSng(ZaiRow("提出単価")), CSng(ZaiRow("提出数量")), 1)
                End If
            Next

            'エクセル書き込み集計用テーブル
            Me.ExpSetkoumokuTbl.Clear()
            ' Clearing the columns as well as the rows lets the schema be rebuilt on every export.
            Me.ExpSetkoumokuTbl.Columns.Clear()
            'テーブルの列作成
            ExpSetkoumokuTbl.Columns.Add("No", Type.GetType("System.Int32"))
            ExpSetkoumokuTbl.Columns.Add("工事項目コード", Type.GetType("System.Int32"))
            ExpSetkoumokuTbl.Columns.Add("工事項目順番", Type.GetType("System.Int32"))
            ExpSetkoumokuTbl.Columns.Add("大項目", Type.GetType("System.String"))
            ExpSetkoumokuTbl.Columns.Add("中項目", Type.GetType("System.String"))
            ExpSetkoumokuTbl.Columns.Add("小項目", Type.GetType("System.String"))
            ExpSetkoumokuTbl.Columns.Add("原価金額", Type.GetType("System.Int32"))
            ExpSetkoumokuTbl.Columns.Add("提出金額", Type.GetType("System.Int32"))
            ExpSetkoumokuTbl.Columns.Add("完了", Type.GetType("System.String"))
            ' gcntP2, gcntP4 and gcntP3 number the top, middle and small levels in labels such as
            ' [2-1-3]; gcntNo gives every leaf row its running number and order.
            gcntP2 = 1 '大項目番号
            gcntNo = 1 '行番号
            dn1 = ""
            Zongaisyc = False
            ' The tree is found by three nested passes over ExpKoumokutbl. A row is top level when
            ' GetNode of its node is "\". A child's node equals its parent's code as a trimmed
            ' string.
            For Each Wkrow In sekisan.ExpKoumokutbl.Rows
                gcntP4 = 1 '中項目番号
                flg2 = False
                If sekisan.GetNode(Wkrow.Item("node")) = "\" Then
                    For Each WkRow2 In sekisan.ExpKoumokutbl.Rows
                        If sekisan.GetNode(WkRow2.Item("node")) = Trim(Str(Wkrow.Item("工事項目コード"))) Then
                            gcntP3 = 1 '小項目番号
                            For Each WkRow3 In sekisan.ExpKoumokutbl.Rows
                                If sekisan.GetNode(WkRow3.Item("node")) = Trim(Str(WkRow2.Item("工事項目コード"))) Then
                                    '同じ大項目の中で前の中項目と違う時は中項目番号を足す
                                    If hdn1 <> "" Then
                                        ' The middle number moves on when a small item's parent
                                        ' name differs from the last middle name recorded under
                                        ' the same top name. For example, top A with M1 (two small
                                        ' items) and M2 (one) gives [1-1-1], [1-1-2], then
                                        ' [1-2-1].
                                        If dn1 = Wkrow.Item("工事項目") Then
                                            If hdn1 <> WkRow2.Item("工事項目") Then
                                                gcntP4 = gcntP4 + 1
                                            End If
                                        End If
                                    End If
                                    ' flg2 records that this middle item has at least one small
                                    ' item, so it does not get a row of its own below.
                                    flg2 = True

                                    ' Zongaisyc records that this top item produced at least one
                                    ' row, so it does not get a row of its own later.
                                    Zongaisyc = True
                                    'データー行の作成
                                    '行にデー ターをセットする
                                    Wrow2 = Me.ExpSetkoumokuTbl.NewRow() '
                                    ' Each small item becomes a leaf row carrying all three
                                    ' labelled names and the small item's own code, which later
                                    ' matches its materials.
                                    Wrow2("No") = gcntNo
                                    Wrow2("工事項目コード") = WkRow3("工事項目コード")

                                    Wrow2("工事項目順番") = gcntNo
                                    Wrow2("大項目") = "[" + gcntP2.ToString + "]" + Wkrow.Item("工事項目").ToString
                                    Wrow2("中項目") = "[" + gcntP2.ToString + "-" + gcntP4.ToString + "]" + WkRow2.Item("工事項目").ToString
                                    Wrow2("小項目") = "[" + gcntP2.ToString + "-" + gcntP4.ToString + "-" + gcntP3.ToString + "]" + WkRow3.Item("工事項目").ToString
                                    Wrow2("完了") = WkRow3.Item("完了chk")
                                    dn1 = Wkrow.Item("工事項目").ToString
                                    ExpSetkoumokuTbl.Rows.Add(Wrow2)
                                    gcntNo = gcntNo + 1
                                    gcntP3 = gcntP3 + 1
                                    hdn1 = WkRow2.Item("工事項目").ToString
                                End If
                            Next
                            ' Clearing flg2 after each middle item makes the next middle item
                            ' start without a small item recorded.
                            If flg2 = True Then
                                If flg2 = sekkei Then
                                    flg2 = False
                                End If
                            Else
                                ' A middle item with no small items becomes the leaf itself, with
                                ' an empty 小項目, and the middle number then advances.
                                Zongaisyc = True
                                'データー行の作成
                                '行にデー ターをセットする
                                Wrow2 = Me.ExpSetkoumokuTbl.NewRow() '
                                Wrow2("No") = gcntNo
                                Wrow2("工事項目コード") = WkRow2.Item("工事項目コード")

                                Wrow2("工事項目順番") = gcntNo
                                Wrow2("大項目") = "[" + gcntP2.ToString + "]" + Wkrow.Item("工事項目").ToString
                                Wrow2("中項目") = "[" + gcntP2.ToString + "-" + gcntP4.ToString + "]" + WkRow2.Item("工事項目").ToString
                                Wrow2("小項目") = Nothing
                                Wrow2("完了") = WkRow2.Item("完了chk")
                                dn1 = Wkrow.Item("工事項目").ToString
                                ExpSetkoumokuTbl.Rows.Add(Wrow2)
                                gcntNo = gcntNo + 1
                                gcntP4 = gcntP4 + 1
                            End If

                        End If

                    Next
                    ' A top item with no children becomes its own leaf, with empty 中項目 and 小項目.
                    If Zongaisyc = True Then
                        Zongaisyc = False
                    Else
                        'データー行の作成
                        '行にデー ターをセットする
                        Wrow2 = Me.ExpSetkoumokuTbl.NewRow() '
                        Wrow2("No") = gcntNo
                        Wrow2("工事項目コード") = Wkrow.Item("工事項目コード")

                        Wrow2("工事項目順番") = gcntNo
                        Wrow2("完了") = Wkrow.Item("完了chk")

                        Wrow2("大項目") = "[" + gcntP2.ToString + "]" + Wkrow.Item("工事項目").ToString
                        Wrow2("中項目") = Nothing
                        Wrow2("小項目") = Nothing
                        dn1 = Wkrow.Item("工事項目").ToString
                        ExpSetkoumokuTbl.Rows.Add(Wrow2)
                        gcntNo = gcntNo + 1
                    End If
                    gcntP2 = gcntP2 + 1
                End If
            Next

            Me.TeiAllTotal = 0
            Yotal = 0
            Me.GenAlltotal = 0
            Sntotal = 0
            ' Each leaf sums the 合計 columns set by Kake above, as the 合計 rows and the breakdown
            ' do. A sum past Integer.MaxValue throws into the Catch below.
            For Each WkRow2 In Me.ExpSetkoumokuTbl.Rows
                For Each ZaiRow In sekisan.ExpZaitbl.Rows
                    If WkRow2.Item("工事項目コード") = ZaiRow("工事項目コード") Then

                        '提出金額
                        If IsDBNull(ZaiRow("提出数量")) = False And IsDBNull(ZaiRow("提出単価")) = False Then
                            Yotal = Yotal + ZaiRow("提出合計")
                        End If
                        '原価金額
                        If IsDBNull(ZaiRow("原価数量")) = False And IsDBNull(ZaiRow("原価単価")) = False Then
                            Sntotal = Sntotal + ZaiRow("原価合計")
                        End If
                    End If

                Next
                WkRow2.Item("提出金額") = Yotal
                WkRow2.Item("原価金額") = Sntotal
                Me.TeiAllTotal = Me.TeiAllTotal + Yotal
                Me.GenAlltotal = Me.GenAlltotal + Sntotal
                Yotal = 0
                Sntotal = 0
            Next
            ' Copies each leaf's order number onto its material rows so UtiwakePrint can sort
            ' materials into tree order.
            For Each WkRow2 In Me.ExpSetkoumokuTbl.Rows

                For Each Wrow2 In sekisan.ExpZaitbl.Rows
                    If WkRow2.Item("工事項目コード") = Wrow2.Item("工事項目コード") Then
                        Wrow2.Item("工事項目順番") = WkRow2.Item("工事項目順番")

                    End If
                Next
            Next
            ' DataGridView4 is rebound by CleateKoumokulistTable and again by UtiwakePrint, so
            ' this binding is replaced during the same export.
            ExpSetkoumokuTbl.AcceptChanges()
            Me.DataGridView4.DataSource = ExpSetkoumokuTbl

        Catch ex As Exception
            ' An error ends the build here and is passed on, so Button5_Click stops the export.
            Call sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Flattens ExpSetkoumokuTbl into KoumokuListTbl. A heading row is added when the top label
    ''' changes from the previous leaf, or, for three-level leaves, when the middle label changes.
    ''' The leaf itself becomes a priced row with quantity 1 and unit 式. The result is bound to
    ''' DataGridView4 with fixed column widths and formats.
    ''' </summary>
    Private Sub CleateKoumokulistTable()

        Dim IB As Integer
        Dim EB As String
        Dim Wrow As DataRow
        Dim hItem As String
        Dim Dg As DataGridView = Me.DataGridView4
        hItem = ""

        '工事項目一覧表テーブル
        Me.KoumokuListTbl.Clear()
        Me.KoumokuListTbl.Columns.Clear()
        'テーブルの列作成
        Me.KoumokuListTbl.Columns.Add("No", Type.GetType("System.Int32"))
        Me.KoumokuListTbl.Columns.Add("工事項目", Type.GetType("System.String"))
        Me.KoumokuListTbl.Columns.Add("数量", Type.GetType("System.Int32"))
        Me.KoumokuListTbl.Columns.Add("単位", Type.GetType("System.String"))
        Me.KoumokuListTbl.Columns.Add("原価金額", Type.GetType("System.Int32"))
        Me.KoumokuListTbl.Columns.Add("提出金額", Type.GetType("System.Int32"))
        Me.KoumokuListTbl.Columns.Add("完了", Type.GetType("System.String"))

        ' rcnt numbers every emitted row. It advances once per leaf at the top of the loop and
        ' once after each heading row.
        Dim rcnt As Integer = 0
        Dim kcnt As Integer = 0
        Dim Dkcnt As Integer = 0
        Dim Ckcnt As Integer = 0
        Dim cnt As Integer = 0

        rcnt = 0

        Dim Rws As DataRowCollection
        Rws = Me.ExpSetkoumokuTbl.Rows
        hItem = Nothing
        EB = Nothing

        ' With no leaf rows the grid and its formatting are left untouched.
        If Me.ExpSetkoumokuTbl.Rows.Count = 0 Then Exit Sub

        ' IB starts at the Integer default of 0 and walks every leaf row in table order.
        Do Until IB = Me.ExpSetkoumokuTbl.Rows.Count

            ' Example: the first leaf [1-1-1] gives the top heading No 1, the middle heading No 2
            ' and the small row No 3; a following [1-1-2] under the same labels gives only No 4.
            rcnt = rcnt + 1
            kcnt = 0
            '中項目が有れば
            If IsDBNull(Rws.Item(IB).Item("中項目")) = False Then kcnt = 1
            '小項目が有れば 中項目＆小項目と判断
            If IsDBNull(Rws.Item(IB).Item("小項目")) = False Then kcnt = kcnt + 3
            ' kcnt is 1 when only 中項目 is set, 4 when both are set, and 0 when neither is; 小項目
            ' without 中項目 gives 3, which also goes to Case Else.
            Select Case kcnt
                Case 1
                    '一行目の時
                    If hItem <> Rws.Item(IB).Item("大項目").ToString Then
                        Dkcnt = Dkcnt + 1
                        cnt = 0
                        Wrow = Me.KoumokuListTbl.NewRow()
                        Wrow.Item("No") = rcnt
                        Wrow.Item("工事項目") = Rws.Item(IB).Item("大項目").ToString
                        Me.KoumokuListTbl.Rows.Add(Wrow)
                        rcnt = rcnt + 1

                    End If
                    cnt = cnt + 1

                    Wrow = Me.KoumokuListTbl.NewRow()
                    Wrow.Item("No") = rcnt
                    Wrow.Item("工事項目") = Rws.Item(IB).Item("中項目").ToString
                    Wrow.Item("数量") = 1
                    Wrow.Item("単位") = "式"
                    Wrow.Item("原価金額") = Rws.Item(IB).Item("原価金額")
                    Wrow.Item("提出金額") = Rws.Item(IB).Item("提出金額")

                    ' 完了 holds text copied from 完了chk. CBool must be able to convert it, or the
                    ' exception leaves this method uncaught.
                    If CBool(Rws.Item(IB).Item("完了")) Then
                        Wrow.Item("完了") = "完了"
                    Else
                        Wrow.Item("完了") = "未完了"
                    End If

                    Me.KoumokuListTbl.Rows.Add(Wrow)

                ' For a three-level leaf the small item is the priced row and the top and middle
                ' items appear only as headings.
                Case 4

                    If hItem <> Rws.Item(IB).Item("大項目").ToString Then
                        Dkcnt = Dkcnt + 1
                        cnt = 0
                        Wrow = Me.KoumokuListTbl.NewRow()
                        Wrow.Item("No") = rcnt
                        Wrow.Item("工事項目") = Rws.Item(IB).Item("大項目").ToString
                        Me.KoumokuListTbl.Rows.Add(Wrow)
                        rcnt = rcnt + 1

                    End If

                    ' EB holds the previous leaf's middle label, so consecutive leaves under one
                    ' middle item share one heading.
                    If EB <> Rws.Item(IB).Item("中項目").ToString Then
                        cnt = cnt + 1
                        Wrow = Me.KoumokuListTbl.NewRow()
                        Wrow.Item("No") = rcnt
                        Wrow.Item("工事項目") = Rws.Item(IB).Item("中項目").ToString
                        Me.KoumokuListTbl.Rows.Add(Wrow)
                        Ckcnt = 0
                        rcnt = rcnt + 1
                    End If
                    Ckcnt = Ckcnt + 1
                    Wrow = Me.KoumokuListTbl.NewRow()
                    Wrow.Item("No") = rcnt
                    Wrow.Item("工事項目") = Rws.Item(IB).Item("小項目").ToString

                    Wrow.Item("数量") = 1
                    Wrow.Item("単位") = "式"
                    Wrow.Item("原価金額") = Rws.Item(IB).Item("原価金額")
                    Wrow.Item("提出金額") = Rws.Item(IB).Item("提出金額")
                    If CBool(Rws.Item(IB).Item("完了")) Then
                        Wrow.Item("完了") = "完了"
                    Else
                        Wrow.Item("完了") = "未完了"
                    End If

                    Me.KoumokuListTbl.Rows.Add(Wrow)
                ' A top-only leaf is itself the priced row, with no heading before it.
                Case Else
                    Dkcnt = Dkcnt + 1
                    Wrow = Me.KoumokuListTbl.NewRow()
                    Wrow.Item("No") = rcnt
                    Wrow.Item("工事項目") = Rws.Item(IB).Item("大項目").ToString
                    Wrow.Item("数量") = 1
                    Wrow.Item("単位") = "式"
                    Wrow.Item("原価金額") = Rws.Item(IB).Item("原価金額")
                    Wrow.Item("提出金額") = Rws.Item(IB).Item("提出金額")
                    If CBool(Rws.Item(IB).Item("完了")) Then
                        Wrow.Item("完了") = "完了"
                    Else
                        Wrow.Item("完了") = "未完了"
                    End If

                    Me.KoumokuListTbl.Rows.Add(Wrow)
            End Select
            ' These are compared against the next leaf to decide which headings it needs.
            hItem = Rws.Item(IB).Item("大項目").ToString
            EB = Rws.Item(IB).Item("中項目").ToString
            IB = IB + 1
        Loop

        With Dg
            Dg.DataSource = KoumokuListTbl
            '枠
            Dg.BorderStyle = BorderStyle.FixedSingle
            'ヘッダー行の表示
            Dg.RowHeadersVisible = False
            '複数セルの選択を不可にする
            Dg.MultiSelect = False
            '行単位で選択
            Dg.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            'dataGridViewの列幅設定
            With Dg
                ' Indexes 0 to 6 follow the seven columns added above, in that order.
                .Columns(0).Width = 40
                .Columns(1).Width = 300
                .Columns(2).Width = 40
                .Columns(3).Width = 40
                .Columns(4).Width = 80
                .Columns(5).Width = 80
                .Columns(6).Width = 55

                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns(4).DefaultCellStyle.Format = "#,##0"
                .Columns(5).DefaultCellStyle.Format = "#,##0"
                .ReadOnly = True
                .Width = 655
                '各行の高さを変更不可にする
                .AllowUserToResizeRows = False
                '列幅を変更可能にする
                .AllowUserToResizeColumns = True
                '新規行を非表示
                .AllowUserToAddRows = False
            End With


            For Each row As DataGridViewRow In Dg.Rows
                ' Heading rows carry no amounts, so they are drawn in blue.
                If IsDBNull(row.Cells("原価金額").Value) = True And IsDBNull(row.Cells("提出金額").Value) = True Then
                    row.DefaultCellStyle.ForeColor = Color.Blue
                End If
                If IsDBNull(row.Cells("完了").Value) = False Then
                    If row.Cells("完了").Value Is "未完了" Then
                        row.Cells("完了").Style.ForeColor = Color.Red
                    End If
                End If
            Next
        End With

    End Sub

    '内訳印刷用プロシージャ
    Private Sub UtiwakePrint()
        ' Builds Zaidv for the material export. For each leaf it sums the materials whose 分類コード
        ' sorts below 'C%' and those above, and adds a subtotal row when both submitted sums are
        ' nonzero. It always adds a total row, and adds blank rows when padding is checked. The
        ' view is then sorted into tree order, optionally padded per page, and every row receives
        ' its leaf's 大/中/小 labels.
        Dim TeiB As Integer
        Dim GenB As Integer
        Dim TeiE As Integer
        Dim GenE As Integer
        Dim Zyusyset As Integer
        Dim Gsyuset As Integer
        Dim Wrow As DataRowView
        Dim Wtbl As DataTable
        Dim Wdr As DataRow
        '材料データを取り出す
        Dim MaisuChk As Boolean = Me.CheckBox1.Checked
        ' Working on a copy keeps the added subtotal, total and blank rows out of
        ' sekisan.ExpZaitbl.
        Dim tempTbl As DataTable = sekisan.ExpZaitbl.Copy()

        ' Re-pointing the shared view discards any rows from the previous export.
        Zaidv.Table = tempTbl

        Wtbl = Me.ExpSetkoumokuTbl '
        Me.DataGridView1.DataSource = Wtbl

        For Each Wdr In Wtbl.Rows
            '
            TeiB = 0
            GenB = 0
            TeiE = 0
            GenE = 0
            ' With < the text 'C%' is a plain string, not a wildcard, so codes such as B010 fall
            ' into this first group and codes such as D010 into the second.
            Zaidv.RowFilter = "工事項目コード= " & Wdr.Item("工事項目コード") & " AND 分類コード<'C%'"

            ' This group count, and Gsyuset below, are the row counts that DmyRowPut receives,
            ' each plus one for the added row.
            Zyusyset = Me.Zaidv.Count
            For Each Wrow In Zaidv
                If IsDBNull(Wrow.Item("提出合計")) = False Then
                    TeiB = TeiB + Wrow.Item("提出合計")
                End If
                If IsDBNull(Wrow.Item("原価合計")) = False Then
                    GenB = GenB + Wrow.Item("原価合計")
                End If

            Next
            Zaidv.RowFilter = "工事項目コード= " & Wdr.Item("工事項目コード") & " AND 分類コード>'C%'"

            Gsyuset = Me.Zaidv.Count
            For Each Wrow In Zaidv
                If IsDBNull(Wrow.Item("提出合計")) = False Then
                    TeiE = TeiE + Wrow.Item("提出合計")
                End If
                If IsDBNull(Wrow.Item("原価合計")) = False Then
                    GenE = GenE + Wrow.Item("原価合計")
                End If
            Next

            '小計行を追加
            If TeiB <> 0 And TeiE <> 0 Then
                ' Quantity 1 and unit price equal to the first group's sum make the row read as
                ' one lump sum. Its 合計 columns are not set, so they are written empty unless the
                ' formula option is on. Code B999 sorts it after the first-group rows.
                Wrow = Me.Zaidv.AddNew
                Wrow.Item("見積コード") = sekisan.SekisanCode
                Wrow.Item("工事項目コード") = Wdr.Item("工事項目コード")
                Wrow.Item("工事項目順番") = Wdr.Item("工事項目順番")
                Wrow.Item("分類コード") = "B999"
                Wrow.Item("材料番号") = 1
                Wrow.Item("材料名") = "【 小   計 】"
                Wrow.Item("提出数量") = 1
                Wrow.Item("原価数量") = 1
                Wrow.Item("単位") = "式"
                Wrow.Item("原価単価") = GenB
                Wrow.Item("提出単価") = TeiB
                Wrow.EndEdit()
            End If

            '合計行を追加
            Wrow = Me.Zaidv.AddNew
            ' Code Z999 sorts the total after the material rows of the same item; its unit prices
            ' hold both groups combined.
            Wrow.Item("見積コード") = sekisan.SekisanCode
            Wrow.Item("工事項目コード") = Wdr.Item("工事項目コード")
            Wrow.Item("工事項目順番") = Wdr.Item("工事項目順番")
            Wrow.Item("分類コード") = "Z999"
            Wrow.Item("材料番号") = 1
            Wrow.Item("材料名") = "【 合   計 】"
            Wrow.Item("提出数量") = 1
            Wrow.Item("原価数量") = 1
            Wrow.Item("単位") = "式"
            Wrow.Item("原価単価") = GenB + GenE
            Wrow.Item("提出単価") = TeiB + TeiE
            Wrow.EndEdit()

            '余白行を追加
            If MaisuChk = True Then
                If TeiB <> 0 And TeiE <> 0 Then
                    Dim DmyCnt As Integer
                    Dim DmyC As Integer
                    ' Blank rows are added only when both groups produced a subtotal.
                    DmyCnt = DmyRowPut(Zyusyset + 1, Gsyuset + 1)
                    If DmyCnt > 0 Then
                        For DmyC = 1 To DmyCnt
                            Wrow = Me.Zaidv.AddNew
                            Wrow.Item("見積コード") = sekisan.SekisanCode
                            Wrow.Item("工事項目コード") = Wdr.Item("工事項目コード")
                            Wrow.Item("工事項目順番") = Wdr.Item("工事項目順番")
                            ' Code B999Z and numbers from 2 place these blank rows right after the
                            ' B999 subtotal row in the sorted view.
                            Wrow.Item("材料番号") = DmyC + 1
                            Wrow.Item("分類コード") = "B999Z"
                            Wrow.EndEdit()
                        Next
                    End If
                End If
            End If

        Next

        ' With the filter cleared, the sort groups rows by tree order, then code, then number.
        Zaidv.RowFilter = Nothing
        Zaidv.Sort = "工事項目順番,分類コード, 材料番号"


        '1ページマイナス余白で割り切れない件数の余白作成
        If MaisuChk = True Then
            ' Page padding: for each item block the count DmyCnt is RowCnt minus DmyCount Mod
            ' RowCnt, always from 1 to RowCnt. With RowCnt 20, 23 rows give 17 blank rows, making
            ' 40. A RowCnt of 0 would raise a division error in the Mod.
            Dim DmyCount As Integer = 0
            Dim DmyCnt As Integer
            Dim CItem As String = ""
            Dim cn As Integer
            Dim Cko As Integer
            Dim Wrow1 As DataRowView

            For Each Wrow In Me.Zaidv
                '行の部品IDが前行と違っているとき
                If DmyCount = 0 Then
                    CItem = Wrow.Item("工事項目コード")
                Else
                    If CItem IsNot Wrow.Item("工事項目コード") Then
                        '余白行数最低１行
                        DmyCnt = RowCnt - (DmyCount Mod RowCnt)
                        'ここで余白を足す
                        For cn = 1 To DmyCnt
                            ' Each blank row takes the order number of the last row seen and code
                            ' Z999A, so after re-sorting it follows that item's total row.
                            Wrow1 = Me.Zaidv.AddNew
                            Wrow1.Item("見積コード") = sekisan.SekisanCode
                            Wrow1.Item("工事項目コード") = CItem
                            Wrow1.Item("工事項目順番") = Cko
                            Wrow1.Item("材料番号") = cn + 1
                            Wrow1.Item("分類コード") = "Z999A"
                            Wrow1.EndEdit()
                        Next
                        CItem = Wrow.Item("工事項目コード")
                        DmyCount = 0
                    End If
                End If
                Cko = Wrow.Item("工事項目順番")
                DmyCount = DmyCount + 1

            Next

            ' The view is sorted again so the new blank rows take their places.
            Zaidv.Sort = "工事項目順番,分類コード, 材料番号"
        End If


        '内訳表グリッドに内容をコピー 
        Dim Wdr1 As DataRowView
        Dim Wdr2 As DataRow


        ' Every view row, including the added ones, receives the labelled names of the leaf with
        ' the same code; these fill columns L to N of the export.
        For Each Wdr1 In Zaidv
            For Each Wdr2 In Me.ExpSetkoumokuTbl.Rows
                If Wdr1.Item("工事項目コード") = Wdr2.Item("工事項目コード") Then
                    Wdr1.Item("大項目") = Wdr2.Item("大項目")
                    Wdr1.Item("中項目") = Wdr2.Item("中項目")
                    Wdr1.Item("小項目") = Wdr2.Item("小項目")
                End If
            Next
        Next

        ' The grid ends up showing the finished material view.
        Me.DataGridView4.DataSource = Zaidv
    End Sub

    ''' <summary>
    ''' Returns how many blank rows to add after an item's subtotal, from its first-group count zai
    ''' and second-group count kei. With RowCnt 20, zai 5 and kei 3: 19 is more than 8, so noku is
    ''' 15; 15 − 3 &gt; 0 gives 1. With zai 21 and kei 5: noku is 21 Mod 19 = 2; 2 − 5 &lt; 0 gives
    ''' 2.
    ''' </summary>
    Private Function DmyRowPut(ByRef zai As Integer, ByVal kei As Integer) As Integer

        Dim zanpaku As Integer
        Dim noku As Integer
        DmyRowPut = 0
        '

        If RowCnt - 1 <= zai + kei Then
            ' A RowCnt of 1 makes this a Mod by 0, which raises a division error.
            noku = zai Mod (RowCnt - 1)
        Else
            noku = RowCnt - zai
        End If

        ' Only the sign of zanpaku is used: a negative value returns noku, zero returns 0, and a
        ' positive value returns 1.
        zanpaku = noku - kei
        If zanpaku < 0 Then
            DmyRowPut = noku
        ElseIf zanpaku = 0 Then
            DmyRowPut = 0
        ElseIf zanpaku > 0 Then
            DmyRowPut = 1
        End If
        Return DmyRowPut

    End Function
    Private Sub Excelopen(ByVal Excelfilename As String)

        ' Both checks show a message and return, so the process is started only for a name that
        ' exists as a file.
        If Excelfilename = "" Then
            MsgBox("エクセルファイルが指定されていません")
            Exit Sub
        End If
        If File.FileExist(Excelfilename) = False Then
            MsgBox("指定されたエクセルファイルがありません" + vbCrLf +
                   "ファイル名： " + Excelfilename)
            Exit Sub
        End If

        Dim p As New System.Diagnostics.Process()

        ' The file is started by name, so it opens in the program associated with it (on Linux
        ' through xdg-open). A failure to start is ignored without a message.
        p.StartInfo.FileName = Excelfilename
        File.XdgOpenSet(p.StartInfo)

        Try
            p.Start()
        Catch ew As System.ComponentModel.Win32Exception
            Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try


    End Sub

    Private Sub ExcelExp_F_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        sekisan.MonChk(Me)
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        File.HelpShow(1204, "")
    End Sub
End Class
