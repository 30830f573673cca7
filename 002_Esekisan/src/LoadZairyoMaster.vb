' Reads the material master workbook named in the INI file, plus a default classification table
' from the program's database, into one shared DataSet. It then cleans the material rows and
' builds the tables that Main_F's grids display. LoadZaimaster fills three tables through OLE DB
' adapters, fills blank class codes and names down from earlier rows, and gives each row a class
' name. From those rows it builds two five-column summary tables (display names per class code,
' specs per display name) and a fixed keypad table. The module-level flags record which tables and
' added columns already exist, so a repeated call clears and refills rows without adding columns
' twice.
Imports System.Data.OleDb
Module LoadZairyoMaster

    '材料マスタ読み込み済みフラグ
    Public LoadZairyoMasterFlg As Boolean
    'データベースにアクセスするＯＬＥコマンド
    Public LoadZairyoMasterDadp As New OleDbDataAdapter()
    ''' <summary>
    ''' Adapter for the workbook's classification sheet; it shares the workbook connection with the
    ''' material adapter.
    ''' </summary>
    Public LoadBunMasterDadp As New OleDbDataAdapter()
    ''' <summary>
    ''' Adapter for the default classification table read from the database at sekisan.DefFilePath,
    ''' not from the workbook.
    ''' </summary>
    Public DefBunMasDAdp As New OleDbDataAdapter()

    '読み込んだデータを保管するオブジェクトDataTable
    Public LoadZairyoMasterTbl As New DataTable
    ''' <summary>
    ''' Classification rows from the workbook sheet; they are searched only when the default table
    ''' has no matching code.
    ''' </summary>
    Public LoadBunMasterTbl As New DataTable
    'DataSet
    Public LoadMasTerDset As New DataSet

    ''' <summary>
    ''' These two flags stay True once the summary tables and their columns exist, so later loads
    ''' only refill their rows.
    ''' </summary>
    Public LoadCol5MasterZaiTblFlg As Boolean
    Public LoadCol5MasterKikakuTblFlg As Boolean

    ''' <summary>
    ''' Each row holds one class code and up to five distinct consecutive display names; rows are
    ''' built in LoadZaimaster.
    ''' </summary>
    Public Col5MasterZaiTbl As DataTable
    ''' <summary>
    ''' Each row holds one class code and display name and up to five specs from consecutive master
    ''' rows sharing them.
    ''' </summary>
    Public Col5MasterKikakuTbl As DataTable
    ''' <summary>
    ''' Placeholder text written where a spec or a first-in-group display name is blank, so grids
    ''' show it instead of DBNull.
    ''' </summary>
    Public NullStr As String = "------------"

    '計算用データテーブルフラグ
    Public CalcTblFlg As Boolean
    ''' <summary>
    ''' Fixed four-by-four keypad layout stored as strings and rebuilt on every load; it stays
    ''' unbound to any grid here.
    ''' </summary>
    Public CalcTbl As DataTable

    ''' <summary>
    ''' Has to run before anything reads the module's tables; it replaces their rows and rebinds
    ''' DataGridView2 to DataGridView5 on Main_F.
    ''' </summary>
    Sub LoadZaimaster()
        ' The empty default means a missing INI key ends up in the "no master file" message below
        ' and leaves the tables untouched.
        Dim FilePath As String = INI.ReadINI("ZaiMaster", "MasFileName", "")

        Dim masbuil As OleDbCommandBuilder = New OleDbCommandBuilder()

        ' Logging happens only when sekisan.LogSetFlg is set.
        If sekisan.LogSetFlg = True Then
            My.Application.Log.WriteEntry(DateTime.Now.ToString() & " : LoadZaimaster実行")
        End If

        ' The sheet names must match the workbook's tab names exactly, because the SELECT
        ' statements use them as table names.
        Dim str1sheetName As String = "材料マスタ$"        '<--検索対象のシート名。最後に"$"を付ける
        Dim str2sheetName As String = "分類マスタ$"        '<--検索対象のシート名。最後に"$"を付ける

        Dim ZairyoMasterTbl As New DataTable
        Dim BunruiMasterTbl As New DataTable
        Dim DefBunruiMasterTbl As New DataTable
        Dim loadMasterStr As String
        Dim loadBunruiStr As String
        Dim DefBunruiStr As String
        ' Both connections are rebuilt inside the Try; DataAdapter.Fill opens and closes a closed
        ' connection by itself, so nothing here opens them.
        Dim cn1 As New OleDbConnection
        Dim cn2 As New OleDbConnection

        Try
            Dim rec As Integer
            Dim Zai1ColCounter As Integer   '1～5縦列計数カウンタ（1行に5つの材料名が入って多次元配列で表示）
            Dim rownum As Integer

            Dim DataGridViewRow5 As DataRow
            Dim loadFlg As Boolean
            Dim masterRec As Integer
            Dim col1data As String
            Dim col2data As String
            Dim col5Flg As Boolean
            Dim bunCodeStr As String
            Dim BunNameStr As String

            ' Both early exits leave the DataSet and the grids as they were and only report the
            ' problem in a message box and Label4.
            If FilePath = "" Then   'マスタファイル名が""の時は
                MsgBox("マスタファイルが指定されていません")
                Main_F.Label4.Text = "材料マスタファイルは指定されていません"
                Exit Sub
                ' ブックが存在していなかった時は、
            ElseIf Not File.FileExist(FilePath) Then  'ブックが存在していなかった時は、
                MsgBox("指定されたマスタファイルがありません" & vbCrLf &
                       "ファイル名： " & FilePath & vbCrLf &
                        "材料マスタで再度設定してください")
                Main_F.Label4.Text = "指定されたマスタファイルが見つかりませんでした"
                Exit Sub    '終了
            End If
            Main_F.Label4.Text = "材料マスタファイル：" & FilePath
            rec = 0
            Zai1ColCounter = 0
            '---材料マスタファイルのパス文字列を接続コマンドに追加---↓
            'IMEXヘッダが「YES」と「NO」で縦列名の認識が異なったり、
            '縦列に数値しかないと認識してくれなかったりする

            cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" _
                + "Data Source=" & FilePath & ";" _
                + "Extended Properties=""Excel 12.0;HDR=YES;""")
            '1行目をヘッダーとして扱う。HDR=YES
            '1行目をデータ行として扱う。HDR=NO

            cn2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" _
                                      + "Data Source=" & sekisan.DefFilePath & ";" _
                                      + "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")

            ' The SELECT order fixes column positions 0 to 13, which the renaming block below
            ' relies on.
            loadMasterStr = " SELECT 分類コード,マスタ表示名,材料名,規格,単位,単価1,単価2,単価3,単価4,工量1,工量2,工量3,工量4,備考 FROM [" _
                                       + str1sheetName + "]  "
            loadBunruiStr = " SELECT 分類コード,分類名 FROM [" _
                                + str2sheetName + "]  "
            ' Only codes starting with "A" are read, sorted by code; the lookup loop below takes
            ' the first match.
            DefBunruiStr = "SELECT 分類コード, 分類名  FROM(分類マスタ)  WHERE (分類コード LIKE 'A%') ORDER BY 分類コード"


            LoadZairyoMasterDadp = New OleDbDataAdapter(loadMasterStr, cn1)
            LoadBunMasterDadp = New OleDbDataAdapter(loadBunruiStr, cn1)
            DefBunMasDAdp = New OleDbDataAdapter(DefBunruiStr, cn2)

            ' DataSet.Clear empties the rows of every table in the set, including the summary and
            ' keypad tables from earlier calls. Later fills and Add calls therefore rebuild rows
            ' instead of appending, while the columns stay.
            LoadMasTerDset.Clear()
            ' Fill creates each named table on the first call and adds rows to the existing table
            ' on later calls.
            LoadZairyoMasterDadp.Fill(LoadMasTerDset, "LoadMasTerTbl")
            LoadBunMasterDadp.Fill(LoadMasTerDset, "LoadBunMasterTbl")
            DefBunMasDAdp.Fill(LoadMasTerDset, "DefBunMasTbl")
            'ここで材料マスタデータベースの内容が取り込まれる

            LoadZairyoMasterTbl = LoadMasTerDset.Tables("LoadMasTerTbl")
            ' This lookup finds the table filled above under a differently cased name because
            ' DataTableCollection falls back to case-insensitive matching.
            LoadBunMasterTbl = LoadMasTerDset.Tables("LoadBunMasTerTbl")
            DefBunruiMasterTbl = LoadMasTerDset.Tables("DefBunMasTbl")

            '2.30.0追加↓
            masterRec = 0
            ' Each blank cell counts once, so a row with both code and name blank adds 2; the
            ' count only drives the warning and no row is removed.
            For Each row In LoadBunMasterTbl.Rows
                If IsDBNull(row("分類名")) Then
                    masterRec = masterRec + 1
                End If
                If IsDBNull(row("分類コード")) Then
                    masterRec = masterRec + 1
                End If
            Next

            If masterRec <> 0 Then
                MsgBox("材料マスタの分類マスタのシートに空白があります" +
                               "   " + CStr(masterRec) + "件" + vbCrLf +
                               "材料マスタの分類マスタのシートを確認して下さい")
            End If

            ' Each non-null unit price is passed through sekisan.Kake with 1 and 1 and written
            ' back. A blank spec becomes NullStr, so later spec code never sees DBNull.
            For Each MasterRow As DataRow In LoadZairyoMasterTbl.Rows
                If Not IsDBNull(MasterRow.Item("単価1")) Then
                    MasterRow.Item("単価1") = sekisan.Kake(MasterRow("単価1"), 1, 1)
                End If
                If Not IsDBNull(MasterRow.Item("単価2")) Then
                    MasterRow.Item("単価2") = sekisan.Kake(MasterRow("単価2"), 1, 1)
                End If
                If Not IsDBNull(MasterRow.Item("単価3")) Then
                    MasterRow.Item("単価3") = sekisan.Kake(MasterRow("単価3"), 1, 1)
                End If
                If Not IsDBNull(MasterRow.Item("単価4")) Then
                    MasterRow.Item("単価4") = sekisan.Kake(MasterRow("単価4"), 1, 1)
                End If
                If IsDBNull(MasterRow.Item("規格")) Then
                    MasterRow.Item("規格") = NullStr  '2.31.6追加
                End If
            Next


            '最初に列名登録先1行目をデータテーブルに書き込んでおく
            If LoadZairyoMasterFlg = False Then     'すでにデータグリッドビューに材料マスタが読み込まれているか？

                ' Runs only on the first load because the No and 分類名 columns would already exist
                ' on a refilled table; names are set by position to match the SELECT.
                With LoadZairyoMasterTbl
                    .Columns(0).ColumnName = "分類コード"
                    .Columns(1).ColumnName = "マスタ表示名"
                    .Columns(2).ColumnName = "材料名"       '2.31.5追加
                    .Columns(3).ColumnName = "規格"         '2.31.5追加
                    .Columns(4).ColumnName = "単位"
                    .Columns(5).ColumnName = "単価1"
                    .Columns(6).ColumnName = "単価2"
                    .Columns(7).ColumnName = "単価3"
                    .Columns(8).ColumnName = "単価4"
                    .Columns(9).ColumnName = "工量1"
                    .Columns(10).ColumnName = "工量2"
                    .Columns(11).ColumnName = "工量3"
                    .Columns(12).ColumnName = "工量4"
                    .Columns(13).ColumnName = "備考"
                    .Columns.Add("No", System.Type.GetType("System.Int32"))
                    '2.31.4追加
                    .Columns.Add("分類名", System.Type.GetType("System.String"))
                    'これはマスタに使うテーブル
                    LoadZairyoMasterFlg = True
                End With
            End If
            '2.30.0追加

            col1data = LoadZairyoMasterTbl.Rows(0).Item("分類コード")

            col2data = LoadZairyoMasterTbl.Rows(0).Item("マスタ表示名")

            ' BunNameStr carries the last known material name, falling back to the display name
            ' when 材料名 is blank.
            If IsDBNull(LoadZairyoMasterTbl.Rows(0).Item("材料名")) Then '2.31.4追加
                BunNameStr = LoadZairyoMasterTbl.Rows(0).Item("マスタ表示名")
            Else
                BunNameStr = LoadZairyoMasterTbl.Rows(0).Item("材料名")
            End If

            rec = 0
            '分類コードに空白があったときに分類コードを補完するプログラム
            For Each datarowM As DataRow In LoadZairyoMasterTbl.Rows
                rec = rec + 1
                datarowM("No") = rec

                '分類コードの空白を過去の入力値で補完する
                If IsDBNull(datarowM.Item("分類コード")) Then   '2.31.1追加
                    datarowM.Item("分類コード") = col1data      'データベースなど空白の時にヌルを返す
                End If

                ' True only on the first row of a new class code; row 0 always takes the Else
                ' branch because col1data was seeded from it.
                If datarowM.Item("分類コード") <> col1data Then    '分類コードが変わった最初の行の時

                    ' A new group cannot inherit a name from another class, so a blank display
                    ' name gets the placeholder and one message per such group.
                    If IsDBNull(datarowM.Item("マスタ表示名")) Then  'マスター表示名が空白なら
                        datarowM.Item("材料名") = NullStr   '2.31.2追加
                        datarowM.Item("マスタ表示名") = NullStr
                        MsgBox(datarowM.Item("分類コード") & "は材料名がありません" & vbCrLf &
                               "この材料名は(" & NullStr & ")で表示されます") '2.31.2追加

                    Else '                           分類コードが変わった最初の行で　マスター表示名が入っている時
                        'データグリッドビューの材料名は空白なので、次の表示名で材料名を置き換える
                        If IsDBNull(datarowM.Item("材料名")) Then   '2.31.3追加
                            datarowM.Item("材料名") = datarowM.Item("マスタ表示名")
                            BunNameStr = datarowM.Item("材料名")
                        Else
                            BunNameStr = datarowM.Item("材料名")    '2.31.3追加
                        End If
                    End If

                Else    '行ごとの分類コードがひとつ前の列と同じ場合
                    ' Example: rows (A01, 鉄筋, 鉄筋) then (blank, blank, blank) become (A01, 鉄筋, 鉄筋)
                    ' twice: the code comes from col1data, the display name from col2data and 材料名
                    ' from BunNameStr.
                    If IsDBNull(datarowM.Item("マスタ表示名")) Then
                        datarowM.Item("マスタ表示名") = col2data
                        datarowM.Item("材料名") = BunNameStr    '2.31.5追加
                    ElseIf IsDBNull(datarowM.Item("材料名")) Then  '2.31.3追加
                        datarowM.Item("材料名") = datarowM.Item("マスタ表示名")
                        BunNameStr = datarowM.Item("材料名")
                    Else
                        BunNameStr = datarowM.Item("材料名")       '2.31.3追加
                    End If
                End If

                ' Saving the current row's values after the fixes lets a run of blank rows keep
                ' copying the last filled row.
                col2data = datarowM.Item("マスタ表示名")
                col1data = datarowM.Item("分類コード")

            Next
            '2.31.4追加↓
            loadFlg = False
            ' The code/name pair caches the last match from the default table so runs of rows with
            ' the same code skip the search; the empty code means the first row always searches.
            bunCodeStr = ""
            BunNameStr = ""
            For Each LoadMasterROW As DataRow In LoadZairyoMasterTbl.Rows
                loadFlg = False
                If LoadMasterROW.Item("分類コード") = bunCodeStr Then  '2.31.4追加
                    LoadMasterROW.Item("分類名") = BunNameStr
                    loadFlg = True
                Else
                    '標準マスタを検索
                    For Each defmster In DefBunruiMasterTbl.Rows
                        If LoadMasterROW.Item("分類コード") = defmster.Item("分類コード") Then
                            LoadMasterROW.Item("分類名") = defmster.Item("分類名")
                            bunCodeStr = LoadMasterROW.Item("分類コード")
                            BunNameStr = defmster.Item("分類名")
                            loadFlg = True
                            Exit For
                        End If
                    Next
                End If
                ' Rows with no default match are looked up in the workbook sheet each time; with
                ' no match anywhere, 分類名 stays DBNull.
                If loadFlg = False Then
                    '材料マスタの分類マスタのシートを検索
                    For Each LoadBunmster In LoadBunMasterTbl.Rows
                        If LoadMasterROW.Item("分類コード") = LoadBunmster.Item("分類コード") Then
                            LoadMasterROW.Item("分類名") = LoadBunmster.Item("分類名")
                            Exit For
                        End If
                    Next
                End If
            Next

            '2.31.4追加↑

            col5Flg = False

            ' The summary table is added to the shared DataSet once, so the Clear at the top of
            ' later loads empties it.
            If LoadCol5MasterZaiTblFlg = False Then
                Col5MasterZaiTbl = LoadMasTerDset.Tables.Add("Col5MasterZaiTbl") '2.31.1移行
                Col5MasterZaiTbl.Clear()
                With Col5MasterZaiTbl
                    .Columns.Add("分類コード", System.Type.GetType("System.String"))
                    .Columns.Add("材料名1", System.Type.GetType("System.String"))
                    .Columns.Add("材料名2", System.Type.GetType("System.String"))
                    .Columns.Add("材料名3", System.Type.GetType("System.String"))
                    .Columns.Add("材料名4", System.Type.GetType("System.String"))
                    .Columns.Add("材料名5", System.Type.GetType("System.String"))
                    'これはマスタに使うテーブル
                    LoadCol5MasterZaiTblFlg = True
                End With
            End If

            ' Reuses col1data as the code of the summary row being built, set only when a new row
            ' starts; col2data starts empty so row 0 always counts as a new name.
            col1data = LoadZairyoMasterTbl.Rows(0).Item("分類コード")
            col2data = ""
            Zai1ColCounter = 1
            For rownum = 0 To LoadZairyoMasterTbl.Rows.Count - 1    '2.31.1移行

                ' Only a display name that differs from the previous row's fills a slot, so
                ' repeats of a name within a class take one slot. Example: A01 rows 鉄筋, 鉄筋, 型枠
                ' give the row [A01, 鉄筋, 型枠].
                If LoadZairyoMasterTbl.Rows(rownum).Item("マスタ表示名") <> col2data Then
                    ' After a full row was added in case 5 the counter is 6; the next new name
                    ' starts a fresh row for the same or next code.
                    If Zai1ColCounter = 6 Then
                        Zai1ColCounter = 1
                    End If
                    Select Case Zai1ColCounter
                        Case 1
                            DataGridViewRow5 = Col5MasterZaiTbl.NewRow
                            '                                  ↑  DataTableのNewRowメソッドでデータグリッドビュ１個の大きさをつくる
                            col1data = LoadZairyoMasterTbl.Rows(rownum).Item("分類コード")
                            DataGridViewRow5.Item("分類コード") = LoadZairyoMasterTbl.Rows(rownum).Item("分類コード")
                            DataGridViewRow5.Item("材料名1") = LoadZairyoMasterTbl.Rows(rownum).Item("マスタ表示名")
                            col5Flg = False
                        Case 2
                            DataGridViewRow5.Item("材料名2") = LoadZairyoMasterTbl.Rows(rownum).Item("マスタ表示名")
                        Case 3
                            DataGridViewRow5.Item("材料名3") = LoadZairyoMasterTbl.Rows(rownum).Item("マスタ表示名")
                        Case 4
                            DataGridViewRow5.Item("材料名4") = LoadZairyoMasterTbl.Rows(rownum).Item("マスタ表示名")
                        Case 5
                            DataGridViewRow5.Item("材料名5") = LoadZairyoMasterTbl.Rows(rownum).Item("マスタ表示名")
                            ' A full row is added right away and col5Flg marks it as stored, so
                            ' the code-change or end-of-table checks do not add it a second time.
                            DataGridViewRow5.EndEdit()
                            LoadMasTerDset.Tables("Col5MasterZaiTbl").Rows.Add(DataGridViewRow5)
                            'データグリッドビューに行として情報が入るのか調べる。書き込んで確認
                            col5Flg = True
                    End Select

                    Zai1ColCounter = Zai1ColCounter + 1

                End If      'datarow2.Item("マスタ表示名")

                col2data = LoadZairyoMasterTbl.Rows(rownum).Item("マスタ表示名")

                '5列まで出来た後に、分類が変わった時に5連続目に行を書き込む
                '5連続目の入力がない時で、１行目に次の分類コードが見つかったとき
                If rownum < (LoadZairyoMasterTbl.Rows.Count - 1) Then
                    If LoadZairyoMasterTbl.Rows(rownum + 1).Item("分類コード") <> col1data Then
                        If col5Flg = True Then
                            Zai1ColCounter = 1
                        Else
                            DataGridViewRow5.EndEdit()
                            LoadMasTerDset.Tables("Col5MasterZaiTbl").Rows.Add(DataGridViewRow5)
                            Zai1ColCounter = 1
                        End If
                    End If
                Else
                    ' On the last row a pending partial row is added; a row just completed in case
                    ' 5 was already added.
                    If col5Flg = False Then
                        DataGridViewRow5.EndEdit()
                        LoadMasTerDset.Tables("Col5MasterZaiTbl").Rows.Add(DataGridViewRow5)
                    End If
                End If

            Next

            Dim col5kikakuFlg As Boolean = False    '2.32.0追加

            If LoadCol5MasterKikakuTblFlg = False Then
                Col5MasterKikakuTbl = LoadMasTerDset.Tables.Add("Col5MasterKikakuTbl")
                Col5MasterKikakuTbl.Clear()
                With Col5MasterKikakuTbl
                    .Columns.Add("分類コード", System.Type.GetType("System.String"))
                    .Columns.Add("マスタ表示名", System.Type.GetType("System.String"))
                    .Columns.Add("規格名1", System.Type.GetType("System.String"))
                    .Columns.Add("規格名2", System.Type.GetType("System.String"))
                    .Columns.Add("規格名3", System.Type.GetType("System.String"))
                    .Columns.Add("規格名4", System.Type.GetType("System.String"))
                    .Columns.Add("規格名5", System.Type.GetType("System.String"))
                    'これはマスタに使うテーブル
                    LoadCol5MasterKikakuTblFlg = True
                End With
            End If

            ' Here a run is a block of consecutive rows with the same code and display name; each
            ' run gets one or more rows of up to five specs.
            col1data = LoadZairyoMasterTbl.Rows(0).Item("分類コード")
            col2data = LoadZairyoMasterTbl.Rows(0).Item("マスタ表示名")

            Zai1ColCounter = 1

            For rownum = 0 To LoadZairyoMasterTbl.Rows.Count - 1

                If Zai1ColCounter = 6 Then
                    Zai1ColCounter = 1
                End If

                ' On a change of code (against the current row's code) or of display name (against
                ' the previous row), the pending row is added unless case 5 already added it. The
                ' counter then restarts.
                If LoadZairyoMasterTbl.Rows(rownum).Item("分類コード") <> col1data _
                                Or LoadZairyoMasterTbl.Rows(rownum).Item("マスタ表示名") <> col2data Then
                    If col5kikakuFlg Then
                        Zai1ColCounter = 1
                    Else
                        DataGridViewRow5.EndEdit()
                        LoadMasTerDset.Tables("Col5MasterKikakuTbl").Rows.Add(DataGridViewRow5)
                        Zai1ColCounter = 1
                    End If
                End If

                ' Example: A01/鉄筋 with specs D10, D13, D16 and then A01/型枠 with spec 普通 give [A01,
                ' 鉄筋, D10, D13, D16] and [A01, 型枠, 普通]; the last row is added after the loop.
                Select Case Zai1ColCounter
                    Case 1
                        DataGridViewRow5 = Col5MasterKikakuTbl.NewRow
                        '                                  ↑  DataTableのNewRowメソッドでデータグリッドビュ１個の大きさをつくる
                        col1data = LoadZairyoMasterTbl.Rows(rownum).Item("分類コード")
                        DataGridViewRow5.Item("分類コード") = LoadZairyoMasterTbl.Rows(rownum).Item("分類コード")
                        DataGridViewRow5.Item("マスタ表示名") = LoadZairyoMasterTbl.Rows(rownum).Item("マスタ表示名")
                        ' Slot 1 needs no DBNull check because blank specs were already replaced
                        ' with NullStr in the price loop.
                        DataGridViewRow5.Item("規格名1") = LoadZairyoMasterTbl.Rows(rownum).Item("規格")
                        col5kikakuFlg = False
                    Case 2
                        If IsDBNull(LoadZairyoMasterTbl.Rows(rownum).Item("規格")) Then
                            DataGridViewRow5.Item("規格名2") = NullStr      '2.31.6追加
                        Else                                               '2
                            DataGridViewRow5.Item("規格名2") = LoadZairyoMasterTbl.Rows(rownum).Item("規格")
                        End If
                    Case 3
                        If IsDBNull(LoadZairyoMasterTbl.Rows(rownum).Item("規格")) Then
                            DataGridViewRow5.Item("規格名3") = NullStr      '2.31.6追加
                        Else                                               '3
                            DataGridViewRow5.Item("規格名3") = LoadZairyoMasterTbl.Rows(rownum).Item("規格")
                        End If
                    Case 4                                                  '4
                        If IsDBNull(LoadZairyoMasterTbl.Rows(rownum).Item("規格")) Then
                            DataGridViewRow5.Item("規格名4") = NullStr      '2.31.6追加
                        Else
                            DataGridViewRow5.Item("規格名4") = LoadZairyoMasterTbl.Rows(rownum).Item("規格")
                        End If
                    Case 5
                        If IsDBNull(LoadZairyoMasterTbl.Rows(rownum).Item("規格")) Then
                            DataGridViewRow5.Item("規格名5") = NullStr      '2.31.6追加
                        Else
                            DataGridViewRow5.Item("規格名5") = LoadZairyoMasterTbl.Rows(rownum).Item("規格")
                        End If
                        DataGridViewRow5.EndEdit()
                        LoadMasTerDset.Tables("Col5MasterKikakuTbl").Rows.Add(DataGridViewRow5)
                        col5kikakuFlg = True
                End Select
                ' col2data follows every row here, unlike col1data, which changes only when a new
                ' summary row starts.
                Zai1ColCounter = Zai1ColCounter + 1
                col2data = LoadZairyoMasterTbl.Rows(rownum).Item("マスタ表示名")

            Next

            ' Adds the final partial row; if the last run filled exactly five slots, case 5
            ' already added it.
            If col5kikakuFlg = False Then
                DataGridViewRow5.EndEdit()
                LoadMasTerDset.Tables("Col5MasterKikakuTbl").Rows.Add(DataGridViewRow5)
            End If

            '成積書の材料費欄すべての要素を入れ込め、そこからデータを抜く
            '大工事の時不具合がある１行目使わないからだ
            'マスタの数にσ(sigma)を加えたもの入る件数は（最大 )  ' 材料欄の配列の数は　80
            '                     上下を足して2で割る
            'キータイプされる数字欄の最大は個数
            ' ７、　８、　９
            ' ４、　５、　６            CLR　削除　←戻す　はそれぞれそれらしい働きをするボタンをつくる  文字列を対応させる
            ' １、　２、　３         CLR
            ' ０、　00、　000      ENTER
            If CalcTblFlg = False Then
                CalcTbl = LoadMasTerDset.Tables.Add("CalcTbl")
                CalcTbl.Clear()
                CalcTbl.Columns.Add("数値1", System.Type.GetType("System.String"))
                CalcTbl.Columns.Add("数値2", System.Type.GetType("System.String"))
                CalcTbl.Columns.Add("数値3", System.Type.GetType("System.String"))
                CalcTbl.Columns.Add("数値4", System.Type.GetType("System.String"))
                CalcTblFlg = True
            End If

            DataGridViewRow5 = CalcTbl.NewRow()
            DataGridViewRow5.Item("数値1") = "7"
            DataGridViewRow5.Item("数値2") = "8"
            DataGridViewRow5.Item("数値3") = "9"
            DataGridViewRow5.Item("数値4") = "DEL"
            DataGridViewRow5.EndEdit()
            LoadMasTerDset.Tables("CalcTbl").Rows.Add(DataGridViewRow5)
            DataGridViewRow5 = CalcTbl.NewRow()
            DataGridViewRow5.Item("数値1") = "4"
            DataGridViewRow5.Item("数値2") = "5"
            DataGridViewRow5.Item("数値3") = "6"
            DataGridViewRow5.Item("数値4") = "CLR"
            DataGridViewRow5.EndEdit()
            LoadMasTerDset.Tables("CalcTbl").Rows.Add(DataGridViewRow5)
            ' The third keypad row leaves 数値4 unset, so that cell stays DBNull.
            DataGridViewRow5 = CalcTbl.NewRow()
            DataGridViewRow5.Item("数値1") = "1"
            DataGridViewRow5.Item("数値2") = "2"
            DataGridViewRow5.Item("数値3") = "3"
            DataGridViewRow5.EndEdit()
            LoadMasTerDset.Tables("CalcTbl").Rows.Add(DataGridViewRow5)
            DataGridViewRow5 = CalcTbl.NewRow()
            DataGridViewRow5.Item("数値1") = "0"
            DataGridViewRow5.Item("数値2") = "00"
            DataGridViewRow5.Item("数値3") = "000"
            DataGridViewRow5.Item("数値4") = "ENTER"
            DataGridViewRow5.EndEdit()
            LoadMasTerDset.Tables("CalcTbl").Rows.Add(DataGridViewRow5)


            ' Binding happens only after every table is complete, so the grids never show a partly
            ' built table.
            Main_F.DataGridView2.DataSource = LoadZairyoMasterTbl
            Main_F.DataGridView3.DataSource = Col5MasterZaiTbl
            Main_F.DataGridView4.DataSource = Col5MasterKikakuTbl   '2.32.0追加
            Main_F.DataGridView5.DataSource = DefBunruiMasterTbl
            '10.19.3追加

        Catch ex As Exception   'エラーがcatchの中にそのまま入ったExの被告人と最初の問題がわかる
            ' Any failure after the file checks ends the load at that point, so tables built later
            ' keep no rows from this call.
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
            Cursor.Current = Cursors.Default

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

End Module
