Imports System.Data.OleDb
Imports System.Drawing.Printing

''' <summary>
''' 見積書の印刷。選択中の見積(sekisan.SekisanCode)の宛名と印刷月日を決め、レイアウト設定(PrintSet_f)と
''' 特殊項目(SpKoumokuForm)を開き、表紙・総括表・明細表をPrintprevでプレビューして印刷する。
''' </summary>
Public Class F_print
    ''' <summary>
    ''' 印刷する見積のデータとページ
    ''' </summary>
    Private Prt As New MitumoriPrint
    ''' <summary>
    ''' 特殊項目1～5の金額。SpKoumokuFormは項目名とチェックだけをINIに残すので、開き直すときに戻す。
    ''' </summary>
    Private SpKin(4) As Long

    ''' <summary>
    ''' Load reads the estimate chosen in sekisan.SekisanCode before anything else, because KinSet
    ''' and every button work on the data held in Prt. An exception from ReadData is reported
    ''' through ErrMsg, and the form stays open with whatever was filled in so far.
    ''' </summary>
    Private Sub F_print_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Prt.ReadData(sekisan.SekisanCode)
            ' The label shows the estimate code and its title, separated by two spaces.
            Label2.Text = Prt.Code & "  " & Prt.Name
            ' 宛名はPrintSet_fも表示する
            sekisan.Tokuisakistr = Prt.Tokuisaki
            ' Assigning TextBox1.Text raises TextBox1_TextChanged, which writes the same text into
            ' sekisan.Tokuisakistr and Prt.Tokuisaki again, so all three hold the same address.
            TextBox1.Text = Prt.Tokuisaki
            ' The preview takes only the date part of this value, so the time of day never reaches
            ' PrintDate.
            DateTimePicker1.Value = Today
            ' Prt is new here, so SpNames is still empty: Label9 stays blank and Label11 shows the
            ' same amount as Label7.
            KinSet()
        Catch ex As Exception
            Call sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    Private Sub F_print_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Call sekisan.MonChk(Me)
    End Sub

    ''' <summary>
    ''' 見積合計、特殊項目、表紙の金額を表示する
    ''' </summary>
    Private Sub KinSet()
        ' The "#,##0" format adds thousands separators and drops decimals, so 1234567 is shown as
        ' "1,234,567".
        Label7.Text = Prt.KoumokuTotal().ToString("#,##0")
        Label9.Text = ""
        ' This writes one line per checked special item, using the same index in SpNames and
        ' SpKingaku. With no items the loop does not run and Label9 stays empty.
        For i As Integer = 0 To Prt.SpNames.Count - 1
            Label9.Text &= Prt.SpNames(i) & "　" & Prt.SpKingaku(i).ToString("#,##0") & vbCrLf
        Next
        ' Label11 shows the estimate total plus every special amount, which is the figure printed
        ' on the cover.
        Label11.Text = Prt.Total().ToString("#,##0")
    End Sub

    ''' <summary>
    ''' Each edit updates the address in both places: PrintSet_f reads sekisan.Tokuisakistr, and the
    ''' cover is drawn from Prt.Tokuisaki. Neither change is written back to the database.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        sekisan.Tokuisakistr = TextBox1.Text
        Prt.Tokuisaki = TextBox1.Text
    End Sub

    ''' <summary>
    ''' レイアウト設定。PrintSet_fは閉じるときに自分でDisposeする。
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' Layout changes saved in PrintSet_f take effect on the next preview, because
            ' BuildPages calls ReadLayout each time it runs.
            PrintSet_f.StartPosition = FormStartPosition.CenterParent
            PrintSet_f.ShowDialog()
        Catch ex As Exception
            Call sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' 特殊項目。労務費の合計と見積全体の合計を渡し、OKならチェックした項目を表紙と総括表に加える。
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' These three arrays run in parallel: the same index 0 to 4 selects the check box, the
            ' name box and the amount box of one special item.
            Dim Chk() As CheckBox = {SpKoumokuForm.CheckBox1, SpKoumokuForm.CheckBox2, SpKoumokuForm.CheckBox3, SpKoumokuForm.CheckBox4, SpKoumokuForm.CheckBox5}
            Dim Mei() As TextBox = {SpKoumokuForm.TextBox1, SpKoumokuForm.TextBox2, SpKoumokuForm.TextBox3, SpKoumokuForm.TextBox4, SpKoumokuForm.TextBox5}
            Dim Kin() As TextBox = {SpKoumokuForm.TextBox11, SpKoumokuForm.TextBox12, SpKoumokuForm.TextBox13, SpKoumokuForm.TextBox14, SpKoumokuForm.TextBox15}

            ' The labor total and the estimate total are shown only for reference while the
            ' amounts are entered.
            SpKoumokuForm.Label5.Text = Prt.RoumuTotal.ToString("#,##0")
            SpKoumokuForm.Label6.Text = Prt.KoumokuTotal().ToString("#,##0")
            For i As Integer = 0 To 4
                ' SpKoumokuForm is disposed after every use, so the amounts are put back from
                ' SpKin each time. On the first open every box shows "0".
                Kin(i).Text = SpKin(i).ToString("#,##0")
            Next
            SpKoumokuForm.StartPosition = FormStartPosition.CenterParent
            ' On Cancel nothing is taken over: SpNames, SpKingaku and SpKin keep their previous
            ' values.
            If SpKoumokuForm.ShowDialog() = DialogResult.OK Then
                ' Both lists are rebuilt from scratch, so opening the dialog again never adds the
                ' same item twice.
                Prt.SpNames.Clear()
                Prt.SpKingaku.Clear()
                For i As Integer = 0 To 4
                    ' チェックの無い金額欄は空のこともある
                    SpKin(i) = If(IsNumeric(Kin(i).Text), CLng(Kin(i).Text), 0)
                    ' SpKin keeps the amount of every box, checked or not, so an unchecked amount
                    ' comes back when the dialog is reopened. Only checked items are added to the
                    ' cover and the summary.
                    If Chk(i).Checked Then
                        Prt.SpNames.Add(Mei(i).Text)
                        Prt.SpKingaku.Add(SpKin(i))
                    End If
                Next
                ' KinSet refreshes the three labels so they show the new total.
                KinSet()
            End If
            ' Disposing the default instance makes the next click create a new form. That is why
            ' the amounts must be restored from SpKin.
            SpKoumokuForm.Dispose()
        Catch ex As Exception
            Call sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' プレビュー。印刷月日を記録し、ページを組み立ててPrintprevに渡す。印刷はPrintprevから行う。
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            ' Only the date is stored, so the time of day from the picker is dropped.
            Prt.PrintDate = DateTimePicker1.Value.Date
            ' The print date is written to the estimate master as soon as the preview opens,
            ' whether or not anything is printed afterwards.
            Prt.WritePrintDate()
            ' BuildPages rebuilds all pages with the current address and special items, and
            ' returns the page count.
            sekisan.Page = Prt.BuildPages()
            ' Start and end page both 0 mean that every page is printed; see Doc_BeginPrint.
            sekisan.StartPage = 0
            sekisan.EndPage = 0
            Printprev.StartPosition = FormStartPosition.CenterParent
            ' MakeDocument creates a new PrintDocument each time. Because Doc is declared
            ' WithEvents, the page handlers follow the new document.
            Printprev.PrintPreviewControl1.Document = Prt.MakeDocument()
            Printprev.ShowDialog()
            ' The preview form is disposed after the dialog closes, so the next preview starts
            ' from a new instance.
            Printprev.Dispose()
        Catch ex As Exception
            Call sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Closing this form discards the address and special items, which are held only in memory.
        Me.Close()
    End Sub
End Class

''' <summary>
''' 見積書のデータとページ。見積マスタ、工事項目マスタ、材料集計表から表紙、総括表、明細表を組み立て、
''' PrintDocumentのページに描く。ReadData、BuildPages、Total、DrawPageはプリンタが無くても使える。
''' 長さはmmで持ち、描くときにScale(1mmあたりの単位数)を掛ける。
''' </summary>
Public Class MitumoriPrint

    ''' <summary>
    ''' 工事項目(木の節)
    ''' </summary>
    Public Class Koumoku
        ''' <summary>
        ''' The item code is matched against the material rows and is also used as the parent key
        ''' when the child items are searched.
        ''' </summary>
        Public Code As Integer
        ''' <summary>
        ''' 木の中の番号。大項目から順に"1"、"1-2"、"1-2-3"
        ''' </summary>
        Public No As String
        Public Name As String
        ''' <summary>
        ''' 上の項目から続けた名前(明細表の見出し)。例 "電灯工事 / 1階"
        ''' </summary>
        Public FullName As String
        ''' <summary>
        ''' 0が大項目
        ''' </summary>
        Public Level As Integer
        ''' <summary>
        ''' The quantity and the unit are kept as text and printed exactly as stored.
        ''' </summary>
        Public Suuryou As String
        Public Tani As String
        ''' <summary>
        ''' この項目の材料集計表の行(分類コード、材料番号の順)
        ''' </summary>
        Public Lines As New List(Of DataRow)
        ''' <summary>
        ''' この項目の行の提出合計
        ''' </summary>
        Public LineTotal As Long
        ''' <summary>
        ''' 下の項目を含めた提出合計
        ''' </summary>
        Public Total As Long
        ''' <summary>
        ''' The child items are kept in 工事項目順番 order, the order of the query.
        ''' </summary>
        Public Children As New List(Of Koumoku)
    End Class

    ''' <summary>
    ''' 表の一行。GoukeiFlgなら合計の行で、上に太い線を引く。
    ''' </summary>
    Private Class Gyou
        ''' <summary>
        ''' The number of cells must equal the number of table columns: 4 on the cover and the
        ''' summary, 7 on the detail pages.
        ''' </summary>
        Public Cells() As String
        Public GoukeiFlg As Boolean
    End Class

    ''' <summary>
    ''' 1ページ分。Kindは0が表紙、1が総括表、2が明細表。
    ''' </summary>
    Private Class PageDef
        ''' <summary>
        ''' Kind decides both the title and the table layout that DrawPage uses.
        ''' </summary>
        Public Kind As Integer
        Public Heading As String
        Public Rows As New List(Of Gyou)
    End Class

    ''' <summary>
    ''' 総括表と明細表の1ページの行数。表紙の表は項目の行数。
    ''' </summary>
    Public Const RowsPerPage As Integer = 28
    ''' <summary>
    ''' Hyou draws CoverRows + 1 rows on the cover, because the total row is added below the 12 item
    ''' rows.
    ''' </summary>
    Public Const CoverRows As Integer = 12

    ''' <summary>
    ''' Code is the value bound to every query parameter in Fill and WritePrintDate, so it must be
    ''' set before they run.
    ''' </summary>
    Public Code As String
    Public Name As String = ""
    Public Tokuisaki As String = ""
    ''' <summary>
    ''' 見積マスタのZeiFlg。Trueなら表紙に消費税額と税込の合計を書く。Falseなら「消費税は含まれていません」。
    ''' </summary>
    Public ZeiFlg As Boolean
    Public PrintDate As Date = Today
    ''' <summary>
    ''' 見積マスタの備考1～3(空でないもの)。表紙の備考に書く。
    ''' </summary>
    Public Bikou As New List(Of String)
    ''' <summary>
    ''' 全ての工事項目を木の順(親の次にその子)に並べたもの
    ''' </summary>
    Public Items As New List(Of Koumoku)
    ''' <summary>
    ''' TopItems holds only the level 0 items, in order. KoumokuTotal and the cover table read them.
    ''' </summary>
    Public TopItems As New List(Of Koumoku)
    ''' <summary>
    ''' 特殊項目(SpKoumokuFormでチェックした項目名と金額)
    ''' </summary>
    Public SpNames As New List(Of String)
    ''' <summary>
    ''' SpKingaku runs in parallel with SpNames: the same index gives one special item.
    ''' </summary>
    Public SpKingaku As New List(Of Long)
    ''' <summary>
    ''' 見積全体の提出労務費。内訳の画面(Utiwake_F.RoumuCalc)と同じく、工事項目ごとに
    ''' 提出労務単価×工量合計を100円単位に丸めて足す。
    ''' </summary>
    Public RoumuTotal As Long

    ''' <summary>
    ''' BuildPages fills Pages, and DrawPage reads it with a 1-based page number.
    ''' </summary>
    Private Pages As New List(Of PageDef)
    ''' <summary>
    ''' WithEvents lets Doc_BeginPrint and Doc_PrintPage handle whichever document MakeDocument
    ''' created last.
    ''' </summary>
    Private WithEvents Doc As PrintDocument
    ''' <summary>
    ''' NowPage and LastPage are 1-based and set in Doc_BeginPrint for each print or preview run.
    ''' </summary>
    Private NowPage As Integer
    Private LastPage As Integer

    '印刷レイアウト(BuildPagesで読む)
    Private TiTol As String
    Private SubTiTol As String
    ''' <summary>
    ''' Index 0 to 10 of these four arrays matches the row of the same index in the Keys table of
    ''' ReadLayout.
    ''' </summary>
    Private CoText(10) As String
    Private CoX(10) As Integer
    Private CoY(10) As Integer
    Private CoFont(10) As Font
    Private PicUse As Boolean
    Private PicFileName As String
    Private PicTop As Integer
    Private PicLeft As Integer
    Private PicSize As Integer

    '描いている最中のGraphicsと1mmあたりの単位数
    Private Gr As Graphics
    Private Sc As Single

    ''' <summary>
    ''' 見積の提出合計(大項目の合計の和)
    ''' </summary>
    Public Function KoumokuTotal() As Long
        ' Each top item's Total already includes its descendants, so adding up TopItems counts
        ' every line once. Example: top A with LineTotal 1000 and child B with 500 gives A.Total
        ' 1500, and the result is 1500.
        Dim Kin As Long = 0
        For Each Item As Koumoku In TopItems
            Kin += Item.Total
        Next
        Return Kin
    End Function

    ''' <summary>
    ''' 表紙の見積金額(見積の提出合計＋特殊項目)
    ''' </summary>
    Public Function Total() As Long
        ' Example: an estimate total of 1500 with special amounts 200 and 300 gives 2000.
        Dim Kin As Long = KoumokuTotal()
        For Each Sp As Long In SpKingaku
            Kin += Sp
        Next
        Return Kin
    End Function

    ''' <summary>
    ''' 明細一行の提出合計。内訳の画面(Utiwake_F.ZaiSumCalc)と同じく、単価を整数に丸めてから数量を掛ける。
    ''' </summary>
    Public Shared Function Kingaku(ByVal Line As DataRow) As Single
        ' Math.Round with no mode rounds a half to the even integer, so 1234.5 becomes 1234 and
        ' 1235.5 becomes 1236. The result is a Single, and callers convert it with CLng.
        Return sekisan.Kake(CSng(Line("提出数量")), CSng(Math.Round(CDbl(Line("提出単価")), 0)), 1)
    End Function

    ''' <summary>
    ''' 見積ファイル(sekisan.DefFilePath)から見積を読む
    ''' </summary>
    Public Sub ReadData(ByVal MitumoriCode As String)
        ' Code is set first because every Fill binds it as the query parameter.
        Code = MitumoriCode
        ' The lists are cleared so that ReadData can run again. SpNames and SpKingaku are not
        ' touched.
        Items.Clear()
        TopItems.Clear()
        Bikou.Clear()

        Dim Ds As New DataSet
        Using Cn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sekisan.DefFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
            ' Each statement has a single ? placeholder. OleDb binds parameters by position, so
            ' the one value added in Fill fills it whatever its name.
            Fill(Cn, Ds, "KenTbl", "SELECT 見積コード, 見積件名, 提出先, 備考1, 備考2, 備考3, ZeiFlg FROM 見積マスタ WHERE 見積コード = ?")
            ' AddItems numbers the siblings in the order of the rows, so this ORDER BY decides the
            ' numbers "1", "2", and so on.
            Fill(Cn, Ds, "KoumokuTbl", "SELECT 工事項目コード, Node, 工事項目, 工事項目順番, 数量, 単位 FROM 工事項目マスタ WHERE 見積コード = ? ORDER BY 工事項目順番")
            ' This ordering becomes the order of each item's Lines and so the row order on the
            ' detail pages.
            Fill(Cn, Ds, "ZaiTbl", "SELECT 工事項目コード, 分類コード, 材料番号, 材料名, 規格, 原価数量, 工量, 提出数量, 単位, 提出単価, 備考 FROM 材料集計表 WHERE 見積コード = ? ORDER BY 分類コード, 材料番号")
            Fill(Cn, Ds, "KijyunTbl", "SELECT 提出労務単価 FROM 計算基準 WHERE 見積コード = ?")
        End Using

        ' An estimate code with no master row makes Rows(0) throw. F_print reports the exception
        ' through its Catch.
        Dim Ken As DataRow = Ds.Tables("KenTbl").Rows(0)
        Name = Ken("見積件名").ToString
        Tokuisaki = Ken("提出先").ToString
        ' A null ZeiFlg is read as False, so the cover then says that tax is not included.
        ZeiFlg = Not IsDBNull(Ken("ZeiFlg")) AndAlso CBool(Ken("ZeiFlg"))
        ' A remark made only of spaces is skipped, but a kept remark is stored without trimming.
        For Each Col As String In {"備考1", "備考2", "備考3"}
            If Ken(Col).ToString.Trim <> "" Then Bikou.Add(Ken(Col).ToString)
        Next

        ' "\" selects the top-level items. The recursion starts with no parent.
        AddItems(Ds.Tables("KoumokuTbl"), Ds.Tables("ZaiTbl"), "\", Nothing)

        ' 労務費。工量合計は材料の行(分類コード<'C%')の工量×原価数量
        Dim Tanka As Integer = 0
        ' If 計算基準 has several rows the last one wins. With no rows the rate stays 0.
        For Each Row As DataRow In Ds.Tables("KijyunTbl").Rows
            Tanka = CInt(Row("提出労務単価"))
        Next
        ' RoumuTotal is reset so that repeated reads do not accumulate.
        RoumuTotal = 0
        ' Items holds every level, and each item adds up only its own Lines, so no line is counted
        ' twice.
        For Each Item As Koumoku In Items
            Dim KouSum As Single = 0
            For Each Line As DataRow In Item.Lines
                ' The comparison is ordinal, so "B05" and "C" sort before "C%" and are counted,
                ' while "C10" ('1' comes after '%') and "D01" are not. Rows with a null 工量 or 原価数量
                ' are skipped.
                If String.CompareOrdinal(Line("分類コード").ToString, "C%") < 0 AndAlso Not IsDBNull(Line("工量")) AndAlso Not IsDBNull(Line("原価数量")) Then
                    KouSum += sekisan.Kake(CSng(Line("工量")), CSng(Line("原価数量")), 0.01)
                End If
            Next
            ' Each item's work amount is converted and rounded on its own before it is added to
            ' the whole-estimate total.
            RoumuTotal += CLng(sekisan.Kake(Tanka, KouSum, 100))
        Next
    End Sub

    ''' <summary>
    ''' The adapter opens the closed connection for the Fill and closes it again, so the four Fills
    ''' share one connection object without opening it by hand.
    ''' </summary>
    Private Sub Fill(ByVal Cn As OleDbConnection, ByVal Ds As DataSet, ByVal TblName As String, ByVal Sql As String)
        Dim Adp As New OleDbDataAdapter(Sql, Cn)
        Adp.SelectCommand.Parameters.AddWithValue("@見積コード", Code)
        Adp.Fill(Ds, TblName)
        Adp.Dispose()
    End Sub

    ''' <summary>
    ''' Nodeが親を指す工事項目を順番どおりに加え、その下の項目も加える。Nodeは大項目が"\"、その下は"\"&親の工事項目コード。
    ''' </summary>
    Private Sub AddItems(ByVal KoumokuTbl As DataTable, ByVal ZaiTbl As DataTable, ByVal ParentNode As String, ByVal Parent As Koumoku)
        Dim Cnt As Integer = 0
        ' Every call scans the whole item table and keeps only the rows under ParentNode. Each
        ' level is scanned again.
        For Each Row As DataRow In KoumokuTbl.Rows
            ' Top items are found by comparing with "\", and children by comparing with CStr of
            ' the parent's code.
            If sekisan.GetNode(Row("Node")) = ParentNode Then
                ' Cnt counts only matching siblings, so numbering restarts at 1 under each parent.
                Cnt += 1
                Dim Item As New Koumoku
                Item.Code = CInt(Row("工事項目コード"))
                Item.Name = Row("工事項目").ToString
                Item.Suuryou = Row("数量").ToString
                Item.Tani = Row("単位").ToString
                If Parent Is Nothing Then
                    Item.No = CStr(Cnt)
                    Item.FullName = Item.Name
                    Item.Level = 0
                    TopItems.Add(Item)
                Else
                    Item.No = Parent.No & "-" & Cnt
                    Item.FullName = Parent.FullName & " / " & Item.Name
                    Item.Level = Parent.Level + 1
                    Parent.Children.Add(Item)
                End If
                ' All material rows are scanned for each item. Rows of other items are ignored.
                For Each Line As DataRow In ZaiTbl.Rows
                    If CInt(Line("工事項目コード")) = Item.Code Then
                        Item.Lines.Add(Line)
                        ' 数量か単価の無い行は金額なし
                        If Not IsDBNull(Line("提出数量")) AndAlso Not IsDBNull(Line("提出単価")) Then
                            ' Each line's amount is rounded to a whole number by CLng before it is
                            ' added, so LineTotal equals the sum of the "計" amounts as they appear
                            ' on the detail page.
                            Item.LineTotal += CLng(Kingaku(Line))
                        End If
                    End If
                Next
                ' The item is added before the recursion, so a parent always comes before its
                ' children. Example order: A, A's child B, B's child C, then the next top item D.
                Items.Add(Item)

                ' The recursion must finish before Total is computed, because each child's Total
                ' is set in its own call.
                AddItems(KoumokuTbl, ZaiTbl, CStr(Item.Code), Item)
                Item.Total = Item.LineTotal
                For Each Child As Koumoku In Item.Children
                    Item.Total += Child.Total
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' 見積マスタの印刷月日にPrintDateを書く
    ''' </summary>
    Public Sub WritePrintDate()
        ' The row is read first so that OleDbCommandBuilder can build an UPDATE from this SELECT,
        ' which includes the key 見積コード.
        Dim Ds As New DataSet
        Using Cn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sekisan.DefFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
            Dim Adp As New OleDbDataAdapter("SELECT 見積コード, 印刷月日 FROM 見積マスタ WHERE 見積コード = ?", Cn)
            Adp.SelectCommand.Parameters.AddWithValue("@見積コード", Code)
            Adp.Fill(Ds, "KenTbl")
            ' Every row with this code gets the date. With no row, Update writes nothing.
            For Each Row As DataRow In Ds.Tables("KenTbl").Rows
                Row("印刷月日") = PrintDate
            Next
            Dim Cb As New OleDbCommandBuilder
            Cb.DataAdapter = Adp
            Adp.Update(Ds, "KenTbl")
            Adp.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' 印刷レイアウトを読み、ページを組み立ててページ数を返す。1ページ目が表紙、次に総括表、
    ''' その後に行のある工事項目ごとの明細表(項目ごとに改ページ)。
    ''' </summary>
    Public Function BuildPages() As Integer
        ' The layout is reread on every build, so settings saved since the last preview are used.
        ReadLayout()
        Pages.Clear()
        ' The cover is always page 1 and has no rows. DrawCover builds its own table.
        Pages.Add(New PageDef With {.Kind = 0})

        '総括表
        Dim Rows As New List(Of Gyou)
        For Each Item As Koumoku In Items
            ' The indent is one full-width space per level, so a level 2 item is shown as two
            ' spaces followed by "[1-2-3] name". The amount is Total, so a parent row shows the
            ' sum of its whole subtree.
            Rows.Add(New Gyou With {.Cells = {StrDup(Item.Level, "　") & "[" & Item.No & "] " & Item.Name, Item.Suuryou, Item.Tani, Item.Total.ToString("#,##0")}})
        Next
        For i As Integer = 0 To SpNames.Count - 1
            Rows.Add(New Gyou With {.Cells = {SpNames(i), "", "", SpKingaku(i).ToString("#,##0")}})
        Next
        ' The total row comes last. GoukeiFlg makes Hyou draw a thick line above it.
        Rows.Add(New Gyou With {.Cells = {"合計", "", "", Total().ToString("#,##0")}, .GoukeiFlg = True})
        ' Example: 25 items, 3 special items and the total give 29 rows, split into summary pages
        ' of 28 rows and 1 row.
        AddPages(1, "", Rows)

        '明細表
        For Each Item As Koumoku In Items
            ' Items with no material rows get no detail page but still appear in the summary.
            If Item.Lines.Count > 0 Then
                Rows = New List(Of Gyou)
                For Each Line As DataRow In Item.Lines
                    Dim Suu As String = ""
                    Dim Tan As String = ""
                    Dim Kin As String = ""
                    ' "#,##0.##" shows up to two decimals and drops trailing zeros, so 1234.5
                    ' becomes "1,234.5" and 3 becomes "3".
                    If Not IsDBNull(Line("提出数量")) Then Suu = CSng(Line("提出数量")).ToString("#,##0.##")
                    ' The unit price is rounded the same way as in Kingaku, so the shown price
                    ' matches the one used for the amount.
                    If Not IsDBNull(Line("提出単価")) Then Tan = Math.Round(CDbl(Line("提出単価")), 0).ToString("#,##0")
                    ' The amount appears only when both quantity and price exist, which is the
                    ' same rule ReadData uses for LineTotal.
                    If Suu <> "" AndAlso Tan <> "" Then Kin = Kingaku(Line).ToString("#,##0")
                    Rows.Add(New Gyou With {.Cells = {Line("材料名").ToString, Line("規格").ToString, Suu, Line("単位").ToString, Tan, Kin, Line("備考").ToString}})
                Next
                ' "計" shows only this item's own LineTotal, not its children's amounts. Those are
                ' on their own pages.
                Rows.Add(New Gyou With {.Cells = {"計", "", "", "", "", Item.LineTotal.ToString("#,##0"), ""}, .GoukeiFlg = True})
                ' The heading is repeated on every page of one item's detail.
                AddPages(2, "[" & Item.No & "] " & Item.FullName, Rows)
            End If
        Next
        Return Pages.Count
    End Function

    Private Sub AddPages(ByVal Kind As Integer, ByVal Heading As String, ByVal Rows As List(Of Gyou))
        ' i takes the values 0, 28, 56 and so on, and each step makes one page. An empty list
        ' makes no page.
        For i As Integer = 0 To Rows.Count - 1 Step RowsPerPage
            Dim Pg As New PageDef With {.Kind = Kind, .Heading = Heading}
            Pg.Rows.AddRange(Rows.Skip(i).Take(RowsPerPage))
            Pages.Add(Pg)
        Next
    End Sub

    ''' <summary>
    ''' 表題を既定のINIから、会社情報と配置(PrintSet_fが保存したもの)を会社情報のINIから読む
    ''' </summary>
    Private Sub ReadLayout()
        ' These two reads come before the switch below, so they go to the default INI.
        TiTol = INI.ReadINI("PrintSetting", "TiTol", "御 見 積 書")
        SubTiTol = INI.ReadINI("PrintSetting", "SubTiTol", "御見積総括表")

        ' [Company]のキー、前に付ける文字、位置のキー、フォントのキー、PrintSet_fのラベルの既定の位置とフォントの大きさ
        Dim Keys(,) As String = {
            {"Co_name", "", "Co_name", "Co_name_font_", "128", "99", "12"},
            {"Co_Titol", "", "Co_Titol", "Co_Titol_font_", "128", "120", "9.75"},
            {"Co_PreName", "", "Co_PreName", "Co_Prename_font_", "272", "120", "9.75"},
            {"Co_Address1", "", "Co_Address1", "Co_Address1_font_", "128", "39", "9"},
            {"Co_Address2", "", "Co_Address2", "Co_Address2_font_", "155", "57", "9"},
            {"Co_Address3", "", "Co_Address3", "Co_Address3_font_", "171", "75", "9"},
            {"Co_Tel", "Tel:", "Co_Tel", "Co_Tel_font_", "128", "144", "9"},
            {"Co_Fax", "Fax:", "Co_Fax", "Co_Fax_font_", "128", "165", "9"},
            {"Co_Url", "", "Co_Url", "Co_Url_font_", "128", "188", "9"},
            {"Co_mail", "", "Co_mail", "Co_Url_Mail_", "128", "209", "9"},
            {"Co_yuubin", "〒", "Co_Yuubin", "Co_Yuubin_font_", "272", "86", "9.75"}}
        ' Finally switches back to the default INI even if a value cannot be converted, so later
        ' INI reads do not go to the company file.
        Try
            '自社情報ファイルへの切り替え
            sekisan.IniFileName = sekisan.OfficeiniFilename
            For i As Integer = 0 To 10
                ' A value that is empty after trimming leaves CoText empty, and DrawCover skips
                ' it. The prefix is added only to non-empty text.
                Dim Moji As String = INI.ReadINI("Company", Keys(i, 0), "").Trim
                CoText(i) = If(Moji = "", "", Keys(i, 1) & Moji)
                ' The setting key is column 2 plus "_x" or "_y", with column 4 or 5 as the
                ' default. For example, Co_name_x falls back to 128.
                CoX(i) = CInt(INI.ReadINI("PrintSetting", Keys(i, 2) & "_x", Keys(i, 4)))
                CoY(i) = CInt(INI.ReadINI("PrintSetting", Keys(i, 2) & "_y", Keys(i, 5)))
                ' The style is stored as an integer and cast to FontStyle, so "1" is Bold and "0"
                ' is Regular.
                CoFont(i) = New Font(INI.ReadINI("PrintSetting", Keys(i, 3) & "Name", "ＭＳ 明朝"),
                                     CSng(INI.ReadINI("PrintSetting", Keys(i, 3) & "Size", Keys(i, 6))),
                                     CType(CInt(INI.ReadINI("PrintSetting", Keys(i, 3) & "Style", "0")), FontStyle))
            Next
            ' The stored strings "True" and "False" are converted with CBool.
            PicUse = CBool(INI.ReadINI("PrintSetting", "PicUse", "False"))
            PicFileName = INI.ReadINI("PrintSetting", "PicFileName", "")
            ' PicTop and PicLeft are panel points, converted to mm by sekisan.Pcm when drawn.
            ' PicSize is a percentage of the image's own size.
            PicTop = CInt(INI.ReadINI("PrintSetting", "PicTop", "10"))
            PicLeft = CInt(INI.ReadINI("PrintSetting", "PicLeft", "10"))
            PicSize = CInt(INI.ReadINI("PrintSetting", "PicSize", "100"))
        Finally
            sekisan.IniFileName = sekisan.DefiniFileName
        End Try
    End Sub

    ''' <summary>
    ''' PrintprevのPrintPreviewControl1に渡す文書
    ''' </summary>
    Public Function MakeDocument() As PrintDocument
        ' A new document is made on each call, and the WithEvents field rebinds the handlers to
        ' it.
        Doc = New PrintDocument
        Doc.DocumentName = "「見積書_" & Code & "」" & Name
        Return Doc
    End Function

    Private Sub Doc_BeginPrint(sender As Object, e As PrintEventArgs) Handles Doc.BeginPrint
        ' 印刷する範囲はPrintprevが決める(1から数える。0/0は全ページ)
        If sekisan.StartPage = 0 AndAlso sekisan.EndPage = 0 Then
            NowPage = 1
            LastPage = Pages.Count
        Else
            NowPage = Math.Max(1, sekisan.StartPage)
            LastPage = Math.Min(Pages.Count, sekisan.EndPage)
        End If
        ' An empty range cancels the job before any page is drawn.
        e.Cancel = NowPage > LastPage
    End Sub

    Private Sub Doc_PrintPage(sender As Object, e As PrintPageEventArgs) Handles Doc.PrintPage
        ' PicPrintFlgなら画像はプレビューにだけ出し、紙には印刷しない
        Dim PicFlg As Boolean = Doc.PrintController.IsPreview OrElse Not sekisan.PicPrintFlg
        ' PrintPageの座標は1/100インチ
        Dim PageW As Single = e.PageBounds.Width * 0.254F
        Dim PageH As Single = e.PageBounds.Height * 0.254F
        ' On this path Graphics units are hundredths of an inch, so one mm is 100 / 25.4, about
        ' 3.94 units.
        If Doc.PrintController.IsPreview OrElse Environment.OSVersion.Platform <> PlatformID.Unix Then
            DrawPage(e.Graphics, NowPage, 100 / 25.4F, PageW, PageH, PicFlg)
        Else
            ' Monoの紙への印刷(PostScript)は枠に収める文字を描かず、位置で書く文字もずれるので、
            ' ページを1mm 8点(203.2dpi)の画像に描いてから送る。画像の文字は96dpiの大きさになるので、
            ' 96dpiの単位(1mm 96/25.4)で描いて8点/mmに拡大する
            Using Bmp As New Bitmap(CInt(PageW * 8), CInt(PageH * 8))
                ' The bitmap has 8 pixels per mm of paper. For example, a 210 mm width becomes
                ' 1680 pixels.
                Using g As Graphics = Graphics.FromImage(Bmp)
                    ' The bitmap is cleared to white, because it would otherwise start
                    ' transparent.
                    g.Clear(Color.White)
                    ' The factor 8 × 25.4 / 96, about 2.117, times DrawPage's 96 / 25.4 (about
                    ' 3.78) units per mm gives 8 pixels per mm.
                    g.ScaleTransform(8 * 25.4F / 96, 8 * 25.4F / 96)
                    DrawPage(g, NowPage, 96 / 25.4F, PageW, PageH, PicFlg)
                End Using
                ' The bitmap is stretched over the whole page in hundredths of an inch, so it
                ' covers the paper exactly.
                e.Graphics.DrawImage(Bmp, 0, 0, e.PageBounds.Width, e.PageBounds.Height)
            End Using
        End If
        ' The page counter moves on after each page. HasMorePages stays True until LastPage has
        ' been drawn.
        NowPage += 1
        e.HasMorePages = NowPage <= LastPage
    End Sub

    ''' <summary>
    ''' PageNoページ目(1から)を描く。Scaleは1mmあたりのGraphicsの単位数、PageWとPageHは用紙の幅と高さ(mm)。
    ''' </summary>
    Public Sub DrawPage(ByVal g As Graphics, ByVal PageNo As Integer, ByVal Scale As Single, ByVal PageW As Single, ByVal PageH As Single, ByVal PicFlg As Boolean)
        ' PageNo is 1-based. A number outside 1 to Pages.Count throws.
        Dim Pg As PageDef = Pages(PageNo - 1)
        ' The helpers read Gr and Sc, so they must be set before the first Moji or Sen.
        Gr = g
        Sc = Scale

        'ヘッダ・フッタ(日付は和暦)
        Dim myci As New System.Globalization.CultureInfo("ja-JP", True)
        ' With JapaneseCalendar, "g" gives the era name and "yy" the two-digit year within the
        ' era.
        myci.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar()
        ' The date box runs from PageW - 75 to PageW - 15 and is right-aligned. On a 210 mm page
        ' it spans 135 to 195 mm.
        Moji(PrintDate.ToString("gyy年M月d日", myci), My.Settings.font_A10, PageW - 75, 16, 60, 6, StringAlignment.Far)
        ' The cover shows only the date and the estimate number, then DrawCover. It has no page
        ' number and no title line.
        If Pg.Kind = 0 Then
            Moji("No. " & Code, My.Settings.font_A10, PageW - 75, 10, 60, 6, StringAlignment.Far)
            DrawCover(PageW, PicFlg)
            Exit Sub
        End If
        Moji("件名 " & Name, My.Settings.font_A10, 15, 16, PageW - 95, 6, StringAlignment.Near)
        ' The page number includes the cover, so the first summary page of five is "2 / 5".
        Moji(PageNo & " / " & Pages.Count, My.Settings.font_A10, 0, PageH - 14, PageW, 6, StringAlignment.Center)

        '表題
        Moji(If(Pg.Kind = 1, SubTiTol, "明細表"), My.Settings.font_A12, 0, 24, PageW, 12, StringAlignment.Center)
        ' The title is underlined with an 80 mm line centered on the page.
        Sen(PageW / 2 - 40, 37, PageW / 2 + 40, 37, 0.3)
        If Pg.Kind = 2 Then Moji(Pg.Heading, My.Settings.font_A11, 15, 40, PageW - 30, 7, StringAlignment.Near)

        ' The rows fill the space between the table top at 48 mm, its 8 mm header and an 18 mm
        ' bottom margin. On a 297 mm page, (297 - 74) / 28 is about 7.96 mm, and the table ends at
        ' 279 mm, above the page number at 283 mm.
        Dim RowH As Single = (PageH - 18 - 48 - 8) / RowsPerPage
        If Pg.Kind = 1 Then
            ' Five boundaries make four columns. Suuji marks the quantity and amount columns,
            ' which use the number font.
            Hyou({"名称", "数量", "単位", "金額"}, {15, 125, 145, 160, PageW - 15},
                 {StringAlignment.Near, StringAlignment.Far, StringAlignment.Center, StringAlignment.Far},
                 {False, True, False, True}, Pg.Rows, RowsPerPage, 48, RowH, My.Settings.font_A8)
        Else
            ' Eight boundaries make seven columns, which matches the seven cells of each detail
            ' row.
            Hyou({"材料名", "規格", "数量", "単位", "単価", "金額", "備考"}, {15, 67, 100, 116, 126, 146, 170, PageW - 15},
                 {StringAlignment.Near, StringAlignment.Near, StringAlignment.Far, StringAlignment.Center, StringAlignment.Far, StringAlignment.Far, StringAlignment.Near},
                 {False, False, True, False, True, True, False}, Pg.Rows, RowsPerPage, 48, RowH, My.Settings.font_A8)
        End If
    End Sub

    ''' <summary>
    ''' 表紙。左に宛名、金額、件名、右に会社情報(PrintSet_fの100mm四方の配置)、下に名称・数量・金額の表と備考。
    ''' </summary>
    Private Sub DrawCover(ByVal PageW As Single, ByVal PicFlg As Boolean)
        Moji(TiTol, My.Settings.font_A1, 0, 24, PageW, 16, StringAlignment.Center)
        Sen(PageW / 2 - 45, 41, PageW / 2 + 45, 41, 0.3)
        Sen(PageW / 2 - 45, 42, PageW / 2 + 45, 42, 0.3)

        Moji(Tokuisaki & "　御中", My.Settings.font_A2, 15, 50, 88, 10, StringAlignment.Near)
        Sen(15, 61, 103, 61, 0.3)
        Moji("下記の通り御見積申し上げます", My.Settings.font_A6, 15, 65, 88, 6, StringAlignment.Near)
        Moji("御見積金額", My.Settings.font_A6, 15, 74, 25, 14, StringAlignment.Near)
        ' The amount is right-aligned in the box from 38 to 93 mm, so it ends just before "円" at
        ' 93 mm.
        Moji(Total().ToString("#,##0"), My.Settings.font_A3, 38, 74, 55, 14, StringAlignment.Far)
        Moji("円", My.Settings.font_A7, 93, 74, 10, 14, StringAlignment.Near)
        Sen(15, 89, 103, 89, 0.5)
        Moji("件名", My.Settings.font_A6, 15, 94, 14, 10, StringAlignment.Near)
        Moji(Name, My.Settings.font_A4, 29, 94, 74, 10, StringAlignment.Near)
        Sen(15, 105, 103, 105, 0.3)

        '会社情報。位置はPrintSet_fのパネル(100mm四方、sekisan.Mcp(1)=1mm)の点
        Dim BoxX As Single = PageW - 105
        Dim BoxY As Single = 45
        ' The image is drawn only when PicFlg, PicUse and File.FileExist all hold. On paper,
        ' PicFlg is False when sekisan.PicPrintFlg is set.
        If PicFlg AndAlso PicUse AndAlso File.FileExist(PicFileName) Then
            ' Using disposes the image after drawing, so the file is not held open between pages.
            Using Img As Image = Image.FromFile(PicFileName)
                Gr.DrawImage(Img, R(BoxX + sekisan.Pcm(PicLeft), BoxY + sekisan.Pcm(PicTop),
                                    sekisan.Pcm(CInt(Img.Width * PicSize / 100)), sekisan.Pcm(CInt(Img.Height * PicSize / 100))))
            End Using
        End If
        For i As Integer = 0 To 10
            If CoText(i) <> "" Then
                ' The text is drawn at a point, not in a box, so long company text is neither
                ' wrapped nor trimmed.
                Gr.DrawString(CoText(i), CoFont(i), Brushes.Black, (BoxX + sekisan.Pcm(CoX(i))) * Sc, (BoxY + sekisan.Pcm(CoY(i))) * Sc)
            End If
        Next

        '表。大項目と特殊項目。入りきらない分は「その他」にまとめる
        Dim Rows As New List(Of Gyou)
        ' The cover lists only the top-level items, each with the total of its whole subtree.
        For Each Item As Koumoku In TopItems
            Rows.Add(New Gyou With {.Cells = {Item.Name, Item.Suuryou, Item.Tani, Item.Total.ToString("#,##0")}})
        Next
        For i As Integer = 0 To SpNames.Count - 1
            Rows.Add(New Gyou With {.Cells = {SpNames(i), "", "", SpKingaku(i).ToString("#,##0")}})
        Next
        ' Example: 10 top items and 4 special items give 14 rows. Rows 11 to 13 are added into
        ' "その他", leaving 11 rows plus "その他", which makes 12.
        If Rows.Count > CoverRows Then
            Dim Sonota As Long = 0
            For i As Integer = CoverRows - 1 To Rows.Count - 1
                ' The amount is read back from its "#,##0" text, so the separators must still
                ' parse as a number.
                Sonota += CLng(Rows(i).Cells(3))
            Next
            Rows.RemoveRange(CoverRows - 1, Rows.Count - CoverRows + 1)
            Rows.Add(New Gyou With {.Cells = {"その他", "", "", Sonota.ToString("#,##0")}})
        End If
        ' Empty rows pad the table to 12 rows, so the total row and the remarks always stay in the
        ' same place.
        Do While Rows.Count < CoverRows
            Rows.Add(New Gyou With {.Cells = {"", "", "", ""}})
        Loop
        Rows.Add(New Gyou With {.Cells = {"合計", "", "", Total().ToString("#,##0")}, .GoukeiFlg = True})
        ' Thirteen rows of 8 mm below an 8 mm header starting at 150 mm end at 262 mm, just above
        ' the remarks at 266 mm.
        Hyou({"名称", "数量", "単位", "金額"}, {15, 115, 135, 150, PageW - 15},
             {StringAlignment.Near, StringAlignment.Far, StringAlignment.Center, StringAlignment.Far},
             {False, True, False, True}, Rows, CoverRows + 1, 150, 8, My.Settings.font_A5)

        '備考
        Dim Biko As New List(Of String)
        If ZeiFlg Then
            Dim Zeigaku As Integer = sekisan.ZeiCal(CInt(Total()))
            ' The rate is shown with at most one decimal, so sekisan.Zei of 0.1 prints "10%".
            Biko.Add("別途消費税 " & Zeigaku.ToString("#,##0") & " 円(" & (sekisan.Zei * 100).ToString("0.#") & "%)　税込合計 " & (Total() + Zeigaku).ToString("#,##0") & " 円")
        Else
            Biko.Add("消費税は含まれていません")
        End If
        ' The remarks from the master follow the tax line, each 5 mm lower than the one before.
        Biko.AddRange(Bikou)
        Moji("備考", My.Settings.font_A6, 15, 266, 15, 5, StringAlignment.Near)
        For i As Integer = 0 To Biko.Count - 1
            Moji(Biko(i), My.Settings.font_A6, 30, 266 + i * 5, PageW - 45, 5, StringAlignment.Near)
        Next
    End Sub

    ''' <summary>
    ''' 罫線付きの表。Xは列の境(mm)、Suujiの列は表の数字のフォント、他は表の文字のフォントで書く。
    ''' </summary>
    Private Sub Hyou(ByVal Midasi() As String, ByVal X() As Single, ByVal Align() As StringAlignment, ByVal Suuji() As Boolean,
                     ByVal Rows As List(Of Gyou), ByVal RowCnt As Integer, ByVal Top As Single, ByVal RowH As Single, ByVal MidasiFont As Font)
        Dim Right As Single = X(X.Length - 1)
        ' The height depends on RowCnt, not on Rows.Count, so unused rows still get their ruled
        ' lines.
        Dim Bottom As Single = Top + 8 + RowCnt * RowH
        For c As Integer = 0 To Midasi.Length - 1
            Moji(Midasi(c), MidasiFont, X(c), Top, X(c + 1) - X(c), 8, StringAlignment.Center)
        Next
        Sen(X(0), Top, Right, Top, 0.4)
        Sen(X(0), Top + 8, Right, Top + 8, 0.4)
        For r As Integer = 0 To RowCnt - 1
            Dim y As Single = Top + 8 + r * RowH
            If r < Rows.Count Then
                ' A total row gets a 0.4 mm line above it, over the thin line of the row before.
                If Rows(r).GoukeiFlg Then Sen(X(0), y, Right, y, 0.4)
                For c As Integer = 0 To Midasi.Length - 1
                    ' Each cell is inset 1 mm on both sides so the text does not touch the column
                    ' lines.
                    Moji(Rows(r).Cells(c), If(Suuji(c), My.Settings.font_A9, My.Settings.font_A8), X(c) + 1, y, X(c + 1) - X(c) - 2, RowH, Align(c))
                Next
            End If
            ' Every row, empty or not, gets a thin 0.1 mm line under it.
            Sen(X(0), y + RowH, Right, y + RowH, 0.1)
        Next
        Sen(X(0), Bottom, Right, Bottom, 0.4)
        For c As Integer = 0 To X.Length - 1
            ' The outer columns get 0.4 mm lines and the inner boundaries 0.1 mm.
            Sen(X(c), Top, X(c), Bottom, If(c = 0 OrElse c = X.Length - 1, 0.4, 0.1))
        Next
    End Sub

    ''' <summary>
    ''' 枠(mm)の中に一行で書く。はみ出す分は「…」
    ''' </summary>
    Private Sub Moji(ByVal Str As String, ByVal Fnt As Font, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal Align As StringAlignment)
        ' NoWrap with EllipsisCharacter keeps the text on one line and cuts it with "…" at the box
        ' edge.
        Using Sf As New StringFormat(StringFormatFlags.NoWrap)
            Sf.Alignment = Align
            ' The text is centered vertically in the box, so the same box height works for any
            ' font size.
            Sf.LineAlignment = StringAlignment.Center
            Sf.Trimming = StringTrimming.EllipsisCharacter
            Gr.DrawString(Str, Fnt, Brushes.Black, R(x, y, w, h), Sf)
        End Using
    End Sub

    Private Sub Sen(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal Haba As Single)
        ' The pen width is given in mm and scaled too, so line weights are the same on screen and
        ' on paper.
        Using P As New Pen(Color.Black, Haba * Sc)
            Gr.DrawLine(P, x1 * Sc, y1 * Sc, x2 * Sc, y2 * Sc)
        End Using
    End Sub

    Private Function R(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single) As RectangleF
        ' This converts a rectangle in mm into Graphics units with the current scale Sc.
        Return New RectangleF(x * Sc, y * Sc, w * Sc, h * Sc)
    End Function
End Class
