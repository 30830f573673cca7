' Lets the user pick another estimate database, lists its estimates, and queues chosen ones under
' new codes into shared temporary tables for a later merge. The toolbar button checks the chosen
' file and calls ReadMdb. ReadMdb fills seven tables into ImpDset, binds the estimate list to
' DataGridView1 and recreates the empty temporary tables. A double-click on a row or Button1 must
' pass ImpChk. ImpKenmei then asks for a new code and copies the header row plus the matching
' work-item, material and calculation-basis rows with the estimate code replaced. OK closes the
' form with DialogResult.OK.
Imports System.Data.OleDb

Public Class SekiImp_F
    ''' <summary>
    ''' Path of the file being imported; set by the toolbar button and used by ReadMdb to build its
    ''' connection string.
    ''' </summary>
    Dim ImpFilePath As String
    '見積マスタ
    Dim ImpKenDAdp As New OleDbDataAdapter
    '材料集計表
    Dim ImpZaiDadp As New OleDbDataAdapter
    '工事項目マスタ
    Dim ImpKoumokuDadp As New OleDbDataAdapter
    '工事項目の分類マスタ
    Dim ImpBunDadp As New OleDbDataAdapter
    '全分類マスタ
    Dim ImpBunAllDadp As New OleDbDataAdapter
    '使用されている分類コード
    Dim ImpGZaiDadp As New OleDbDataAdapter
    '計算基準
    Dim ImpKeisanKijyunDadp As New OleDbDataAdapter

    ''' <summary>
    ''' All seven tables are filled into this one DataSet; ReadMdb clears its rows before each
    ''' refill.
    ''' </summary>
    Dim ImpDset As New DataSet
    '見積マスタ
    Dim ImpKenTbl As New DataTable
    '材料集計表
    Dim ImpZaiTbl As New DataTable
    '工事項目の分類マスタ
    Dim ImpBunTbl As New DataTable
    '全分類マスタ
    Dim ImpBunAllTbl As New DataTable
    '使用されている分類コード
    Dim ImpGroupZaiTbl As New DataTable
    '計算基準
    Dim ImpkeisanKijyunTbl As New DataTable
    '工事項目マスタ
    Dim ImpKoumokuTbl As New DataTable

    ''' <summary>
    ''' True while no estimate rows are loaded; it is set on load and by KenChk, and makes SetCode
    ''' clear the selection instead of reading ImpBSource.Current.
    ''' </summary>
    Dim ImpKenZeroFlg As Boolean

    '見積マスタ用BindingSource
    Dim ImpBSource As New BindingSource

    ''' <summary>
    ''' Code of the selected source estimate; ImpKenmei copies only the detail rows whose 見積コード
    ''' equals this value.
    ''' </summary>
    Dim ImpSekisanCode As String
    Dim ImpSekisanName As String


    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Reset first so that a path from an earlier pick does not carry over into the checks
        ' below.
        ImpFilePath = Nothing
        DefFilePath = ReadINI("Main", "DefFilePath", Nothing)
        '積算ファイルが開かれてる時は積算ファイルの場所をベースに
        If DefFilePath <> Nothing Then
            ImpFilePath = Get_ImpFileName(OpenFileDialog1, MyPathfromPath(DefFilePath))

        Else
            '積算ファイルを開いてない時はC:\Esekisan\dataを初期表示に
            '積算ファイルから取り込んでいるときは積算ファイルのあった場所が初期表示
            If PathExist("C:\Esekisan\data") = True Then
                ImpFilePath = Get_ImpFileName(OpenFileDialog1, "C:\Esekisan\data")
            Else
                ImpFilePath = Get_ImpFileName(OpenFileDialog1, Nothing)
            End If
        End If

        If ImpFilePath <> Nothing Then
            If FileExist(ImpFilePath) = False Then
                MessageBox.Show("指定したファイルはありません" & vbCrLf & "存在するファイルを指定してください")
                Exit Sub
            End If
            ' Importing the currently open file into itself is refused; the paths are compared as
            ' plain strings.
            If ImpFilePath = DefFilePath Then
                MessageBox.Show(ImpFilePath & vbCrLf & "指定したファイルは現在開いてるファイルと同じです" & vbCrLf & "違うファイルを指定してください")
                Exit Sub
            End If

            If VerChk(ImpFilePath) = False Then
                MessageBox.Show("ファイルのバージョンが違います" & vbCrLf & "このファイルは開けません", "警告",
      MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Label2.Text = "インポートに指定したファイルは " & ImpFilePath

            ' A mismatch here only warns; the data stays loaded, but every import path runs ImpChk
            ' again and refuses to continue.
            ReadMdb()
            If ImpChk() = False Then
                MsgBox("インポートするマスタファイルと元のマスタファイルが一致しません" & vbCrLf &
                   "インポートするマスタファイルと元のマスタファイルとは" & vbCrLf &
                       "完全一致の必要があります" & vbCrLf &
                           "この見積ファイルはインポートできません")

            End If


        End If


    End Sub

    Public Sub ReadMdb()
        Try
            Dim ImpAccessConnection As New OleDbConnection
            '見積マスタ
            Dim ImpKensql As String
            '材料集計表
            Dim ImpZaisql As String

            Dim ImpKoumokusql As String

            Dim ImpKeisanKijyunsql As String

            Dim ImpBunsql As String

            Dim ImpBunAllsql As String

            Dim ImpGZaisql As String

            ' The connection is never opened here; each Fill call below opens it if closed and
            ' closes it again afterwards.
            ImpAccessConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ImpFilePath &
                                                ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
            '見積マスター
            ImpKensql =
            "SELECT 見積コード, 見積件名,月日, 完了Chk1, 提出先, 担当者, Memo1,ZeiFlg ,備考1 ,備考2 ,備考3,印刷月日 " &
                " FROM  見積マスタ ORDER BY 見積コード"
            '工事項目の品名マスター
            ImpKoumokusql =
                "SELECT   工事項目マスタ.*  FROM 工事項目マスタ "
            '材料集計表
            ImpZaisql =
            "SELECT   材料集計表.*  FROM 材料集計表 "

            ' ImpBunTbl keeps only codes starting with A, while ImpBunAllTbl keeps every code and
            ' is the table ImpChk compares.
            ImpBunsql = "SELECT 分類コード, 分類名 " &
                                " FROM(分類マスタ)  WHERE (分類コード LIKE 'A%') ORDER BY 分類コード"
            ImpBunAllsql = "SELECT 分類コード, 分類名 " &
                                " FROM(分類マスタ)  ORDER BY 分類コード"
            ' Grouping gives each classification code used in the material table once.
            ImpGZaisql = "SELECT   分類コード " &
                                " FROM 材料集計表 GROUP BY (分類コード) ORDER BY 分類コード "
            '計算基準

            ImpKeisanKijyunsql = "SELECT  code, 原価労務単価, 提出労務単価, 数量掛率, 単価掛率, 雑材消耗基準, 交通運搬費掛率, 諸経費, 諸経費掛率, " &
"消費税, 消費税掛率, 掛率名1, 掛率名2, 掛率名3, 掛率1CHK, 掛率2CHK, 掛率3CHK, 見積コード " &
                                " FROM 計算基準 "


            ImpKenDAdp = New OleDbDataAdapter(ImpKensql, ImpAccessConnection)
            ImpZaiDadp = New OleDbDataAdapter(ImpZaisql, ImpAccessConnection)
            ImpBunDadp = New OleDbDataAdapter(ImpBunsql, ImpAccessConnection)
            ImpBunAllDadp = New OleDbDataAdapter(ImpBunAllsql, ImpAccessConnection)
            ImpKoumokuDadp = New OleDbDataAdapter(ImpKoumokusql, ImpAccessConnection)
            ImpGZaiDadp = New OleDbDataAdapter(ImpGZaisql, ImpAccessConnection)
            ImpKeisanKijyunDadp = New OleDbDataAdapter(ImpKeisanKijyunsql, ImpAccessConnection)

            ' Clear empties the rows of the tables from a previous load, so picking a second file
            ' replaces the data rather than appending to it.
            ImpDset.Clear()

            ImpKenDAdp.Fill(ImpDset, "kenTbl")
            ImpZaiDadp.Fill(ImpDset, "Zaitbl")
            ImpBunDadp.Fill(ImpDset, "BunTbl")
            ImpBunAllDadp.Fill(ImpDset, "BunAllTbl")
            ImpGZaiDadp.Fill(ImpDset, "GroupZaiTbl")
            ImpKoumokuDadp.Fill(ImpDset, "KoumokuTbl")
            ImpKeisanKijyunDadp.Fill(ImpDset, "KeisankijyunTbl")

            ' These names differ in case from the ones passed to Fill, for example Zaitbl and
            ' ZaiTbl; DataSet lookup ignores case when only one table matches, so both resolve to
            ' the same table.
            ImpKenTbl = ImpDset.Tables("kenTbl")
            ImpZaiTbl = ImpDset.Tables("ZaiTbl")
            ImpBunTbl = ImpDset.Tables("BunTbl")
            ImpBunAllTbl = ImpDset.Tables("BunAllTbl")
            ImpGroupZaiTbl = ImpDset.Tables("GroupZaiTbl")
            ImpKoumokuTbl = ImpDset.Tables("KoumokuTbl")
            ImpkeisanKijyunTbl = ImpDset.Tables("KeisankijyunTbl")

            ' The grid is detached and refreshed before rebinding, so columns from the previous
            ' binding are rebuilt.
            DataGridView1.DataSource = Nothing
            DataGridView1.Refresh()

            ImpBSource.DataSource = ImpDset
            ImpBSource.DataMember = "kentbl"


            DataGridView1.DataSource = ImpBSource
            ' KenChk must run before SetCode so the empty-list flag matches the table just loaded.
            KenChk()

            With DataGridView1
                .ScrollBars = ScrollBars.Vertical
                .ColumnHeadersHeight = 25
                .BorderStyle = BorderStyle.FixedSingle
                .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray
                .RowHeadersVisible = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect

                ' Column indexes follow the SELECT order of ImpKensql: 0 code, 1 name, 2 date, 3
                ' 完了Chk1, 4 提出先. Reordering the query shifts widths, visibility and the date
                ' format.
                .Columns(0).Width = 90
                .Columns(1).Width = 400
                .Columns(2).Width = 110

                .Columns(3).Visible = False
                .Columns(4).Visible = False

                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns(2).DefaultCellStyle.Format = "  yyyy/MM/dd"

                .ReadOnly = True
                .Width = 600
                .Height = 385
                .AllowUserToResizeRows = False
                .AllowUserToResizeColumns = False
                .AllowUserToAddRows = False
                '降順
                .Sort(.Columns(2), System.ComponentModel.ListSortDirection.Descending)

            End With
            ' Runs after the descending date sort, so the code and name come from whichever row is
            ' current once the newest estimates are on top.
            SetCode()
            'merge用テンポラリテーブル　空で作成
            TmpImpKenTbl = ImpKenTbl.Clone
            TmpImpkoumokuTbl = ImpKoumokuTbl.Clone
            TmpImpZaiTbl = ImpZaiTbl.Clone
            TmpImpKeisankijyunTbl = ImpkeisanKijyunTbl.Clone

        Catch ex As Exception
            ' The message, stack trace and failing method are handed to ErrMsg; any table not yet
            ' filled stays as it was.
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' An empty queue only warns; DialogResult.OK is still returned.
        If TmpImpKenTbl.Rows.Count = 0 Then
            MsgBox("インポートする件数がありませんでした")
            'OKなら、ボリュームチェックでOKするからExit は不要
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        Me.Dispose()

        '処理終了したら<mergeフォームでdispose>
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SekiImp_F_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "現在開いているファイルは " & DefFilePath
        Label2.Text = ""

        ToolStrip1.Text = ""
        Label3.Text = ""
        ToolStripStatusLabel1.Text = ""
        ' Starting as True means SetCode clears the code and status text until a file with
        ' estimates has been loaded.
        ImpKenZeroFlg = True

    End Sub


    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentDoubleClick

    End Sub

    Private Sub DataGridView1_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
        ' A double-click on the column header has RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        If ImpChk() = False Then
            MsgBox("インポートするマスタファイルと元のマスタファイルが一致しません" & vbCrLf &
               "インポートするマスタファイルと元のマスタファイルとは" & vbCrLf &
                   "完全一致の必要があります" & vbCrLf &
                       "この見積ファイルはインポートできません")
            Exit Sub
        End If

        ImpKenmei()
    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        SetCode()
    End Sub

    ''' <summary>
    ''' Returns True only when each row of ImpBunAllTbl has a DataGridView2 row with the same 分類コード
    ''' and the same 分類名. The inner loop stops at the first grid row whose code matches. The flag
    ''' stays True only if the loop exits there with equal names, because a pass that runs to the
    ''' end leaves it False. The outer loop stops at the first failure. An empty ImpBunAllTbl or an
    ''' empty DataGridView2 gives False.
    ''' </summary>
    Private Function ImpChk() As Boolean
        Const sColName As String = "分類コード"
        Const sColName2 As String = "分類名"
        '使用しているマスターに分類コードがない時にインポートする事があるので、
        '使用マスクに分類コードが存在しない時も、インポート可能なように、チェックを外す

        With DataGridView2
            Dim cntState As Boolean = False
            If ImpBunAllTbl.Rows.Count <> 0 Then

                For Each dr As DataRow In ImpBunAllTbl.Rows
                    '' スプレッドの行数分繰り返し
                    For Each row As DataGridViewRow In .Rows
                        If dr(sColName) = row.Cells(sColName).Value Then
                            If dr(sColName2) = row.Cells(sColName2).Value Then
                                cntState = True
                                Exit For
                            Else
                                cntState = False
                                Exit For
                            End If
                        Else
                            cntState = False
                        End If
                        cntState = False
                    Next
                    ' Example: the file has A01 foo and A02 bar, and the grid has A01 foo and A02
                    ' baz. A01 sets True, A02 finds its code with a different name and sets False,
                    ' so the loop stops and the result is False.
                    If cntState = False Then
                        Exit For
                    End If
                Next
            End If

            If cntState = True Then
                Return True
            Else
                Return False
            End If
        End With

    End Function

    ''' <summary>
    ''' ImpSekisanCode is refreshed only here, on load, on a grid click and at the start of ImpKenmei. ImpKenmei copies detail
    ''' rows by this code, not by ImpBSource.Current.
    ''' </summary>
    Private Sub SetCode()
        ' With no estimate rows there is no current row to read, so the code, name and status text
        ' are cleared.
        If ImpKenZeroFlg = True Then
            ToolStripStatusLabel1.Text = Nothing
            ImpSekisanCode = Nothing
            ImpSekisanName = Nothing

        Else
            ImpSekisanCode = ImpBSource.Current("見積コード")
            ImpSekisanName = ImpBSource.Current("見積件名")
            ToolStripStatusLabel1.Text = "件名【 " & ImpSekisanName & " 】"

        End If

    End Sub

    Sub KenChk()
        ' An empty estimate table sets the flag that keeps SetCode from reading a current row.
        If ImpKenTbl.Rows.Count = 0 Then
            ImpKenZeroFlg = True
        Else
            ImpKenZeroFlg = False

        End If
    End Sub


    Sub ImpKenmei()

        Dim ImpKenmeiCode As String

        Dim PrgMax As Long
        Dim PrgCnt As Long

        ToolStripProgressBar1.Value = 0
        SetCode()

        ' The dialog is filled from the grid's current row, while the detail copying below filters
        ' by ImpSekisanCode, which SetCode has just refreshed from the same row.
        NewKenmei.TextBox1.Text = ImpBSource.Current("見積コード")
        NewKenmei.TextBox2.Text = ImpBSource.Current("見積件名")
        NewKenmei.ComboBox1.Text = ImpBSource.Current("提出先").ToString
        NewKenmei.ComboBox2.Text = ImpBSource.Current("担当者").ToString
        ' A null date in the source opens the calendar on today's date.
        If IsDBNull(ImpBSource.Current("月日")) Then
            NewKenmei.MonthCalendar1.SetDate(Date.Today)
        Else
            NewKenmei.MonthCalendar1.SetDate(ImpBSource.Current("月日"))
        End If
        NewKenmei.StartPosition = FormStartPosition.CenterParent

        NewKenmei.Height = 270

        If NewKenmei.ShowDialog = DialogResult.OK Then
            ImpKenmeiCode = NewKenmei.TextBox1.Text
            'マージ予定の見積コードは異なっている必要がある
            If TmpImpKenTbl.Rows.Count <> 0 Then
                For Each row In TmpImpKenTbl.Rows
                    If row("見積コード") = ImpKenmeiCode Then
                        MsgBox("この見積コードは先に、インポート予定です" & vbCrLf &
                               "見積コードを再度指定してください")
                        Exit Sub
                    End If
                Next
            End If
            ' The header row takes the code, name, recipient, person in charge and date from the
            ' dialog, not from the source row.
            Dim Record = TmpImpKenTbl.NewRow
            Record("見積コード") = ImpKenmeiCode
            Record("見積件名") = NewKenmei.TextBox2.Text
            Record("提出先") = NewKenmei.ComboBox1.Text
            Record("担当者") = NewKenmei.ComboBox2.Text

            Record("月日") = NewKenmei.MonthCalendar1.SelectionRange.Start

            ' An imported estimate always starts with 完了Chk1 False, whatever the source value was.
            Record("完了Chk1") = False

            ' Remarks, memo, print date and tax flag are copied unchanged from the source row.
            Record("備考1") = ImpBSource.Current("備考1")
            Record("備考2") = ImpBSource.Current("備考2")
            Record("備考3") = ImpBSource.Current("備考3")
            Record("Memo1") = ImpBSource.Current("Memo1")
            Record("印刷月日") = ImpBSource.Current("印刷月日")
            Record("ZeiFlg") = ImpBSource.Current("ZeiFlg")
            TmpImpKenTbl.Rows.Add(Record)


            '工事項目マスタ　見積コード以外維持でコピー
            If ImpKoumokuTbl.Rows.Count <> 0 Then
                ' Each work item keeps its 工事項目コード, so copied material rows, which also keep that
                ' code, still point to their work items under the new estimate code.
                For Each row As DataRow In ImpKoumokuTbl.Rows
                    If row("見積コード") = ImpSekisanCode Then

                        Dim Record2 = TmpImpkoumokuTbl.NewRow
                        Record2("工事項目コード") = row("工事項目コード")
                        Record2("Node") = row("Node")
                        Record2("見積コード") = ImpKenmeiCode
                        Record2("工事項目") = row("工事項目")
                        Record2("工事項目順番") = row("工事項目順番")
                        Record2("完了Chk") = row("完了Chk")
                        Record2("数量") = row("数量")
                        Record2("単位") = row("単位")
                        Record2("備考") = row("備考")
                        Record2("Adddate") = row("Adddate")
                        Record2("更新原価単価") = row("更新原価単価")
                        Record2("更新提出単価") = row("更新提出単価")

                        TmpImpkoumokuTbl.Rows.Add(Record2)


                    End If
                Next

            End If

            'SelKenCodeの行を抜き出し
            PrgMax = ImpZaiTbl.Rows.Count
            PrgCnt = 0

            If ImpZaiTbl.Rows.Count <> 0 Then
                For Each row As DataRow In ImpZaiTbl.Rows
                    ' Progress counts every material row scanned, not only matches. With 200 rows,
                    ' the 50th gives CInt(50 / 200 * 100) = 25. The row-count check above keeps
                    ' PrgMax from being zero in this division.
                    PrgCnt = PrgCnt + 1
                    'プログレスバーの値を設定します
                    ToolStripProgressBar1.Value = CInt((PrgCnt / PrgMax) * 100)
                    ' Only rows of the source estimate are copied, with 見積コード replaced by the new
                    ' code and every other listed column kept.
                    If row("見積コード") = ImpSekisanCode Then
                        Dim RecordMerge = TmpImpZaiTbl.NewRow


                        '見積コードはインポート先へ変更
                        RecordMerge("見積コード") = ImpKenmeiCode
                        RecordMerge("工事項目コード") = row("工事項目コード")
                        RecordMerge("材料番号") = row("材料番号")
                        RecordMerge("分類コード") = row("分類コード")
                        RecordMerge("材料名") = row("材料名")
                        RecordMerge("規格") = row("規格")
                        RecordMerge("原価数量") = row("原価数量")
                        RecordMerge("単位") = row("単位")
                        RecordMerge("原価単価") = row("原価単価")
                        RecordMerge("工量") = row("工量")
                        RecordMerge("提出数量") = row("提出数量")
                        RecordMerge("提出単価") = row("提出単価")
                        RecordMerge("備考") = row("備考")
                        RecordMerge("Chk") = row("Chk")


                        TmpImpZaiTbl.Rows.Add(RecordMerge)
                    End If

                Next

            End If
            '計算基準マスタ　見積コード以外維持でコピー
            If ImpkeisanKijyunTbl.Rows.Count <> 0 Then
                ' Calculation-basis rows of the source estimate are copied with their own code
                ' column kept and 見積コード replaced.
                For Each row As DataRow In ImpkeisanKijyunTbl.Rows
                    If row("見積コード") = ImpSekisanCode Then
                        Dim RecordMerge4 = TmpImpKeisanKijyunTbl.NewRow


                        RecordMerge4("code") = row("code")
                        RecordMerge4("原価労務単価") = row("原価労務単価")
                        RecordMerge4("提出労務単価") = row("提出労務単価")
                        RecordMerge4("数量掛率") = row("数量掛率")
                        RecordMerge4("単価掛率") = row("単価掛率")
                        RecordMerge4("雑材消耗基準") = row("雑材消耗基準")
                        RecordMerge4("交通運搬費掛率") = row("交通運搬費掛率")
                        RecordMerge4("諸経費") = row("諸経費")
                        RecordMerge4("諸経費掛率") = row("諸経費掛率")
                        RecordMerge4("消費税") = row("消費税")
                        RecordMerge4("消費税掛率") = row("消費税掛率")
                        RecordMerge4("掛率名1") = row("掛率名1")
                        RecordMerge4("掛率名2") = row("掛率名2")
                        RecordMerge4("掛率名3") = row("掛率名3")
                        RecordMerge4("掛率1CHK") = row("掛率1CHK")
                        RecordMerge4("掛率2CHK") = row("掛率2CHK")
                        RecordMerge4("掛率3CHK") = row("掛率3CHK")
                        'インポート先へ変更
                        RecordMerge4("見積コード") = ImpKenmeiCode

                        TmpImpKeisanKijyunTbl.Rows.Add(RecordMerge4)

                    End If
                Next
            End If


            Label3.Text = "現在、インポートされた件数は、" & TmpImpKenTbl.Rows.Count & " 件です"
            MsgBox("1件インポートしました")
            ' After the bar is reset, the grid's current row is colored aqua to mark that estimate
            ' as queued.
            ToolStripProgressBar1.Value = 0

            'インポートしたレコードを水色で表示
            DataGridView1.CurrentRow.DefaultCellStyle.BackColor = Color.Aqua
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' With no rows in the grid nothing is imported, but the count label below is still
        ' refreshed.
        If DataGridView1.Rows.Count <> 0 Then
            If ImpChk() = False Then
                MsgBox("インポートするマスタファイルと元のマスタファイルが一致しません" & vbCrLf &
                   "インポートするマスタファイルと元のマスタファイルとは" & vbCrLf &
                       "完全一致の必要があります" & vbCrLf &
                           "この見積ファイルはインポートできません")
                Exit Sub
            End If

            ImpKenmei()
        End If
        ' The label shows both the number of queued estimates and the number of material rows
        ' copied for them.
        Label3.Text = "現在、インポートされた件数は、" & TmpImpKenTbl.Rows.Count & " 件です" & vbCrLf & "インポートされたレコードは " & TmpImpZaiTbl.Rows.Count & " レコードです"

    End Sub

    Private Sub SekiImp_F_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        MonChk(Me)
    End Sub

    Private Sub SekiImp_F_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Runs on every close, whether through OK or Cancel, and disposes the four temporary
        ' tables.
        TmpImpKenTbl.Dispose()
        TmpImpkoumokuTbl.Dispose()
        TmpImpZaiTbl.Dispose()
        TmpImpKeisankijyunTbl.Dispose()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        HelpShow(1205, "")
    End Sub
End Class
