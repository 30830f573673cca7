Imports System.Data.OleDb

Partial Public Class Main_F
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 見積コードごとの {原価合計, 提出合計}。PutKin が材料集計表から作り、一覧の2列はここから表示する。
    ''' 見積マスタの列ではないので、KenTbl を読み直しても消えず、ファイルにも書かれない。
    ''' </summary>
    Private KinDic As New Dictionary(Of String, Integer())

    ''' <summary>
    ''' 起動時の処理。使用期限の確認が先で、期限切れなら DateChk が End_F を出したあと終了する。
    ''' KidouFlg が True の間は、途中で閉じても FormClosing は確認も保存もしない。
    ''' </summary>
    Private Sub Main_F_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim FileFlg As Boolean = False

        ' The form is painted before the registration and network checks below, since they can
        ' take a while.
        Me.Refresh()
        Try
            webmodule.FarstRegChk(Label4)

            ' DateChk が前回の起動で立てた自動認証のフラグ。期限切れで終了するときも立てて
            ' いくので、更新された期限をここで受け取ってから期限を確かめる。
            If CBool(INI.ReadINI("Authentication", "Flg", False)) Then
                ' This inner Try keeps a failed network update from skipping DateChk. The INI flag
                ' is cleared only when NetAuthentication returns True, so a failed attempt is
                ' tried again at the next start.
                Try
                    If webmodule.NetAuthentication(Label4, 1000) Then
                        INI.WriteINI("Authentication", "Flg", False) '自動チェックのフラグを解除
                        INI.WriteINI("Authentication", "type", "ネットで更新")
                    End If
                Catch ex As Exception
                    ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
                End Try
            End If

            DateChk()
            ' CloseFlg, checked after DateChk, decides whether the form is set up or closed.
            If Not CloseFlg Then
                ProgressBarSet()
            End If
        Catch ex As Exception
            ' 期限を確かめられなかったときは使わせない
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
            CloseFlg = True
        End Try

        ' KidouFlg is still True here, so FormClosing closes without asking or saving.
        If CloseFlg Then
            Me.Close()
            Exit Sub
        End If

        Try
            '前回の見積ファイル
            FileFlg = StartUpPathChk()
            ' ReadMdb runs while KidouFlg is True, so it leaves DgSort to the end of this method.
            If FileFlg Then
                ReadMdb()
            Else
                ' ファイルがないと使えないもの。ファイルを開くかドロップすると使えるようになる。
                ToolStripButton2.Enabled = False
                ToolStripButton3.Enabled = False
                ToolStripButton5.Enabled = False
                ToolStripButton7.Enabled = False
                ToolStripDropDownButton1.Enabled = False

                Button1.Enabled = False
                Button2.Enabled = False
                Button3.Enabled = False
                Button4.Enabled = False

                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                CheckBox1.Enabled = False
                ' These still run without a file because ReadMdb, which would otherwise call
                ' KenChk and SetCode, was not called.
                KenChk()
                SetCode()
                PutKin()
            End If

            '材料マスタ（チェックも読み込みも見積ファイルを使う）
            MasterFileName = INI.ReadINI("ZaiMaster", "MasFileName", "")
            ' The master is only considered when an estimate file was read, because both the check
            ' and the loading go through the estimate file.
            If FileFlg And MasterFileName <> "" Then
                ' When the start check is turned off, the master counts as checked, and only the
                ' category comparison below can still refuse it.
                If CBool(INI.ReadINI("ZaiMaster", "StartMasChk", True)) Then
                    masload_f.StartPosition = FormStartPosition.CenterParent
                    masload_f.ShowDialog()
                    masload_f.Dispose()
                Else
                    MasterFileChkFlg = True
                End If

                If MasterFileChkFlg Then
                    ' If the categories do not match, MasterFileChkFlg is cleared so that the
                    ' master is not loaded or used.
                    If File.BunChk() Then
                        LoadZairyoMaster.LoadZaimaster()
                    Else
                        MasterFileChkFlg = False
                        MsgBox("現在設定してある材料マスタと分類名或いは分類コードが一致しないため" & vbCrLf &
                               "材料マスタは利用できません", vbOKOnly)
                    End If
                End If
            End If

            If CBool(INI.ReadINI("Setting_F", "VerChk", True)) Then
                VerUpDateChk(False)
            End If
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try

        ' KidouFlg is lowered only after every start step. Closing before this point skips the
        ' confirm and save in FormClosing, and from here on ReadMdb sorts the list itself.
        KidouFlg = False

        ' DgSort is called only when a file was read, since the grid is bound to the tables only
        ' then.
        If FileFlg Then
            Try
                DgSort()
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
            End Try
        End If
    End Sub

    ''' <summary>
    ''' sekisan.DefFilePath の見積ファイルを読み込んで一覧に出す。
    ''' 各アダプタの SELECT は主キーを含むので、OleDbCommandBuilder が追加・更新・削除を作れる。
    ''' </summary>
    Public Sub ReadMdb()
        Try
            ' The connection is not opened here; each Fill opens and closes it for its own query.
            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sekisan.DefFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")

            '見積マスタ（一覧の0列目は見積コード）
            Dim KenSql As String = "SELECT 見積コード, 提出先, 見積件名, 月日, 印刷月日, 担当者, 完了Chk1, 備考1, 備考2, 備考3, Memo1, ZeiFlg " &
                                   " FROM 見積マスタ ORDER BY 見積コード"
            '材料集計表
            Dim ZaiSql As String = "SELECT ID, 見積コード, 工事項目コード, 材料番号, 分類コード, 材料名, 規格, 原価数量, 単位, 原価単価, 工量, 提出数量, 提出単価, 備考, Chk " &
                                   " FROM 材料集計表 ORDER BY 見積コード, 工事項目コード, 分類コード, 材料番号"
            '工事項目マスタ
            Dim KoumokuSql As String = "SELECT ID, 工事項目コード, Node, 見積コード, 工事項目, 工事項目順番, 完了Chk, 数量, 単位 " &
                                       " FROM 工事項目マスタ ORDER BY 見積コード, 工事項目順番"
            '分類マスタ（設定で編集するのはAで始まる分類）
            Dim BunSql As String = "SELECT 分類コード, 分類名 FROM 分類マスタ WHERE (分類コード LIKE 'A%') ORDER BY 分類コード"
            ' Unlike BunSql, this reads every category, not only those starting with A.
            Dim BunAllSql As String = "SELECT 分類コード, 分類名 FROM 分類マスタ ORDER BY 分類コード"
            '材料集計表で使っている分類
            Dim GZaiSql As String = "SELECT 分類コード FROM 材料集計表 GROUP BY 分類コード ORDER BY 分類コード"
            '計算基準　既定の行（見積コード "*********"）はファイルを作るとき最初に書かれるので
            'code 順で Rows(0) になる。新規とコピーはその行の値を使う。
            Dim KeiKijyunSql As String = "SELECT code, 原価労務単価, 提出労務単価, 数量掛率, 単価掛率, 雑材消耗基準, 交通運搬費掛率, 諸経費, 諸経費掛率, " &
                                         "消費税, 消費税掛率, 掛率名1, 掛率名2, 掛率名3, 掛率1CHK, 掛率2CHK, 掛率3CHK, 見積コード " &
                                         " FROM 計算基準 ORDER BY code"

            ' The adapters are kept in fields so that later saves can call Update on the same
            ' queries.
            KenDAdp = New OleDbDataAdapter(KenSql, cn)
            ZaiDadp = New OleDbDataAdapter(ZaiSql, cn)
            KoumokuDadp = New OleDbDataAdapter(KoumokuSql, cn)
            BunDadp = New OleDbDataAdapter(BunSql, cn)
            BunAllDadp = New OleDbDataAdapter(BunAllSql, cn)
            GZaiDadp = New OleDbDataAdapter(GZaiSql, cn)
            KeisanKijyunDadp = New OleDbDataAdapter(KeiKijyunSql, cn)

            ' Clearing first keeps rows of a previously opened file from staying in the tables
            ' that Fill adds to.
            Dset.Clear()
            KenDAdp.Fill(Dset, "KenTbl")
            ZaiDadp.Fill(Dset, "ZaiTbl")
            KoumokuDadp.Fill(Dset, "KoumokuTbl")
            BunDadp.Fill(Dset, "BunTbl")
            BunAllDadp.Fill(Dset, "BunAllTbl")
            GZaiDadp.Fill(Dset, "GroupZaiTbl")
            KeisanKijyunDadp.Fill(Dset, "KeiKijyunTbl")

            ' 以後の Clear・Fill・NewRow・Update はこの読み込んだテーブルに対して行う
            KenTbl = Dset.Tables("KenTbl")
            ZaiTbl = Dset.Tables("ZaiTbl")
            KoumokuTbl = Dset.Tables("KoumokuTbl")
            BunTbl = Dset.Tables("BunTbl")
            BunAllTbl = Dset.Tables("BunAllTbl")
            GroupZaiTbl = Dset.Tables("GroupZaiTbl")
            KeiKijyunTbl = Dset.Tables("KeiKijyunTbl")

            ' 一覧の列はデザイナの7列だけ（名前は FormClosing が幅を保存する列名）
            DataGridView1.AutoGenerateColumns = False
            BSource.DataSource = KenTbl
            DataGridView1.DataSource = BSource

            ' Each saved width falls back to the designer width, so the first start keeps the
            ' layout. 原価合計 and 提出合計 are not columns of KenTbl; CellFormatting fills them.
            DataGridView1.Columns("見積コード").Width = INI.ReadINI("Main_F", "DgWidth1", CStr(DataGridView1.Columns("見積コード").Width))
            DataGridView1.Columns("提出先").Width = INI.ReadINI("Main_F", "DgWidth2", CStr(DataGridView1.Columns("提出先").Width))
            DataGridView1.Columns("見積件名").Width = INI.ReadINI("Main_F", "DgWidth3", CStr(DataGridView1.Columns("見積件名").Width))
            DataGridView1.Columns("月日").Width = INI.ReadINI("Main_F", "DgWidth4", CStr(DataGridView1.Columns("月日").Width))
            DataGridView1.Columns("原価合計").Width = INI.ReadINI("Main_F", "DgWidth5", CStr(DataGridView1.Columns("原価合計").Width))
            DataGridView1.Columns("提出合計").Width = INI.ReadINI("Main_F", "DgWidth6", CStr(DataGridView1.Columns("提出合計").Width))
            DataGridView1.Columns("印刷月日").Width = INI.ReadINI("Main_F", "DgWidth7", CStr(DataGridView1.Columns("印刷月日").Width))

            ' These are enabled again because Main_F_Shown disables them when no file is found.
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            CheckBox1.Enabled = True

            KenChk()
            SetCode()
            ' 起動中は Main_F_Shown が KidouFlg を下ろしてから並べ替え・合計・色付けをする
            If Not KidouFlg Then
                DgSort()
            End If

        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' 各見積の原価合計・提出合計を材料集計表から集計し直す。行ごとに 数量×単価（単価は整数に丸める）
    ''' を1円単位に丸めて足すのは内訳書（ZaiSumCalc, KeiSumCalc）と同じ。件数と未完了の印も出す。
    ''' </summary>
    Public Sub PutKin()
        Try
            Dim Kin As Integer() = Nothing
            Dim Code As String

            ' Each estimate still in KenTbl starts at {0, 0}, so one without materials shows 0
            ' instead of being counted again in CellFormatting. Deleted rows are skipped because
            ' their fields cannot be read.
            KinDic.Clear()
            For Each Row As DataRow In KenTbl.Rows
                If Row.RowState <> DataRowState.Deleted Then
                    KinDic(Row("見積コード").ToString) = New Integer() {0, 0}
                End If
            Next
            For Each Row As DataRow In ZaiTbl.Rows
                If Row.RowState <> DataRowState.Deleted Then
                    Code = Row("見積コード").ToString
                    ' A material whose code has no estimate still gets its own entry.
                    If Not KinDic.TryGetValue(Code, Kin) Then
                        Kin = New Integer() {0, 0}
                        KinDic(Code) = Kin
                    End If
                    KinAdd(Kin, Row)
                End If
            Next
            ' Repainting makes the two total columns run CellFormatting again with the new sums.
            DataGridView1.Invalidate()
            ' 一覧を並べ替えたり読み直したりすると行の色も消えるので、未完了の印も付け直す
            If DataGridView1.RowCount <> 0 Then MainfCmpChk()

            If KenTbl.Rows.Count = 0 Then
                ToolStripStatusLabel1.Text = "  件数はありません  "
            Else
                ToolStripStatusLabel1.Text = "  件数は " & KenTbl.Rows.Count & " 件あります      "
            End If
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try
    End Sub

    '材料集計表の1行を {原価合計, 提出合計} に足す
    Private Sub KinAdd(Kin As Integer(), Row As DataRow)
        ' If either value is null, the row adds nothing to that total. Math.Round rounds halves to
        ' even, so a unit price of 100.5 becomes 100 and 101.5 becomes 102.
        If Not IsDBNull(Row("原価数量")) And Not IsDBNull(Row("原価単価")) Then
            Kin(0) += Kake(Row("原価数量"), Math.Round(CDbl(Row("原価単価")), 0), 1)
        End If
        If Not IsDBNull(Row("提出数量")) And Not IsDBNull(Row("提出単価")) Then
            Kin(1) += Kake(Row("提出数量"), Math.Round(CDbl(Row("提出単価")), 0), 1)
        End If
    End Sub

    ''' <summary>
    ''' 原価合計・提出合計の列は KinDic から表示する。PutKin のあとに追加・コピーされた見積は
    ''' ここで集計して KinDic に加える。
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        Dim Kin As Integer() = Nothing
        Dim Code As String

        ' Row index -1 is the header row.
        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex <> 原価合計.Index And e.ColumnIndex <> 提出合計.Index Then Exit Sub

        ' A row without a code gives "" here and is summed under that key.
        Code = Convert.ToString(DataGridView1.Rows(e.RowIndex).Cells("見積コード").Value)
        ' The result is cached, so later paints are lookups. The entry is not refreshed until
        ' PutKin clears KinDic.
        If Not KinDic.TryGetValue(Code, Kin) Then
            Kin = New Integer() {0, 0}
            For Each Row As DataRow In ZaiTbl.Rows
                If Row.RowState <> DataRowState.Deleted AndAlso Row("見積コード").ToString = Code Then
                    KinAdd(Kin, Row)
                End If
            Next
            KinDic(Code) = Kin
        End If

        If e.ColumnIndex = 原価合計.Index Then
            ' For example, 1234567 is shown as 1,234,567.
            e.Value = Kin(0).ToString("#,##0")
        Else
            e.Value = Kin(1).ToString("#,##0")
        End If
        ' This stops the grid from converting the string value any further.
        e.FormattingApplied = True
    End Sub

    ''' <summary>
    ''' 他の見積ファイルを開く。開いたあとの処理は一覧にドロップしたときと同じ（EstimateFileSet）。
    ''' 旧積算ファイル（*.dsh）は同じ名前の見積ファイル（*.sdfc）に変換してから開く。
    ''' </summary>
    Private Sub FileOpen()
        Dim OpenPath As String

        OpenPath = File.Get_OpenFileName(OpenFileDialog1, File.MyPathfromPath(sekisan.DefFilePath))
        ' Comparing a String with Nothing is also true for "", so an empty path ends here too.
        If OpenPath = Nothing Then Exit Sub

        If Not File.FileExist(OpenPath) Then
            MessageBox.Show("指定したファイルはありません" & vbCrLf & "存在するファイルを指定してください")
            Exit Sub
        End If
        If OpenPath = sekisan.DefFilePath Then
            MsgBox(OpenPath & vbNewLine & "このファイルは現在開いているファイルと同じです" & vbNewLine & "処理を中止します")
            Exit Sub
        End If

        ' A .dsh file is converted to a new .sdfc file beside it, and the new file is opened
        ' instead.
        If File.MyPathfromExt(OpenPath) = ".dsh" Then
            OldFilePath = OpenPath
            sekisan.NewFilePath = IO.Path.ChangeExtension(OpenPath, ".sdfc")
            ' The conversion is refused when the target file exists, so an existing estimate file
            ' is not overwritten.
            If File.FileExist(sekisan.NewFilePath) Then
                MsgBox(sekisan.NewFilePath & vbNewLine & "変換先の見積ファイルがすでにあります" & vbNewLine & "処理を中止します")
                Exit Sub
            End If
            ' FileChg runs only after OldFilePath and NewFilePath are set above.
            If Not FileChg() Then Exit Sub
            OpenPath = sekisan.NewFilePath
        End If

        ' This check comes after the conversion, so a converted file is checked as well.
        If File.VerChk(OpenPath) = False Then
            MessageBox.Show("ファイルのバージョンが違うか、認識できないファイルです" & vbNewLine &
                            "このファイルは開けません、読み込みを中止します", "警告",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        EstimateFileSet(OpenPath)
    End Sub

    ''' <summary>
    ''' 見積ファイルを開いたあとの処理（ファイルを開くと一覧へのドロップで共通）。一覧を読み直し、
    ''' 使用中の材料マスタを新しいファイルの分類と照合し、他の見積から入力する材料を捨てる。
    ''' </summary>
    Private Sub EstimateFileSet(ByVal Path As String)
        ' The path is set before ReadMdb and saved to the INI under Main/DefFilePath.
        DefFilePath = Path

        Dset.Clear()
        INI.WriteINI("Main", "DefFilePath", DefFilePath)
        ToolStripButton1.Enabled = True
        ToolStripButton2.Enabled = True
        ToolStripButton3.Enabled = True

        ToolStripButton5.Enabled = True
        ToolStripButton7.Enabled = True
        ToolStripButton8.Enabled = True
        ToolStripDropDownButton1.Enabled = True

        Button1.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
        Button4.Enabled = True

        ReadMdb()

        ' A master already in use is checked again against the new estimate's
        ' categories. If they differ, MasterFileChkFlg is cleared and the master
        ' cannot be used.
        If MasterFileName <> Nothing Then
            If File.BunChk() Then
                ' A match sets the flag again, even if the master was refused for the previous
                ' file.
                MasterFileChkFlg = True
            Else
                MasterFileChkFlg = False
                MsgBox("現在設定してある材料マスタと分類名或いは分類コードが一致しないため" & vbNewLine & "材料マスタは利用できません")

            End If
        End If
        'パスがあれば使用中、材料持ち
        ZaiInputView.RowFilter = Nothing
        ' RowFilter is cleared first so Count includes every row, not only the
        ' filtered ones.
        If ZaiInputView.Count <> 0 Then

            ' Materials picked from the previous file's estimates are dropped along with their
            ' source path.
            ZairyoInputTbl.Clear()
            ZaiInputFilePath = ""
        End If
    End Sub

End Class
