' Builds and edits the expense rows of one construction item in an estimate. It loads the item's
' rows from 材料集計表 together with the expense and category masters. It then removes the item's
' variable expense rows (codes of five or more characters), adds one row per master entry flagged
' 使用, and prices each row from a calculation basis and a rate. Load runs ReadMdb, DataGridIni and
' SetAutoKeiData in that order, and each step depends on the one before it. Later cell edits,
' Button1 and row deletion recompute prices through SyokeihiCalc and SumCalc. Nothing reaches the
' database until OK, which pushes all pending inserts, edits and deletions through ZaiKeiDadp.
Imports System.Data.OleDb
Imports System.Windows.Forms.DataGridViewCell
Public Class AutoCalcKei
    Private AcCalcFlg As Boolean
    ''' <summary>
    ''' Holds the four tables filled in ReadMdb. It is disposed when the form closes through OK or
    ''' Cancel.
    ''' </summary>
    Private Dset As New DataSet
    Private KeiMasDadp As New OleDb.OleDbDataAdapter
    ''' <summary>
    ''' This is the only adapter that writes back. OK_Button_Click attaches a command builder to it
    ''' and calls Update on ZaiKeiTbl.
    ''' </summary>
    Private ZaiKeiDadp As New OleDb.OleDbDataAdapter
    Private BuMasDadp As New OleDb.OleDbDataAdapter
    Private AllzaikeiDAdp As New OleDb.OleDbDataAdapter
    Private KeiMasTbl As New DataTable
    Private ZaikeiTbl As New DataTable
    Private BuMasTbl As New DataTable
    Private AllZaisumTbl As New DataTable
    Private KeiMasBsce As New BindingSource
    Private ZaiKeiBsce As New BindingSource
    Private cn As New OleDb.OleDbConnection
    ''' <summary>
    ''' Base totals for basis A, and the starting values of the running totals for bases C and D.
    ''' Load parses them from the Label1/Label2 text, which holds the whole-estimate sums when
    ''' AllSumCalcFlg is set.
    ''' </summary>
    Private ZaiGenSum As Integer
    Private ZaiTeiSum As Integer
    ''' <summary>
    ''' Read from the KeiBunrui/Keta INI key, with a default of 100. It is passed as the third
    ''' argument to Kake for bases A, B and C; basis D passes 1 instead.
    ''' </summary>
    Private KetaSet As Single
    ''' <summary>
    ''' Default ratio shown in 単価掛率 for rows whose two unit prices are both zero. Load parses it
    ''' from Label20.
    ''' </summary>
    Private TanKake As Single
    ''' <summary>
    ''' Whole-estimate quantity×price sums minus this item's own rows, so the item's expense rows
    ''' are not counted in their own base.
    ''' </summary>
    Private AllZaiGenSum As Integer
    Private AllZaiTeiSum As Integer
    ''' <summary>
    ''' Quantity×price sums of this item's rows as loaded. They are subtracted from the
    ''' whole-estimate sums.
    ''' </summary>
    Private NowGenKeiSum As Integer
    Private NowTeiKeiSum As Integer
    ''' <summary>
    ''' Sum of 原価数量×工量 over the whole estimate. It is not reduced by this item. It is shown in
    ''' Label3 in whole-estimate mode and multiplies Label5/Label6 for basis B.
    ''' </summary>
    Private AllKouSumA As Single
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '   削除関連を追加（４月６日） 
        Dim cb As New OleDb.OleDbCommandBuilder        'コマンドビルダオブジェクトの作成
        Try
            ' With estimate-wide totals, a Z010A row in another item would be counted again, so
            ' the user is warned. Saving still proceeds after the message.
            If AllSumCalcFlg Then
                ' 分類コードが諸経費の項目数を数える関数      A38-x0 
                Dim kensuu As Integer
                kensuu = Allkeisumchk()
                If kensuu > 0 Then
                    MsgBox("この見積件名内で少なくとも諸経費と言う分類コードが　" & kensuu & "件あります" & vbCrLf & "今回経費を見積全体で計算しているので、計算が重複する可能性があります")
                End If
            End If

            '経費のチェック――どちらか片方がブランクなら両方をブランクに（５月３０日）
            For Each row In ZaiKeiBsce
                If Not IsDBNull(row("原価単価")) Then
                    If row("原価単価") = 0 Then
                        row("原価単価") = DBNull.Value
                    End If
                Else
                    row("原価単価") = DBNull.Value
                End If
                If Not IsDBNull(row("提出単価")) Then
                    If row("提出単価") = 0 Then
                        row("提出単価") = DBNull.Value
                    End If
                Else
                    row("提出単価") = DBNull.Value
                End If
            Next
            ' Commits any edit still pending on the current row to its DataRow before Update.
            ' Without this, that change would not be written.
            ZaiKeiBsce.EndEdit()
            ' The command builder derives INSERT, UPDATE and DELETE from ZaiKeiDadp's SELECT.
            ' Update then writes the rows added in SetAutoKeiData, edited prices, and the rows
            ' removed by RemoveCurrent or the delete menu.
            cb.DataAdapter = ZaiKeiDadp                           'コマンドビルダオブジェクトを「Ｚａｉｋｅｉテーブル」でインスタンス化
            ZaiKeiDadp.Update(Dset, "ZaiKeiTbl")
            Me.DialogResult = Windows.Forms.DialogResult.OK '値を統合してで戻る
            Dset.Dispose()
            Me.Close()
        Catch ex As Exception
            ' If the save throws, DialogResult is never set and the form stays open after the
            ' error is reported.
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
    ' 分類コードが「諸経費」の項目が「今計算中の工事項目」以外に幾つあるかを数える関数    A38-x0 
    Public Function Allkeisumchk() As Integer
        ' The function name doubles as the counter. The result is 0 when the whole-estimate table
        ' is empty or no row matches.
        Allkeisumchk = 0
        If AllZaisumTbl.Rows.Count <> 0 Then
            For Each myRow1 As DataRow In AllZaisumTbl.Rows
                If Not IsDBNull(myRow1("分類コード")) Then
                    ' Rows with a null code are skipped. 工事項目コード is compared as a number against
                    ' KoumokuCode, so this item's own row is excluded; e.g. Z010A rows in items 1,
                    ' 2 and 5 while editing item 2 give 2.
                    If myRow1("分類コード") = "Z010A" AndAlso _
                                                myRow1("工事項目コード") <> CDbl(KoumokuCode) Then
                        Allkeisumchk += 1
                    End If
                End If
            Next
        End If
        Return Allkeisumchk
    End Function
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' No Update runs, so the removals and additions made in SetAutoKeiData are dropped along
        ' with the DataSet.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Dset.Dispose()
        Me.Close()
    End Sub
    Private Sub AutoCalcKei_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        KetaSet = CSng(INI.ReadINI("KeiBunrui", "Keta", CStr(100)))

        Try
            ' Restores the size saved in FormClosing. The current size is used as the default when
            ' no INI entry exists.
            Me.Height = CInt(INI.ReadINI("AutoCalcKei", "Height", CStr(Me.Height)))
            Me.Width = CInt(INI.ReadINI("AutoCalcKei", "Width", CStr(Me.Width)))
            ' ReadMdb must run first. It fills the tables, binds the grid and computes the totals
            ' that the labels and SetAutoKeiData read.
            ReadMdb()
            ' Only whole-estimate mode overwrites Label1–Label3. Otherwise they keep the text they
            ' already hold when Load runs.
            If AllSumCalcFlg Then
                Label1.Text = CStr(AllZaiGenSum.ToString("#,##0"))
                Label2.Text = CStr(AllZaiTeiSum.ToString("#,##0"))
                Label3.Text = CStr(AllKouSumA.ToString("#,0.00"))
            End If
            ' The base totals are parsed back from the formatted label text, so the labels are
            ' their source in both modes.
            ZaiGenSum = CInt(Label1.Text)
            ZaiTeiSum = CInt(Label2.Text)

            TanKake = CSng(Label20.Text)
            AcCalcFlg = False
            Button1.Enabled = False
            Label21.Visible = False
            ' DataGridIni adds the unbound columns that SetAutoKeiData writes into, so it must run
            ' first.
            DataGridIni()
            SetAutoKeiData()

            '掛率が無限大（何かを割って０）の場合は１とする
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.Cells("単価掛率").Value.ToString = Single.PositiveInfinity.ToString Then
                    row.Cells("単価掛率").Value = 1
                End If
            Next
            AcCalcFlg = True
            ' In whole-estimate mode the timer toggles Label21 every 500 ms, so the label blinks;
            ' otherwise Label21 stays hidden.
            Timer1.Interval = 500
            If AllSumCalcFlg Then
                Timer1.Enabled = True
            Else
                Timer1.Enabled = False
            End If
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
    '   DataTableに必要なデータを取り込む
    Private Sub ReadMdb()
        Dset.Clear()                                      'データセットを空にする
        Try
            '   データベースに接続する
            cn = New OleDb.OleDbConnection _
            ("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _
            DefFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
            Dim KeiMas As String = _
                           "SELECT 経費マスタ.* FROM 経費マスタ ORDER BY     分類コード, 順番"
            ' 分類コード > 'C' is a text comparison, so only codes that sort after C are loaded for
            ' this item.
            Dim ZaiKei As String = _
                           " SELECT 見積コード, 工事項目コード, 分類コード, ID, 材料番号, 材料名, 規格,  " & _
                           " 原価数量, 単位, 原価単価,  提出数量, 提出単価,工量, 備考, Chk " & _
                           " FROM(材料集計表)  WHERE (見積コード = ?) AND " & _
                           "(工事項目コード = ?)  AND (分類コード > 'C') ORDER BY     分類コード, 材料番号"

            Dim BuMas As String = _
                                "SELECT 分類マスタ.* FROM 分類マスタ ORDER BY     分類コード"

            ' Same columns with no item condition: every row of the estimate. These rows feed the
            ' whole-estimate totals and the Z010A count.
            Dim AllZaiRead As String = " SELECT 見積コード, 工事項目コード, 分類コード, ID, 材料番号, 材料名, 規格,  " & _
                          " 原価数量, 単位, 原価単価,  提出数量, 提出単価,工量, 備考, Chk " & _
                          " FROM(材料集計表)  WHERE (見積コード = ?) ORDER BY     分類コード, 材料番号"


            '   DataAdapterの設定。分類マスタはこのフォームでは変更しないのてイベントの指定なし。
            KeiMasDadp = New OleDb.OleDbDataAdapter(KeiMas, cn)
            ZaiKeiDadp = New OleDb.OleDbDataAdapter(ZaiKei, cn)
            ' OleDb parameters are positional, so they must be added in the order of the ? marks:
            ' estimate code first, then item code. Concatenating "" turns a Nothing code into an
            ' empty string.
            ZaiKeiDadp.SelectCommand.Parameters.AddWithValue("見積コード", SekisanCode & "")
            ZaiKeiDadp.SelectCommand.Parameters.AddWithValue("工事項目コード", CDbl(KoumokuCode))
            BuMasDadp = New OleDb.OleDbDataAdapter(BuMas, cn)
            AllzaikeiDAdp = New OleDb.OleDbDataAdapter(AllZaiRead, cn)
            AllzaikeiDAdp.SelectCommand.Parameters.AddWithValue("見積コード", SekisanCode & "")

            'データベーステーブルデータをDataTableにコピー
            AllzaikeiDAdp.Fill(Dset, "AllZaisumTbl")
            KeiMasDadp.Fill(Dset, "KeiMasTbl")
            ZaiKeiDadp.Fill(Dset, "ZaiKeiTbl")
            BuMasDadp.Fill(Dset, "BuMasTbl")
            'データセットのコピーをDataTableとしてアクセス用変数にコピー        
            KeiMasTbl = Dset.Tables("KeiMasTbl")
            ZaikeiTbl = Dset.Tables("ZaiKeiTbl")
            BuMasTbl = Dset.Tables("BuMasTbl")
            AllZaisumTbl = Dset.Tables("AllZaisumTbl")

            '   BindingSourceの設定
            KeiMasBsce.DataSource = Dset                        'BindingSourceにデータセットの接続                          
            KeiMasBsce.DataMember = "KeiMasTbl"                 'DataTableを指定
            ZaiKeiBsce.DataSource = Dset                        'BindingSourceにデータセットの接続        
            ZaiKeiBsce.DataMember = "ZaiKeiTbl"                 'DataTableを指定
            ' Binding here lets the grid generate the 15 bound columns in SELECT order before
            ' DataGridIni appends the rest.
            DataGridView1.DataSource = ZaiKeiBsce               'データソース＝DataGridView1  

            NowGenKeiSum = 0                                'この行の計算開始時の経費の合計をゼロクリア
            NowTeiKeiSum = 0
            '   この行の既存の経費を読み取る
            If ZaikeiTbl.Rows.Count <> 0 Then
                ' Sums quantity×unit price over this item's loaded rows. The Integer total is
                ' converted back after each addition, so fractions round at every step.
                For Each myRow1 As DataRow In ZaikeiTbl.Rows
                    If Not IsDBNull(myRow1("原価数量")) _
                                And Not IsDBNull(myRow1("原価単価")) Then
                        NowGenKeiSum += myRow1("原価数量") * myRow1("原価単価")        '既存の原価数量×単価の和を求める
                    End If
                    If Not IsDBNull(myRow1("提出数量")) _
                                              And Not IsDBNull(myRow1("提出単価")) Then
                        NowTeiKeiSum += myRow1("提出数量") * myRow1("提出単価")        '既存の提出数量×単価の和を求める
                    End If
                Next
            End If
            AllZaiGenSum = 0                                '見積全体の原価数量×単価の和をゼロクリア
            AllZaiTeiSum = 0
            AllKouSumA = 0
            '   見積全体の原価合計を求める
            If AllZaisumTbl.Rows.Count <> 0 Then
                ' Computes the same sums over the whole estimate. AllKouSumA, the 原価数量×工量 total,
                ' is kept as a Single.
                For Each myRow2 As DataRow In AllZaisumTbl.Rows
                    If Not IsDBNull(myRow2("原価数量")) _
                                And Not IsDBNull(myRow2("原価単価")) Then
                        AllZaiGenSum += myRow2("原価数量") * myRow2("原価単価")        '既存の原価数量×単価の和を求める
                    End If
                    If Not IsDBNull(myRow2("提出数量")) _
                                             And Not IsDBNull(myRow2("提出単価")) Then
                        AllZaiTeiSum += myRow2("提出数量") * myRow2("提出単価")        '既存の提出数量×単価の和を求める
                    End If
                    If Not IsDBNull(myRow2("原価数量")) _
                                And Not IsDBNull(myRow2("工量")) Then
                        AllKouSumA += (myRow2("原価数量") * myRow2("工量"))        '既存の原価数量×工量の和を求める
                    End If
                Next
            End If
            ' Subtracting this item's share gives a base without its own rows; e.g. an estimate
            ' total of 1,200,000 with 200,000 from this item leaves 1,000,000.
            AllZaiGenSum -= NowGenKeiSum
            AllZaiTeiSum -= NowTeiKeiSum

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
    '   DataGridVew1の列の設定
    Private Sub DataGridIni()

        Try
            With DataGridView1
                ' Five unbound columns are appended after the 15 bound ones, at indexes 15–19.
                ' They hold 分類名, 単価掛率, 掛率1, 計算基準 and 掛率3, which are not stored in 材料集計表.
                .Columns.Add("", "")
                .Columns.Add("", "")
                .Columns.Add("", "")
                .Columns.Add("", "")
                .Columns.Add("", "")
                With .Columns
                    ' Items 0–14 must match the column order of the ZaiKei SELECT. Reordering that
                    ' query would give the columns the wrong names.
                    .Item(0).Name = "見積コード"
                    .Item(1).Name = "工事項目コード"
                    .Item(2).Name = "分類コード"
                    .Item(3).Name = "ID"
                    .Item(4).Name = "材料番号"
                    .Item(5).Name = "材料名"
                    .Item(6).Name = "規格"
                    .Item(7).Name = "原価数量"
                    .Item(8).Name = "単位"
                    .Item(9).Name = "原価単価"
                    .Item(10).Name = "提出数量"
                    .Item(11).Name = "提出単価"
                    .Item(12).Name = "工量"
                    .Item(13).Name = "備考"
                    .Item(14).Name = "Chk"
                    .Item(15).Name = "分類名"
                    .Item(16).Name = "単価掛率"
                    .Item(17).Name = "掛率1"
                    .Item(18).Name = "計算基準"
                    .Item(19).Name = "掛率3"
                End With
                With DataGridView1
                    .Width = 807
                    .ColumnHeadersHeight = 25
                    .BorderStyle = BorderStyle.FixedSingle
                    .RowHeadersVisible = True
                    .RowHeadersWidth = 20
                    .ReadOnly = False  'データ変更可
                    .AllowUserToResizeRows = False
                    .AllowUserToResizeColumns = False
                    .AllowUserToAddRows = False
                    .ColumnHeadersHeightSizeMode = _
                             DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                    .RowHeadersWidthSizeMode = _
                             DataGridViewRowHeadersWidthSizeMode.DisableResizing
                    .ColumnHeadersDefaultCellStyle.Alignment = _
                             DataGridViewContentAlignment.MiddleCenter
                    With .Columns("見積コード")
                        .Visible = False
                    End With
                    With .Columns("工事項目コード")
                        .Visible = False
                    End With
                    With .Columns("分類コード")
                        .Width = 70
                        .ReadOnly = True
                        .Visible = False
                    End With
                    With .Columns("ID")
                        .Visible = False
                    End With
                    With .Columns("材料番号")
                        .HeaderText = "No"
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Width = 30
                        .ReadOnly = True
                    End With
                    With .Columns("材料名")
                        .HeaderText = "経費名"
                        .Width = 180
                    End With
                    With .Columns("規格")
                        .Visible = False
                    End With
                    ' Quantity is read-only, and SetAutoKeiData sets it to 1 on every row it adds.
                    With .Columns("原価数量")
                        .HeaderText = "数量"
                        .Width = 40
                        .DefaultCellStyle.Format = "#,0.##"
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        .ReadOnly = True
                    End With
                    With .Columns("単位")
                        .Width = 40
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .ReadOnly = True
                    End With
                    With .Columns("原価単価")
                        .Width = 85
                        .DefaultCellStyle.Format = "#,0.##"
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End With
                    With .Columns("提出数量")
                        .HeaderText = "数量"
                        .Width = 40
                        .DefaultCellStyle.Format = "#,0.##"
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        .ReadOnly = True
                        .Visible = False
                    End With
                    With .Columns("提出単価")
                        .Width = 85
                        .DefaultCellStyle.Format = "#,0.##"
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End With
                    With .Columns("工量")
                        .Width = 65
                        .DefaultCellStyle.Format = "#,0.##" '表示書式
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Visible = False
                    End With

                    With .Columns("備考")
                        .Width = 150
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        ' DisplayIndex only changes the screen order. Code still finds columns by
                        ' Name.
                        .DisplayIndex = 15
                    End With
                    With .Columns("Chk")
                        .Width = 220
                        .Visible = False
                    End With
                    With .Columns("分類名")
                        .HeaderText = "分類名"
                        .Width = 110
                        .ReadOnly = True
                        .DisplayIndex = 5
                    End With
                    With .Columns("単価掛率")
                        .HeaderText = "単価掛率"
                        .Width = 65
                        .DefaultCellStyle.Format = "#,0.00"
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Visible = True
                        .DisplayIndex = 14
                    End With
                    With .Columns("掛率1")
                        .HeaderText = "掛率1"
                        .Visible = False
                    End With
                    With .Columns("計算基準")
                        .HeaderText = "計算基準"
                        .Visible = False
                    End With
                    With .Columns("掛率3")
                        .HeaderText = "掛率3"
                        .Visible = False
                    End With
                End With
                '   ソートモードを「プログラム」に設定
                '    DataGridVew1のレコードを変更した時に行が動かなくする
                For Each col As DataGridViewColumn In .Columns
                    col.SortMode = DataGridViewColumnSortMode.Programmatic
                Next

            End With
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Totals the unit prices of the grid rows, ignoring quantity. Label14/15 plus these sums give
    ''' the item totals in Label18/19, copied to Label10/11, and adding ZaiGenSum/ZaiTeiSum gives
    ''' Label12/13. E.g. Label14 30,000, grid 70,000 and ZaiGenSum 1,000,000 give 100,000 and
    ''' 1,100,000. It ends by recoloring cells through BackColSet.
    ''' </summary>
    Private Sub SumCalc()
        Try
            '  この項目の既存の原価単価と提出単価の和を求める
            Dim GenHap, TeiHap As Integer
            GenHap = 0                                            'DataGridView内合計をゼロクリア
            TeiHap = 0
            For Each row As DataGridViewRow In DataGridView1.Rows     'DataGridView内をスキャンします
                If Not IsDBNull(row.Cells("原価単価").Value) Then
                    ' The grid shows the filtered view, so only rows whose code ends in A are
                    ' summed. Each addition to the Integer total is rounded.
                    GenHap += row.Cells("原価単価").Value
                End If
                If Not IsDBNull(row.Cells("提出単価").Value) Then
                    TeiHap += row.Cells("提出単価").Value
                End If
            Next
            Label16.Text = CStr(GenHap.ToString("#,##0"))
            Label17.Text = CStr(TeiHap.ToString("#,##0"))
            ' CInt parses the formatted label text back into a number before adding.
            Label18.Text = (CInt(Label14.Text) + GenHap).ToString("#,##0")
            Label19.Text = (CInt(Label15.Text) + TeiHap).ToString("#,##0")
            Label10.Text = Label18.Text
            Label11.Text = Label19.Text
            '   総合計を求める
            Label12.Text = (CInt(Label10.Text) + ZaiGenSum).ToString("#,##0")
            Label13.Text = (CInt(Label11.Text) + ZaiTeiSum).ToString("#,##0")
            BackColSet()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reprices only rows named 諸経費 or 消費税, in grid order, from the 計算基準 and 掛率1 held in the
    ''' unbound columns. A uses ZaiGenSum/ZaiTeiSum, B uses Label5/Label6 times Label3, and C and D
    ''' use running totals, with D passing 1 instead of KetaSet. Unlike SetAutoKeiData it does not
    ''' check 原価使用, so both prices are always set. It ends with SumCalc.
    ''' </summary>
    Private Sub SyokeihiCalc()

        Try
            Dim NowKouSuu As Single = CSng(Label3.Text)
            ' Base for basis B; e.g. Label5 5,000 and Label3 120.5 give 602,500.
            Dim GenJiHap As Integer = CInt(CInt(Label5.Text) * NowKouSuu)
            Dim TeiJiHap As Integer = CInt(CInt(Label6.Text) * NowKouSuu)
            ' Running totals start at the base and grow by each row's prices after that row is
            ' handled. A C or D row therefore sees the base plus every row above it, but not
            ' itself.
            Dim XGenHap As Integer = ZaiGenSum
            Dim XTeiHap As Integer = ZaiTeiSum
            '  この項目の既存の原価単価と提出単価の和を求める 
            For Each MyRow As DataGridViewRow In DataGridView1.Rows     'DataGridView内をスキャンします
                '   諸経費行の計算
                If MyRow.Cells("材料名").Value = "諸経費" Or _
                                MyRow.Cells("材料名").Value = "消費税" Then
                    Dim value As Object = MyRow.Cells("計算基準").Value
                    If value = "A" Then
                        MyRow.Cells("原価単価").Value = Kake(ZaiGenSum, CSng(MyRow.Cells("掛率1").Value), KetaSet)
                        MyRow.Cells("提出単価").Value = Kake(ZaiTeiSum, CSng(MyRow.Cells("掛率1").Value), KetaSet)
                    ElseIf value = "B" Then
                        MyRow.Cells("原価単価").Value = Kake(GenJiHap, CSng(MyRow.Cells("掛率1").Value), KetaSet)
                        MyRow.Cells("提出単価").Value = Kake(TeiJiHap, CSng(MyRow.Cells("掛率1").Value), KetaSet)
                    ElseIf value = "C" Then
                        MyRow.Cells("原価単価").Value = Kake(XGenHap, CSng(MyRow.Cells("掛率1").Value), KetaSet)
                        MyRow.Cells("提出単価").Value = Kake(XTeiHap, CSng(MyRow.Cells("掛率1").Value), KetaSet)
                    ElseIf value = "D" Then
                        MyRow.Cells("原価単価").Value = Kake(XGenHap, CSng(MyRow.Cells("掛率1").Value), 1)
                        MyRow.Cells("提出単価").Value = Kake(XTeiHap, CSng(MyRow.Cells("掛率1").Value), 1)
                    End If
                End If
                ' Every row, whatever its name, adds its prices to the running totals, with null
                ' counted as 0.
                XGenHap += IIf(IsDBNull(MyRow.Cells("原価単価").Value), 0, MyRow.Cells("原価単価").Value)
                XTeiHap += IIf(IsDBNull(MyRow.Cells("提出単価").Value), 0, MyRow.Cells("提出単価").Value)
            Next
            SumCalc()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
    Private Sub SetAutoKeiData()
        Try
            '   dset.AllZaisumTbl  経費を抜き出す前の見積全体のデータのDatatable
            '   手入力の欄に材料集計表の経費を表示し合計を求める
            Dim sNew As DataRow             'insert用レコードバッファーの生成
            Dim SGenHap, STeiHap As Integer
            Dim NowKouSuu As Single
            SGenHap = 0                                            'DataGridView内合計をゼロクリア
            STeiHap = 0
            '    材料集計表から経費のみを抜き出す
            For Each zrow As Object In ZaikeiTbl.Rows
                If zrow("分類コード").ToString.Length < 5 Then

                    If Not IsDBNull(zrow("原価単価")) Then
                        SGenHap += zrow("原価単価")
                    End If
                    If Not IsDBNull(zrow("提出単価")) Then
                        STeiHap += zrow("提出単価")
                    End If
                End If
            Next
            Label14.Text = CStr(SGenHap.ToString("#,##0"))
            Label15.Text = CStr(STeiHap.ToString("#,##0"))

            NowKouSuu = CSng(Label3.Text)
            ' Bases for basis B: Label5/Label6 times the 工量 total in Label3, rounded to Integer.
            Dim GenJiHap As Integer = CInt(CInt(Label5.Text) * NowKouSuu)
            Dim TeiJiHap As Integer = CInt(CInt(Label6.Text) * NowKouSuu)
            ' Starting values of the running totals used by bases C and D in the pricing loop
            ' below.
            Dim XGenHap As Integer = ZaiGenSum
            Dim XTeiHap As Integer = ZaiTeiSum
            '可変項目を一旦削除してから計算を始める
            Dim sousu As Integer
            ' Removes each row whose code has five or more characters. A kept row advances both
            ' Position and sousu; a removal leaves both in place because the next row slides into
            ' that index. Removed rows are marked deleted, so OK's Update deletes them.
            ZaiKeiBsce.MoveFirst()
            Do Until sousu = ZaiKeiBsce.Count
                If ZaiKeiBsce.Item(sousu)("分類コード").ToString.Length > 4 Then
                    ZaiKeiBsce.RemoveCurrent()
                Else
                    ZaiKeiBsce.MoveNext()
                    sousu += 1
                End If
            Loop
            ZaiKeiBsce.EndEdit()
            ' Numbering continues after Label4 plus the kept rows; e.g. Label4 30 with 2 kept rows
            ' numbers the first new row 33.
            sousu = CInt(Label4.Text) + ZaiKeiBsce.Count        'Label4の青色欄が経費行の３０行目の番号である　その後空行は無い
            '材料集計表から経費行テーブルに補完する
            For Each zrow As DataRowView In KeiMasBsce            'DataGridView比較対象データはBindingSourceのKeiMasビューのKeiMasTbl 
                If zrow("使用") = True Then
                    sousu += 1
                    sNew = Dset.Tables("ZaiKeiTbl").NewRow      'insert用レコードバッファーの生成
                    sNew("見積コード") = SekisanCode              'レコードバッファーに「キー」値と分類コードを取得
                    sNew("工事項目コード") = KoumokuCode
                    sNew("材料番号") = sousu
                    sNew("分類コード") = zrow("分類コード")
                    sNew("材料名") = zrow("経費名")
                    sNew("原価数量") = 1
                    sNew("単位") = "式"
                    ' Basis E rows take the fixed amount 掛率3 for both prices. Other rows start at
                    ' 0 and are priced in the loop below.
                    If zrow("計算基準") = "E" Then
                        sNew("原価単価") = zrow("掛率3")
                        sNew("提出単価") = zrow("掛率3")
                    Else
                        sNew("原価単価") = 0
                        sNew("提出単価") = 0
                    End If
                    sNew("工量") = zrow("掛率1")
                    sNew("提出数量") = 1
                    sNew("備考") = zrow("計算基準")
                    sNew("Chk") = False
                    Dset.Tables("ZaiKeiTbl").Rows.Add(sNew)     'レコードバッファーをzaikeiテーブルにinsert  
                End If
            Next
            ' Sorting by code, then number, places the new rows among the kept rows in code order.
            ' The C and D bases depend on this order.
            ZaiKeiBsce.Sort = "分類コード , 材料番号"
            '材料番号を振り直す   各項目に材料番号がないので、しょうがないので材料集計表を有り物で使っている
            sousu = CInt(Label4.Text)
            For Each xrow As Object In ZaiKeiBsce
                sousu += 1
                xrow("材料番号") = sousu
            Next
            For Each xrow As Object In ZaiKeiBsce
                Dim Hyouji As Boolean = True
                '    経費行ならば掛率（単価）を設定する
                If xrow("分類コード").ToString.Length > 4 Then
                    ' Looks up the master row by both code and name. If none matches, Hyouji stays
                    ' True and the cost price is calculated.
                    For Each krow As DataRow In KeiMasTbl.Rows
                        If xrow("分類コード") = krow("分類コード") _
                                          And xrow("材料名") = krow("経費名") Then
                            Hyouji = krow("原価使用")
                            Exit For
                        End If
                    Next
                    ' The basis letter still sits in 備考 at this point. Basis E keeps the 掛率3
                    ' amounts set when the row was added.
                    Dim value As Object = xrow("備考")
                    If value = "A" Then
                        ' When 原価使用 is False the cost price becomes 0, but the submitted price is
                        ' still calculated.
                        If Hyouji Then
                            xrow("原価単価") = _
                                                 Kake(ZaiGenSum, CSng(xrow("工量")), KetaSet)
                        Else
                            xrow("原価単価") = 0
                        End If
                        xrow("提出単価") = _
                                 Kake(ZaiTeiSum, CSng(xrow("工量")), KetaSet)
                    ElseIf value = "B" Then
                        If Hyouji Then
                            xrow("原価単価") = Kake(GenJiHap, CSng(xrow("工量")), KetaSet)
                        Else
                            xrow("原価単価") = 0
                        End If
                        xrow("提出単価") = _
                                                   Kake(TeiJiHap, CSng(xrow("工量")), KetaSet)
                    ElseIf value = "C" Then
                        If Hyouji Then
                            xrow("原価単価") = Kake(XGenHap, CSng(xrow("工量")), KetaSet)
                        Else
                            xrow("原価単価") = 0
                        End If
                        xrow("提出単価") = _
                                                   Kake(XTeiHap, CSng(xrow("工量")), KetaSet)
                    ElseIf value = "D" Then
                        If Hyouji Then
                            xrow("原価単価") = _
                                                 Kake(XGenHap, CSng(xrow("工量")), 1)
                        Else
                            xrow("原価単価") = 0
                        End If
                        xrow("提出単価") = _
                                                   Kake(XTeiHap, CSng(xrow("工量")), 1)
                    ElseIf value = "E" Then
                    End If
                End If
                ' Every row adds its prices to the running totals, null counted as 0. Kept rows
                ' therefore raise the base for later C and D rows too.
                XGenHap += IIf(IsDBNull(xrow("原価単価")), 0, xrow("原価単価"))
                XTeiHap += IIf(IsDBNull(xrow("提出単価")), 0, xrow("提出単価"))
            Next
            ZaiKeiBsce.EndEdit()
            '表示を必要な分類コードに絞り込む
            ZaiKeiBsce.Filter = "分類コード LIKE '%A'"       'フィルターで「A」で終わる物にする
            DataGridView1.DataSource = ZaiKeiBsce               'データソース＝DataGridView1  
            '   分類名を設定し、掛率を求める
            For Each xrow As DataGridViewRow In DataGridView1.Rows
                ' 分類名 comes from the category master row whose code equals the first four
                ' characters of this row's code.
                For Each brow In BuMasTbl.Rows
                    If brow("分類コード") = _
                                                 xrow.Cells("分類コード").Value.Substring(0, 4) Then
                        xrow.Cells("分類名").Value = brow("分類名")
                        Exit For
                    End If
                Next
                If Not IsDBNull(xrow.Cells("原価単価").Value) _
                   And Not IsDBNull(xrow.Cells("提出単価").Value) Then
                    ' Ratio of submitted price to cost price, from Wari with 0.01F as the third
                    ' argument.
                    xrow.Cells("単価掛率").Value = _
                                   Wari(CSng(xrow.Cells("提出単価").Value), CSng(xrow.Cells("原価単価").Value), 0.01F)
                End If
                '   掛率の計算 
                If xrow.Cells("原価単価").Value = 0 And _
                                    xrow.Cells("提出単価").Value = 0 Then
                    xrow.Cells("単価掛率").Value = TanKake
                End If
                ' Moves the basis and rate out of 備考 and 工量 into the unbound columns that
                ' SyokeihiCalc reads. The bound cells are then cleared, so the saved rows hold
                ' null there.
                xrow.Cells("計算基準").Value = xrow.Cells("備考").Value
                xrow.Cells("備考").Value = System.DBNull.Value
                xrow.Cells("掛率1").Value = xrow.Cells("工量").Value
                xrow.Cells("工量").Value = System.DBNull.Value
            Next
            '   合計額を求める
            SumCalc()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
    '   datagridviewの行の削除
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Dim sousu As Integer
        Dim grid As DataGridView = DataGridView1
        ' Only whole-row selection counts. A cell-only selection gives 0, and the user is told to
        ' use the row header.
        sousu = grid.SelectedRows.Count
        Try

            If sousu = 0 Then
                MsgBox("削除したい行の左側のセレクトボタンで行全体を選択してください")
                Exit Sub
            End If
            If MessageBox.Show("選択した項目は " & sousu & " 件あります" & _
                                vbCrLf & "この項目を削除しますか", "削除の確認", MessageBoxButtons.YesNo, _
                                                    MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                For Each item As DataGridViewRow In grid.SelectedRows
                    If Not item.IsNewRow Then
                        ' Deleting the row's item removes it from ZaiKeiBsce. It is deleted from
                        ' the database on OK.
                        CType(item.DataBoundItem, DataRowView).Delete()
                    End If
                Next
            End If
            '   ここから再度材料番号を割り振る
            sousu = CInt(Label4.Text)
            ' Renumbering runs whether or not the user confirmed. It walks the remaining rows
            ' starting at Label4+1.
            For Each xrow As Object In ZaiKeiBsce
                sousu += 1
                xrow("材料番号") = sousu
            Next
            ZaiKeiBsce.EndEdit()
            SumCalc()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Pink marks a row missing either unit price. A 単価掛率 below 1 turns coral, and rows named 諸経費
    ''' get steel blue.
    ''' </summary>
    Private Sub BackColSet()
        Dim dataGrid As DataGridView
        Try
            dataGrid = DataGridView1
            For Each row As DataGridViewRow In dataGrid.Rows
                If IsDBNull(row.Cells("原価単価").Value) Or IsDBNull(row.Cells("提出単価").Value) Then
                    row.Cells("材料名").Style.BackColor = Color.LightPink        'MyRowの背景色を変更
                    If IsDBNull(row.Cells("原価単価").Value) Then
                        row.Cells("原価単価").Style.BackColor = Color.LightPink      'MyRowの背景色を変更
                    End If
                    If IsDBNull(row.Cells("提出単価").Value) Then
                        row.Cells("提出単価").Style.BackColor = Color.LightPink      'MyRowの背景色を変更
                    End If
                Else        '該当するもの選択が外れた場合、白に戻す
                    row.Cells("材料名").Style.BackColor = dataGrid.DefaultCellStyle.BackColor
                    row.Cells("原価単価").Style.BackColor = dataGrid.DefaultCellStyle.BackColor
                    row.Cells("提出単価").Style.BackColor = dataGrid.DefaultCellStyle.BackColor
                End If
                If Not IsDBNull(row.Cells("単価掛率").Value) Then
                    If row.Cells("単価掛率").Value < 1 Then
                        row.Cells("単価掛率").Style.BackColor = Color.LightCoral        'MyRowの背景色を変更
                    Else '該当するもの選択が外れた場合、白に戻す
                        row.Cells("単価掛率").Style.BackColor = dataGrid.DefaultCellStyle.BackColor
                    End If
                End If
                '   分類名と経費名の背景色
                If row.Cells("材料名").Value = "諸経費" Then
                    row.Cells("分類名").Style.BackColor = Color.LightSteelBlue
                    row.Cells("材料名").Style.BackColor = Color.LightSteelBlue
                Else '該当するもの選択が外れた場合、白に戻す
                    row.Cells("分類名").Style.BackColor = dataGrid.DefaultCellStyle.BackColor
                    row.Cells("材料名").Style.BackColor = dataGrid.DefaultCellStyle.BackColor
                End If
            Next
            dataGrid.Focus()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try

    End Sub
    '   数値が変えられたら計算をやり直す
    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' The values are read after the edit is committed, so they already include the new value.
        ' A null cell reads as 0.
        Dim gene As Integer = 0
        Dim teie As Integer = 0
        Dim tanka As Single = 0
        Dim kouhyouji As Integer
        With DataGridView1
            Try
                kouhyouji = e.ColumnIndex
                Dim rowIX As Integer = e.RowIndex
                If Not IsDBNull(.Item("原価単価", rowIX).Value) Then gene = CInt(.Item("原価単価", rowIX).Value)
                If Not IsDBNull(.Item("提出単価", rowIX).Value) Then teie = CInt(.Item("提出単価", rowIX).Value)
                If Not IsDBNull(.Item("単価掛率", rowIX).Value) Then tanka = CSng(.Item("単価掛率", rowIX).Value)
                '   原価単価と掛け率から提出単価を求める
                If .Columns(kouhyouji).Name = "原価単価" _
                    AndAlso Not IsDBNull(.Item("原価単価", rowIX).Value) Then
                    If .Item("原価単価", rowIX).Value <> 0 Then
                        If tanka <> 0 Then
                            .Item("提出単価", rowIX).Value = gene * tanka
                        ElseIf teie <> 0 And gene <> 0 And tanka <> 0 Then
                            .Item("単価掛率", rowIX).Value = Wari(CSng(teie), CSng(gene), 0.01F)
                        End If            '   ゼロ除算チェック
                    Else
                        MsgBox("数値が０です")
                    End If
                End If
                '   提出単価と掛け率から原価単価を求める
                If .Columns(kouhyouji).Name = "提出単価" _
                    AndAlso Not IsDBNull(.Item("提出単価", rowIX).Value) Then
                    If .Item("提出単価", rowIX).Value <> 0 Then
                        If gene <> 0 And teie <> 0 Then
                            .Item("単価掛率", rowIX).Value = Wari(CSng(teie), CSng(gene), 0.01F)
                        End If
                    Else
                        MsgBox("数値が０です")
                    End If
                End If
                ' Editing the ratio resets the submitted price when a cost exists. Otherwise the
                ' cost is derived from the submitted price through Wari, with 1000 as the third
                ' argument.
                If .Columns(kouhyouji).Name = "単価掛率" Then
                    If gene <> 0 Then
                        .Item("提出単価", rowIX).Value = _
                              gene * tanka
                    ElseIf teie <> 0 Then
                        .Item("原価単価", rowIX).Value = _
                              Wari(CSng(teie), CSng(tanka), 1000)
                    End If
                End If
                '   諸経費の時は計算をしない
                If .Item("材料名", rowIX).Value = "諸経費" Then
                    Button1.Enabled = True
                Else
                    Button1.Enabled = False
                    SyokeihiCalc()
                End If
                SumCalc()
            Catch ex As Exception
                sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try

        End With
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Runs the recalculation deferred by editing a 諸経費 row, then disables the button until the
        ' next such edit.
        Call SyokeihiCalc()
        Button1.Enabled = False
    End Sub
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Label21.Visible = Not (Label21.Visible)
    End Sub

    Private Sub AutoCalcKei_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        MonChk(Me)
    End Sub

    Private Sub AutoCalcKei_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saves the form size, which Load reads back the next time the form opens.
        INI.WriteINI("AutoCalcKei", "Height", CStr(Me.Height))
        INI.WriteINI("AutoCalcKei", "Width", CStr(Me.Width))
    End Sub
End Class
