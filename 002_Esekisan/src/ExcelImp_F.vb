Imports System.Data.OleDb

''' <summary>
''' 「エクセルへ出力」(ExcelExp_F)が書いたブックのシート SekisanExpSheet を読み、その工事項目と材料・
''' 労務経費の行を選択中の見積(sekisan.SekisanCode)に新しい工事項目コードで加える。
''' シートの K1:Y1 が見出しで、K 工事項目コード、L 大項目、M 中項目、N 小項目(「[1-2-3]名前」の形)、
''' O 材料名、P 規格、Q 原価単価、R 原価数量、S 単位、T 原価合計、U 提出単価、V 提出数量、W 提出合計、
''' X 工量、Y 備考。工事項目ごとに「【 小   計 】」「【 合   計 】」の行が付く。
''' 分類コードはシートに無いので、開いている見積ファイルに同じ材料名・規格の行があればその分類コード、
''' 経費マスタに同じ経費名があればその分類コードを当て、残りは画面で分類を選ばせる。
''' </summary>
Public Class ExcelImp_F
    ''' <summary>
    ''' Set by Button1 from the file dialog and read again by ExcelRead each time a file is picked.
    ''' </summary>
    Private ImpFilePath As String
    ''' <summary>
    ''' Holds BunTbl, ZaiTbl and KeiTbl, which are filled once on load, and ExlTbl, which each read
    ''' replaces; BunTbl keeps the same row order as ComboBox1's items.
    ''' </summary>
    Private Dset As New DataSet
    '取り込む材料・労務経費の行(プレビュー)
    Private ImpTbl As New DataTable
    '取り込む工事項目。大・中・小項目の見出しをTabでつないだキーをシートの順に持つ
    Private ItemKeys As New List(Of String)

    ''' <summary>
    ''' The ACE Excel provider names a worksheet with a trailing $, both in the schema table's
    ''' TABLE_NAME and in SELECT ... FROM [name$].
    ''' </summary>
    Private Const SheetName As String = "SekisanExpSheet$"
    ' ExcelExp_F.UtiwakePrint が工事項目ごとに加える行の材料名
    Private Const SyoukeiStr As String = "【 小   計 】"
    Private Const GoukeiStr As String = "【 合   計 】"

    Private Function ConStr() As String
        Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sekisan.DefFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
    End Function

    ''' <summary>
    ''' ImpTbl has no 工事項目コード column, so a preview row is tied to its item only by its 大・中・小項目 text;
    ''' ImpWrite rebuilds the same key from that text with KeyGet.
    ''' </summary>
    Private Sub ExcelImp_F_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = "取込先の件名：[" & sekisan.SekisanCode & "]  " & sekisan.SekisanName
        Label2.Text = "エクセルファイルが指定されていません"
        Label4.Text = ""

        ImpTbl.Columns.Add("大項目", GetType(String))
        ImpTbl.Columns.Add("中項目", GetType(String))
        ImpTbl.Columns.Add("小項目", GetType(String))
        ImpTbl.Columns.Add("分類コード", GetType(String))
        ImpTbl.Columns.Add("材料名", GetType(String))
        ImpTbl.Columns.Add("規格", GetType(String))
        ImpTbl.Columns.Add("原価単価", GetType(Single))
        ImpTbl.Columns.Add("原価数量", GetType(Single))
        ImpTbl.Columns.Add("単位", GetType(String))
        ImpTbl.Columns.Add("提出単価", GetType(Single))
        ImpTbl.Columns.Add("提出数量", GetType(Single))
        ImpTbl.Columns.Add("工量", GetType(Single))
        ImpTbl.Columns.Add("備考", GetType(String))
        DataGridView1.DataSource = ImpTbl

        ' These copies are read once per form; BunCodeGet and the combo list use them, not the
        ' live file.
        Try
            ' 分類の選択肢と、分類コードを当てるための材料集計表・経費マスタ
            Dim cn As New OleDbConnection(ConStr)
            Dim BunDadp As New OleDbDataAdapter("SELECT 分類コード, 分類名 FROM (分類マスタ) ORDER BY 分類コード", cn)
            ' No WHERE clause, so a 分類コード can be borrowed from a row of any estimate in the file.
            Dim ZaiDadp As New OleDbDataAdapter("SELECT 材料名, 規格, 分類コード FROM (材料集計表)", cn)
            Dim KeiDadp As New OleDbDataAdapter("SELECT 分類コード, 経費名 FROM (経費マスタ)", cn)
            BunDadp.Fill(Dset, "BunTbl")
            ZaiDadp.Fill(Dset, "ZaiTbl")
            KeiDadp.Fill(Dset, "KeiTbl")
            ' Items are added in BunTbl row order, so ComboBox1.SelectedIndex is also the BunTbl
            ' row index that Button4 uses.
            For Each Row As DataRow In Dset.Tables("BunTbl").Rows
                ComboBox1.Items.Add(Row("分類コード").ToString & " " & Row("分類名").ToString)
            Next
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    Private Sub ExcelImp_F_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        sekisan.MonChk(Me)
    End Sub

    'エクセルファイルを選択
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        With OpenFileDialog1
            .Title = "取り込むエクセルファイルを指定してください"
            .CheckFileExists = True
            .Filter = "Excelファイル (*.xls;*.xlsx)|*.xls;*.xlsx"
            .FilterIndex = 1
            ' エクセルへ出力が最後に書いたフォルダ
            .InitialDirectory = INI.ReadINI("ExcelExp", "ExcelExpPath", "")
            .FileName = ""
            If .ShowDialog() <> DialogResult.OK OrElse .FileName = "" Then
                Exit Sub
            End If
            ImpFilePath = .FileName
        End With
        Label2.Text = "ファイル：" & ImpFilePath
        ExcelRead()
    End Sub

    Private Sub ExcelRead()
        ' Each read starts over, so picking another file replaces the preview rather than adding
        ' to it.
        ImpTbl.Clear()
        ItemKeys.Clear()
        Label4.Text = ""
        Try
            Dim ExlCon As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ImpFilePath &
                                              ";Extended Properties=""Excel 12.0;HDR=YES;""")
            ExlCon.Open()
            ' With every restriction Nothing, the schema query lists every table the provider sees
            ' in the workbook; the connection is closed again because the adapter's Fill below
            ' opens and closes it itself.
            Dim Tb As DataTable = ExlCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, Nothing})
            ExlCon.Close()
            Dim SheetFlg As Boolean = False
            For Each Dr As DataRow In Tb.Rows
                If Dr("TABLE_NAME").ToString = SheetName Then SheetFlg = True
            Next
            If SheetFlg = False Then
                MsgBox("このファイルにはシート「SekisanExpSheet」がありません" & vbCrLf &
                       "「エクセルへ出力」で作ったファイルを指定してください")
                Exit Sub
            End If

            ' HDR=YES なので1行目(K1:Y1 は材料の見出し)が列名になる
            Dim ExlDadp As New OleDbDataAdapter("SELECT * FROM [" & SheetName & "]", ExlCon)
            ' Dropping the old table makes Fill build the columns from this workbook instead of
            ' merging into the previous file's schema.
            If Dset.Tables.Contains("ExlTbl") Then Dset.Tables.Remove("ExlTbl")
            ExlDadp.Fill(Dset, "ExlTbl")
            Dim ExlTbl As DataTable = Dset.Tables("ExlTbl")
            ' Only these columns are required; the sheet's 工事項目コード and total columns are neither
            ' checked nor read.
            For Each Col As String In {"大項目", "中項目", "小項目", "材料名", "規格", "原価単価", "原価数量", "単位", "提出単価", "提出数量", "工量", "備考"}
                If ExlTbl.Columns.Contains(Col) = False Then
                    MsgBox("シート「SekisanExpSheet」に「" & Col & "」の列がありません" & vbCrLf &
                           "「エクセルへ出力」で作ったファイルを指定してください")
                    Exit Sub
                End If
            Next

            For Each Row As DataRow In ExlTbl.Rows
                ' 大項目の無い行は材料の行ではない(A列の件名・工事項目一覧だけの行)
                Dim Key As String = KeyGet(Row)
                If Key = "" Then Continue For
                ' 親の見出しも順に工事項目にする。材料の無い工事項目も合計の行で現れる
                Dim Parts() As String = Key.Split(CChar(vbTab))
                Dim PKey As String = ""
                For i As Integer = 1 To Parts.Length - 1
                    PKey = PKey & vbTab & Parts(i)
                    If ItemKeys.Contains(PKey) = False Then ItemKeys.Add(PKey)
                Next

                Dim Zname As String = Row("材料名").ToString.Trim
                Dim Kikaku As String = Row("規格").ToString.Trim
                ' Subtotal and total rows have already contributed their item keys above, so items
                ' with no materials are still imported, but they are not material rows themselves.
                If Zname = SyoukeiStr OrElse Zname = GoukeiStr Then Continue For
                ' A row whose material fields are all blank is skipped as well.
                If (Zname & Kikaku & Row("原価単価").ToString & Row("原価数量").ToString & Row("単位").ToString &
                    Row("提出単価").ToString & Row("提出数量").ToString & Row("工量").ToString & Row("備考").ToString).Trim = "" Then
                    Continue For
                End If

                Dim Rw As DataRow = ImpTbl.NewRow
                Rw("大項目") = Txt(Row("大項目"))
                Rw("中項目") = Txt(Row("中項目"))
                Rw("小項目") = Txt(Row("小項目"))
                ' The lookup uses the trimmed name and spec, the same text that is stored in the
                ' row.
                Rw("分類コード") = BunCodeGet(Zname, Kikaku)
                Rw("材料名") = Txt(Row("材料名"))
                Rw("規格") = Txt(Row("規格"))
                ' A cell holding text that is not a number becomes DBNull rather than failing the
                ' Single column.
                Rw("原価単価") = Num(Row("原価単価"))
                Rw("原価数量") = Num(Row("原価数量"))
                Rw("単位") = Txt(Row("単位"))
                Rw("提出単価") = Num(Row("提出単価"))
                Rw("提出数量") = Num(Row("提出数量"))
                Rw("工量") = Num(Row("工量"))
                Rw("備考") = Txt(Row("備考"))
                ImpTbl.Rows.Add(Rw)
            Next
            ColorSet()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ' 大項目・中項目・小項目の見出しをTabでつないだキー。大項目が無ければ""
    Private Function KeyGet(ByVal Row As DataRow) As String
        ' Stops at the first blank level: a blank 大項目 gives "", and 大 and 中 with a blank 小 give a
        ' two-level key. A non-empty key always starts with a Tab. On an ImpTbl row, Txt has
        ' already stored blanks as DBNull, whose ToString is "", so the key matches the one built
        ' from the sheet.
        Dim Key As String = ""
        For Each Col As String In {"大項目", "中項目", "小項目"}
            If Row(Col).ToString.Trim = "" Then Exit For
            Key = Key & vbTab & Row(Col).ToString.Trim
        Next
        Return Key
    End Function

    ' 空のセルはDBNullのまま
    Private Function Txt(ByVal Obj As Object) As Object
        ' DBNull.ToString is "", so empty cells and cells with only spaces both become DBNull.
        If Obj.ToString.Trim = "" Then Return DBNull.Value
        Return Obj.ToString.Trim
    End Function

    Private Function Num(ByVal Obj As Object) As Object
        If IsDBNull(Obj) OrElse IsNumeric(Obj) = False Then Return DBNull.Value
        Return CSng(Obj)
    End Function

    ' 同じ材料名・規格の行の分類コード、無ければ同じ経費名の経費マスタの分類コード
    Private Function BunCodeGet(ByVal Zname As String, ByVal Kikaku As String) As Object
        ' The first match wins. Material rows match on both 材料名 and 規格, while 経費マスタ matches on the
        ' name alone. A row with no match keeps DBNull, which ColorSet shows in pink.
        For Each Row As DataRow In Dset.Tables("ZaiTbl").Rows
            If Row("材料名").ToString.Trim = Zname AndAlso Row("規格").ToString.Trim = Kikaku AndAlso Row("分類コード").ToString <> "" Then
                Return Row("分類コード")
            End If
        Next
        For Each Row As DataRow In Dset.Tables("KeiTbl").Rows
            If Row("経費名").ToString.Trim = Zname AndAlso Row("分類コード").ToString <> "" Then
                Return Row("分類コード")
            End If
        Next
        Return DBNull.Value
    End Function

    ' 分類コードの決まらない行をピンクにして件数を出す
    Private Sub ColorSet()
        Dim Cnt As Integer = 0
        ' The grid is bound to ImpTbl, so each row's DataBoundItem is the DataRowView of its
        ' preview row.
        For Each GRow As DataGridViewRow In DataGridView1.Rows
            If CType(GRow.DataBoundItem, DataRowView)("分類コード").ToString = "" Then
                GRow.DefaultCellStyle.BackColor = Color.Pink
                Cnt = Cnt + 1
            Else
                GRow.DefaultCellStyle.BackColor = Color.Empty
            End If
        Next
        Label4.Text = "工事項目 " & ItemKeys.Count & " 件、材料・労務経費 " & ImpTbl.Rows.Count & " 行を取り込みます"
        If Cnt > 0 Then
            Label4.Text = Label4.Text & vbCrLf & "分類コードの決まらない行が " & Cnt & " 行あります(ピンク)。行を選んで分類を設定してください"
        End If
    End Sub

    '選択した行の分類に設定
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If ComboBox1.SelectedIndex < 0 Then
            MsgBox("分類を選択してください")
            Exit Sub
        End If
        ' This works because ComboBox1 was filled in BunTbl row order.
        Dim Code As Object = Dset.Tables("BunTbl").Rows(ComboBox1.SelectedIndex)("分類コード")
        ' Only whole selected rows are in SelectedRows; cells selected on their own do not count.
        For Each GRow As DataGridViewRow In DataGridView1.SelectedRows
            CType(GRow.DataBoundItem, DataRowView)("分類コード") = Code
        Next
        ColorSet()
    End Sub

    '取込
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Even with no material rows, items found on the sheet are still enough to import.
        If ItemKeys.Count = 0 Then
            MsgBox("取り込むデータがありません")
            Exit Sub
        End If
        ' Every material row must have a 分類コード before anything is written.
        For Each Row As DataRow In ImpTbl.Rows
            If Row("分類コード").ToString = "" Then
                MsgBox("分類コードの決まらない行があります" & vbCrLf & "行を選んで分類を設定してください")
                Exit Sub
            End If
        Next
        If MessageBox.Show("【" & sekisan.SekisanName & "】に取り込みます" & vbCrLf & "よろしいですか", "取込確認",
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Exit Sub
        End If

        Try
            ImpWrite()
            ' 取り込んだ(見積の金額が変わった)ことを呼び出し側に知らせる
            sekisan.ExcelImpLocFlg = True
            sekisan.KInChgFlg = True
            MsgBox("取り込みました")
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ' 工事項目は見積の工事項目コード・工事項目順番の最大値の次から振り、材料番号は工事項目ごとに1から振る
    Private Sub ImpWrite()
        ' Reads only this estimate's rows, so the maximum code and order found below are for this
        ' estimate.
        Dim cn As New OleDbConnection(ConStr)
        Dim KoumokuDadp As New OleDbDataAdapter("SELECT ID, 工事項目コード, Node, 見積コード, 工事項目, 工事項目順番, 完了Chk, 数量, 単位, 備考, Adddate " &
                                                "FROM (工事項目マスタ) WHERE (見積コード = ?)", cn)
        KoumokuDadp.SelectCommand.Parameters.AddWithValue("@見積コード", sekisan.SekisanCode)
        Dim ZaiDadp As New OleDbDataAdapter("SELECT ID, 見積コード, 工事項目コード, 材料番号, 分類コード, 材料名, 規格, 原価数量, 単位, 原価単価, 工量, 提出数量, 提出単価, 備考, Chk " &
                                            "FROM (材料集計表) WHERE (見積コード = ?)", cn)
        ZaiDadp.SelectCommand.Parameters.AddWithValue("@見積コード", sekisan.SekisanCode)
        Dim WDset As New DataSet
        KoumokuDadp.Fill(WDset, "KoumokuTbl")
        ZaiDadp.Fill(WDset, "ZaiTbl")
        Dim KTbl As DataTable = WDset.Tables("KoumokuTbl")
        Dim ZTbl As DataTable = WDset.Tables("ZaiTbl")

        ' Val turns non-numeric text into 0. Worked example: existing codes 1 to 5 and a largest
        ' 順番 of 7 give new codes 6, 7, … and orders 8, 9, …; an estimate with no items starts at
        ' code 1 and order 1.
        Dim Code As Integer = 0
        Dim Jun As Integer = 0
        For Each Row As DataRow In KTbl.Rows
            Code = Math.Max(Code, CInt(Val(Row("工事項目コード").ToString)))
            Jun = Math.Max(Jun, CInt(Val(Row("工事項目順番").ToString)))
        Next

        ' Maps each sheet key to its new 工事項目コード. Because ItemKeys lists parents first,
        ' Codes(PKey) already exists when a child is built.
        Dim Codes As New Dictionary(Of String, Integer)
        For Each Key As String In ItemKeys
            ' Worked example: Tab外構Tab土工 gives PKey Tab外構 and Label 土工; for Tab外構 the last Tab is
            ' at 0, so PKey is "" and the item goes to the top level.
            Dim Pos As Integer = Key.LastIndexOf(vbTab)
            Dim PKey As String = Key.Substring(0, Pos)
            Dim Label As String = Key.Substring(Pos + 1)
            ' 見出しの「[1-2]」を外す
            If Label.StartsWith("[") AndAlso Label.IndexOf("]") > 0 Then
                Label = Label.Substring(Label.IndexOf("]") + 1)
            End If
            Code = Code + 1
            Jun = Jun + 1
            Dim KRow As DataRow = KTbl.NewRow
            KRow("工事項目コード") = Code
            If PKey = "" Then
                ' This is the same Node format that F_Sub1 builds and reads: "\" at the top, or
                ' "\" followed by the parent's code.
                KRow("Node") = "\"
            Else
                KRow("Node") = "\" & Codes(PKey).ToString
            End If
            KRow("見積コード") = sekisan.SekisanCode
            KRow("工事項目") = Label
            KRow("工事項目順番") = Jun
            KRow("完了Chk") = False
            ' These are the same defaults F_Sub1.KoumokuAdd gives a new item.
            KRow("数量") = 1
            KRow("単位") = "式"
            KRow("Adddate") = Now
            KTbl.Rows.Add(KRow)
            Codes.Add(Key, Code)
        Next

        ' The number restarts at 1 whenever consecutive rows change item, so within each item the
        ' materials are numbered in sheet order.
        Dim ZaiNo As Integer = 0
        Dim LeafKey As String = Nothing
        For Each Row As DataRow In ImpTbl.Rows
            Dim Key As String = KeyGet(Row)
            If Key <> LeafKey Then
                ZaiNo = 0
                LeafKey = Key
            End If
            ZaiNo = ZaiNo + 1
            Dim ZRow As DataRow = ZTbl.NewRow
            ZRow("見積コード") = sekisan.SekisanCode
            ' The row is attached to the deepest heading present on it, and that key is always in
            ' Codes because ExcelRead added every prefix of it.
            ZRow("工事項目コード") = Codes(Key)
            ZRow("材料番号") = ZaiNo
            ZRow("分類コード") = Row("分類コード")
            ZRow("材料名") = Row("材料名")
            ZRow("規格") = Row("規格")
            ZRow("原価数量") = Row("原価数量")
            ZRow("単位") = Row("単位")
            ZRow("原価単価") = Row("原価単価")
            ZRow("工量") = Row("工量")
            ZRow("提出数量") = Row("提出数量")
            ZRow("提出単価") = Row("提出単価")
            ZRow("備考") = Row("備考")
            ZRow("Chk") = False
            ZTbl.Rows.Add(ZRow)
        Next

        ' The command builder generates the INSERT commands from each adapter's SELECT. Items are
        ' written before materials.
        Dim Cb As New OleDbCommandBuilder
        Cb.DataAdapter = KoumokuDadp
        KoumokuDadp.Update(WDset, "KoumokuTbl")
        Dim Cb2 As New OleDbCommandBuilder
        Cb2.DataAdapter = ZaiDadp
        ZaiDadp.Update(WDset, "ZaiTbl")
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        File.HelpShow(1203, "")
    End Sub
End Class
