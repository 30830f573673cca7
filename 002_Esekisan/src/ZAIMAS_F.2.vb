' Loads a copy of the material master into a grid through a filtered view, and builds two category
' trees: one from the master, one from the entered-materials view. Zaimasset restores saved
' check-box choices from the INI file and calls ZaimasLoad, which must set MasTbl and ZaiView
' before BunIni1 can build TreeView1. Selecting a child node in TreeView1 then narrows ZaiView to
' that node's code and display name, and a right-click replaces that filter. Two panels of check
' boxes behave as single-choice groups that grey out the unselected unit-price or labour-rate
' columns of DataGridView1. LoadKen fills the project combo, while CalcOpen and ProcessDialogKey
' handle calculator entry and Enter-as-Tab movement.
Partial Public Class Zaimas_f
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TreeView2 As System.Windows.Forms.TreeView

    ''' <summary>
    ''' Read from the INI file by ZaimasLoad and shown in Label14; the table itself does not come
    ''' from this file name here.
    ''' </summary>
    Dim MasFileName As String
    ''' <summary>
    ''' A Copy of the loaded master table, so filters and edits made through ZaiView or
    ''' DataGridView4 act on this copy, not on the LoadZairyoMaster dataset.
    ''' </summary>
    Dim MasTbl As DataTable
    ''' <summary>
    ''' Category master view, set up in Zaimasset to keep only codes starting with A, sorted by
    ''' code.
    ''' </summary>
    Private buview As New DataView
    ''' <summary>
    ''' View over MasTbl that feeds DataGridView1; tree selection and right-click rewrite its
    ''' RowFilter.
    ''' </summary>
    Private ZaiView As New DataView

    ''' <summary>
    ''' 画面初期設定１
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BunIni1()
        With ToolStripProgressBar1
            'プログレスバー初期化
            Dim count As Integer
            Dim Bun As String
            Dim Bun2 As String
            Dim BaseCount As Long = 0
            Dim tbl As New DataTable
            .Value = 0
            Try
                ' DataGridView4 is bound to the whole table, so it never follows the tree filter
                ' applied to ZaiView.
                DataGridView4.DataSource = MasTbl
                TreeView1.ImageList = ImageList1
                count = CInt(MasTbl.Rows.Count)                       ' データの数
                TreeView1.Nodes.Clear()                             ' ツリー表示クリア
                ' Bun keeps the previous category name so that a top-level node is made only when
                ' the name changes; Bun2 does the same for child names.
                Bun = NullStr                                       ' 分類名(前)クリア
                Bun2 = NullStr
                ' ZaimasLoad has already bound ZaiView to MasTbl, so the grid has its columns.
                ZaiView.Table = MasTbl

                ' 分類コードでグループ化
                tbl = ZaiView.ToTable("Bubtbl", True, "分類コード", "分類名")
                ' The grid is hidden while the tree is built and shown again in Finally, even when
                ' the build fails.
                DataGridView1.Visible = False
                Refresh()
                ' tbl has one row per distinct (code, name) pair, so a code written with two
                ' different names gives two rows here.
                For Each dr As DataRow In tbl.Rows
                    ' The bar value is BaseCount divided by the master row count, not the category
                    ' count, truncated: the 3rd category over 200 master rows gives Int(1.5) = 1.
                    BaseCount = BaseCount + 1
                    'プログレスバーを進める
                    .Value = Int(BaseCount / count * 100)
                    ' 大項目
                    Dim a As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode()

                    If Bun <> dr("分類名") Then
                        Bun2 = NullStr
                        ' For each new category the whole of ZaiView is scanned, so the work grows
                        ' as categories times master rows.
                        For Each dr1 As DataRowView In ZaiView                       ' マスタ表示名で検索
                            ' 中項目(マスタ表示名)
                            Dim b As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode()

                            ' Both codes are converted to narrow width before the comparison,
                            ' so a full-width code in the distinct table still matches the master
                            ' rows.
                            If StrConv(dr1("分類コード"), vbNarrow) = StrConv(dr("分類コード"), vbNarrow) Then
                                ' Bun2 suppresses only repeats that come one after another, so the
                                ' view's row order decides the children. It is reset at the start
                                ' of each category.
                                If Bun2 <> dr1("マスタ表示名") Then
                                    b.Text = dr1("マスタ表示名")
                                    ' The child's Name carries the category code and its Text the
                                    ' display name; TreeView1_AfterSelect builds the grid filter
                                    ' from these two, and Label12 shows the Tag.
                                    b.Name = dr1("分類コード")
                                    b.Tag = dr1("分類名")
                                    ' Images 3 and 4 of ImageList1 mark children; 1 and 2 mark
                                    ' categories.
                                    b.ImageIndex = 3
                                    b.SelectedImageIndex = 4
                                    a.Nodes.Add(b)
                                End If
                                Bun2 = dr1("マスタ表示名")
                            End If
                        Next

                        ' 大項目
                        a.Text = "【" & dr("分類コード") & "】" & dr("分類名")
                        ' The display text wraps the code in brackets before the name, so code A01
                        ' with name X shows as 【A01】X.
                        a.Name = dr("分類コード")
                        a.Tag = dr("分類名")
                        a.ImageIndex = 1
                        a.SelectedImageIndex = 2
                        ' The category node is added even when no master row matched its code,
                        ' leaving it without children.
                        TreeView1.Nodes.Add(a)
                    End If
                    Bun = StrConv(dr("分類名"), vbNarrow)
                Next
                ' Blocks the UI thread for half a second with the bar at its last value, then
                ' resets it to zero.
                Threading.Thread.Sleep(500)
                .Value = 0
                ' Counts top-level nodes only, that is categories, not the child items.
                ToolStripStatusLabel1.Text = "  項目数は " & CStr(TreeView1.Nodes.Count) & " 項目あります      "

            Catch ex As Exception
                ' An error stops the loop where it is, so the tree keeps whatever nodes were added
                ' before it.
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            Finally
                DataGridView1.Visible = True
            End Try
        End With
    End Sub

    ''' <summary>
    ''' 画面初期設定２
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BunIni2()
        With ToolStripProgressBar1
            'プログレスバー初期化
            Dim count As Integer
            Dim Bun As String
            Dim Bun2 As String
            Dim BaseCount As Long = 0
            Dim tbl As New DataTable
            ' Built before the Try block, so an exception from ToTable is not caught by this
            ' method's handler.
            tbl = ZaiInputView.ToTable("butbl", True, "分類コード", "分類名")
            .Value = 0
            ToolStripStatusLabel2.Text = ""
            Try
                TreeView2.ImageList = ImageList1
                ' Here count is the distinct-row count, so the bar reaches 100 on the last row: 4
                ' categories give 25, 50, 75 and 100.
                count = CInt(tbl.Rows.Count)                       ' データの数
                TreeView2.Nodes.Clear()                             ' ツリー表示クリア
                Bun = NullStr                                       ' 分類名(前)クリア
                Bun2 = NullStr
                ' Hidden during the build and shown again in Finally.
                DataGridView7.Visible = False
                Refresh()
                For Each dr As DataRow In tbl.Rows
                    BaseCount = BaseCount + 1
                    'プログレスバーを進める
                    .Value = Int(BaseCount / count * 100)
                    ' 大項目
                    Dim a As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode()

                    ' 材料名でソート
                    ZaiInputView.Sort = "材料名"

                    ' Rows with a null category name are skipped completely and do not update Bun.
                    If IsDBNull(dr("分類名")) = False Then
                        If Bun <> dr("分類名") Then
                            Bun2 = NullStr
                            ' The view was sorted by 材料名 just above, so equal names within a
                            ' category are adjacent and the Bun2 check removes every repeat, not
                            ' only chance neighbours.
                            For Each dr1 As DataRowView In ZaiInputView                       ' 材料名で検索
                                ' 中項目(材料名)
                                Dim b As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode()

                                ' Codes are compared as stored here, without the narrow conversion
                                ' used in BunIni1.
                                If dr1("分類コード") = dr("分類コード") Then
                                    If IsDBNull(dr1("材料名")) = False Then
                                        ' Names are compared after narrow conversion, so ABC
                                        ' following ＡＢＣ in the same category is dropped and the
                                        ' first spelling's node stays.
                                        If Bun2 <> StrConv(dr1("材料名"), vbNarrow) Then
                                            b.Text = dr1("材料名")
                                            b.Name = dr1("分類コード")
                                            b.Tag = dr1("分類名")
                                            b.ImageIndex = 3
                                            b.SelectedImageIndex = 4
                                            a.Nodes.Add(b)
                                        End If
                                        Bun2 = StrConv(dr1("材料名"), vbNarrow)
                                    End If
                                End If
                            Next

                            ' 大項目
                            a.Text = "【" & dr("分類コード") & "】" & dr("分類名")
                            a.Name = dr("分類コード")
                            a.Tag = dr("分類名")
                            a.ImageIndex = 1
                            a.SelectedImageIndex = 2
                            TreeView2.Nodes.Add(a)
                        End If
                        ' Stored without conversion, matching the raw comparison on the line
                        ' above.
                        Bun = dr("分類名")
                    End If
                Next
                Threading.Thread.Sleep(500)
                .Value = 0
                ' Reports the number of categories in TreeView2.
                ToolStripStatusLabel1.Text = "  項目数は " & CStr(TreeView2.Nodes.Count) & " 項目あります      "

            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            Finally
                DataGridView7.Visible = True
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Set to True by ProcessDialogKey when Enter is pressed.
    ''' </summary>
    Private KeyEnterFlg As Boolean

    ''' <summary>
    ''' Held False by LoadKen while ComboBox5 is rebuilt, and set True once the list, selection and
    ''' sort are final.
    ''' </summary>
    Private UpDateFlg As Boolean

    ''' <summary>
    ''' 検収入力：呼出し元コンボボックスの検索
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadKen()

        Dim cmbobuf As ComboBox = ComboBox5

        UpDateFlg = False
        ComboBox5.Items.Clear()

        Dim idx As Integer = -1
        ' Index 0 is the catch-all entry that is selected at the end.
        cmbobuf.Items.Add("すべての工事件名")
        For Each dr As DataRowView In ZaiInputView
            If IsDBNull(dr("見積件名")) = False Then
                ' FindStringExact ignores case, so project names that differ only in case collapse
                ' into one entry. The whole list is searched each time (under Mono a start index at
                ' the last item never returns when the name is not listed).
                idx = cmbobuf.FindStringExact(dr("見積件名"))
                If idx = -1 Then
                    cmbobuf.Items.Add(dr("見積件名"))
                End If
            Else
                ' Rows without a project name are only logged with their ID and never reach the
                ' combo.
                My.Application.Log.WriteEntry("警告！！[Sub LoadKen()]材料集計表に件名の空白有りID = " & dr("ID") & "      kenmei=  " & dr("見積件名"))
            End If
        Next

        ' Changing SelectedIndex from -1 raises SelectedIndexChanged while UpDateFlg is still
        ' False.
        ComboBox5.SelectedIndex = 0
        ' Replaces any earlier sort on the view; BunIni2 later sets its own sort.
        ZaiInputView.Sort = "規格"
        UpDateFlg = True
    End Sub

    ''' <summary>
    ''' 材料マスタデータロードメソッド
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Zaimasset() As Boolean
        Dim ret As Boolean = True
        ' Missing INI keys fall back to False for the two options and 1 for the selected column
        ' number.
        CheckBox2.Checked = INI.ReadINI("ZaiMaster", "MasSync", False)
        CheckBox11.Checked = INI.ReadINI("ZaiMaster", "MasEnter", False)
        Dim KouNo As Integer = INI.ReadINI("ZaiMaster", "MasKou", 1)
        ' Panel2 holds the labour-rate boxes (MasKou) and Panel1 the unit-price boxes (MasTan).
        ' Checking one unchecks the others through CheckedChanged.
        For Each ctl As CheckBox In Panel2.Controls
            ' Setting Checked raises CheckedChanged, which unchecks the panel's other boxes, so if
            ' several Tags match, the last one stays checked. If none match, the stored choice is
            ' not applied.
            If ctl.Tag = KouNo Then
                ctl.Checked = True
            End If
        Next
        KouNo = INI.ReadINI("ZaiMaster", "MasTan", 1)
        For Each ctl As CheckBox In Panel1.Controls
            If ctl.Tag = KouNo Then
                ctl.Checked = True
            End If
        Next
        ' Both failure paths do the same thing: CheckBox2 is disabled, the title says the master
        ' cannot be used, and False is returned.
        If MasterFileChkFlg = True Then                             '起動時にファイルを存在した時の処理
            If ZaimasLoad() = True Then
                ' buview is set up only after the master table has loaded successfully.
                buview.Table = BunMasterTbl
                buview.RowFilter = "分類コード LIKE 'A%'"
                buview.Sort = "分類コード"

            Else
                CheckBox2.Enabled = False
                Me.Text = "現在材料マスタは使用できません"
                ret = False
            End If

        Else
            CheckBox2.Enabled = False
            Me.Text = "現在材料マスタは使用できません"
            ret = False
        End If

        Return ret
    End Function

    ''' <summary>
    ''' 材料マスタデータロードメソッド
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ZaimasLoad() As Boolean

        Dim flg As Boolean

        Try

            ' The file name is only shown in the label; the rows come from the dataset
            ' LoadZairyoMaster already holds.
            MasFileName = INI.ReadINI("ZaiMaster", "MasFileName", "")

            Label14.Text = "【材料マスタファイル】：" & MasFileName
            flg = True


            ' If that dataset or the named table is absent, the exception is reported and the
            ' function returns False, so Zaimasset takes its failure path.
            MasTbl = LoadZairyoMaster.LoadMasTerDset.Tables("LoadMasTerTbl").Copy
            ZaiView.Table = MasTbl

            DataGridView1.DataSource = ZaiView
            ' An empty filter shows every master row until a tree node is selected.
            ZaiView.RowFilter = ""

        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            flg = False
        End Try

        Return flg
    End Function

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    ''' <summary>
    ''' ツリーノード値取得（展開時）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeView1_AfterExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterExpand
        ' Reads the selected node rather than the node being expanded, so the label follows the
        ' current selection. Tag holds the category name on both node levels.
        If IsNothing(TreeView1.SelectedNode) Then
        Else
            Label12.Text = TreeView1.SelectedNode.Tag.ToString
        End If
    End Sub

    ''' <summary>
    ''' ツリーノード値取得（選択時）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        If TreeView1.SelectedNode Is Nothing Then
            'なにもしない
        Else
            ' Top-level category nodes leave the grid filter unchanged; only child nodes filter
            ' it.
            If TreeView1.SelectedNode.Parent Is Nothing Then
            Else
                ' The status text shows the filter with LIKE on both fields and without quote
                ' escaping, so it can differ from the filter actually applied below.
                ToolStripStatusLabel2.Text = "分類コード LIKE '" & TreeView1.SelectedNode.Name & "' AND マスタ表示名 LIKE '" & TreeView1.SelectedNode.Text & "'"
                Label12.Text = TreeView1.SelectedNode.Tag.ToString
                ' Single quotes are doubled so names containing an apostrophe don't break the
                ' filter expression. Because LIKE is used for the code, a * or % inside it acts
                ' as a wildcard. The display name is matched exactly.
                ZaiView.RowFilter = "分類コード LIKE '" & TreeView1.SelectedNode.Name.Replace("'", "''") & "' AND マスタ表示名 = '" & TreeView1.SelectedNode.Text.Replace("'", "''") & "'"
            End If
        End If
    End Sub

    ''' <summary>
    ''' 右クリックでツリーを閉じて表示をクリア
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown

        ' Collapsing the tree does not change the selection; the fixed filter on code 999 replaces
        ' the one set by AfterSelect.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            TreeView1.CollapseAll()
            ZaiView.RowFilter = "分類コード = '999'"
        End If

    End Sub

    ''' <summary>
    ''' チェックボックス・チェック時クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.Click, CheckBox1.Click, CheckBox3.Click, CheckBox4.Click
        Dim chk As CheckBox = CType(sender, CheckBox)

        ' Click fires after the box has toggled itself. An Unchecked result means the user clicked
        ' the box that was already chosen, so it is re-checked and the group always keeps one
        ' selection.
        Select Case chk.CheckState
            Case CheckState.Unchecked
                chk.Checked = True
            Case CheckState.Checked
                '=== 文字色を変更 ===
                Bakcolset1()
        End Select
    End Sub

    ''' <summary>
    ''' チェックボックス・チェック時クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckBox11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.Click, CheckBox12.Click, CheckBox14.Click, CheckBox13.Click
        Dim chk As CheckBox = CType(sender, CheckBox)
        Select Case chk.CheckState
            Case CheckState.Unchecked
                chk.Checked = True
            Case CheckState.Checked
                '=== 文字色を変更 ===
                Bakcolset2()
        End Select
    End Sub

    ''' <summary>
    ''' 文字色の変更
    ''' 単価マスタの選択色
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Bakcolset1()

        ' Color.Empty clears the column's own colour so the grid default applies; the other three
        ' columns turn dark grey.
        Dim col As System.Drawing.Color = System.Drawing.Color.DarkGray
        Dim dgv As DataGridView = DataGridView1

        ' The loop keeps the last checked box. Panel1 must contain only check boxes, with one of
        ' them checked, because its Name is read without a Nothing check.
        Dim chkbox As CheckBox = Nothing
        'チェックされているもの
        For Each chk As CheckBox In Panel1.Controls
            If chk.CheckState = CheckState.Checked Then
                chkbox = chk
            End If
        Next

        ' A checked box with any other name leaves the column colours as they were.
        Select Case chkbox.Name
            Case "CheckBox1"
                With dgv
                    .Columns("単価1").DefaultCellStyle.ForeColor = Color.Empty
                    .Columns("単価2").DefaultCellStyle.ForeColor = col
                    .Columns("単価3").DefaultCellStyle.ForeColor = col
                    .Columns("単価4").DefaultCellStyle.ForeColor = col
                End With

            Case "CheckBox2"

                With dgv
                    .Columns("単価1").DefaultCellStyle.ForeColor = col
                    .Columns("単価2").DefaultCellStyle.ForeColor = Color.Empty
                    .Columns("単価3").DefaultCellStyle.ForeColor = col
                    .Columns("単価4").DefaultCellStyle.ForeColor = col
                End With

            Case "CheckBox3"

                With dgv
                    .Columns("単価1").DefaultCellStyle.ForeColor = col
                    .Columns("単価2").DefaultCellStyle.ForeColor = col
                    .Columns("単価3").DefaultCellStyle.ForeColor = Color.Empty
                    .Columns("単価4").DefaultCellStyle.ForeColor = col
                End With

            Case "CheckBox4"

                With dgv
                    .Columns("単価1").DefaultCellStyle.ForeColor = col
                    .Columns("単価2").DefaultCellStyle.ForeColor = col
                    .Columns("単価3").DefaultCellStyle.ForeColor = col
                    .Columns("単価4").DefaultCellStyle.ForeColor = Color.Empty
                End With

        End Select

    End Sub

    ''' <summary>
    ''' 文字色の変更
    ''' 工量マスタの選択色
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Bakcolset2()

        Dim col As System.Drawing.Color = System.Drawing.Color.DarkGray
        Dim dgv As DataGridView = DataGridView1

        ' Same rule as Bakcolset1, applied to Panel2 and the four labour-rate columns.
        Dim chkbox As CheckBox = Nothing
        'チェックされているもの
        For Each chk As CheckBox In Panel2.Controls
            If chk.CheckState = CheckState.Checked Then
                chkbox = chk
            End If
        Next

        Select Case chkbox.Name
            Case "CheckBox11"

                With dgv
                    .Columns("工量1").DefaultCellStyle.ForeColor = Color.Empty
                    .Columns("工量2").DefaultCellStyle.ForeColor = col
                    .Columns("工量3").DefaultCellStyle.ForeColor = col
                    .Columns("工量4").DefaultCellStyle.ForeColor = col
                End With

            Case "CheckBox12"

                With dgv

                    .Columns("工量1").DefaultCellStyle.ForeColor = col
                    .Columns("工量2").DefaultCellStyle.ForeColor = Color.Empty
                    .Columns("工量3").DefaultCellStyle.ForeColor = col
                    .Columns("工量4").DefaultCellStyle.ForeColor = col

                End With

            Case "CheckBox13"

                With dgv

                    .Columns("工量1").DefaultCellStyle.ForeColor = col
                    .Columns("工量2").DefaultCellStyle.ForeColor = col
                    .Columns("工量3").DefaultCellStyle.ForeColor = Color.Empty
                    .Columns("工量4").DefaultCellStyle.ForeColor = col

                End With

            Case "CheckBox14"

                With dgv

                    .Columns("工量1").DefaultCellStyle.ForeColor = col
                    .Columns("工量2").DefaultCellStyle.ForeColor = col
                    .Columns("工量3").DefaultCellStyle.ForeColor = col
                    .Columns("工量4").DefaultCellStyle.ForeColor = Color.Empty

                End With

        End Select
    End Sub

    ''' <summary>
    ''' チェックされたもの以外を外す
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged, CheckBox1.CheckedChanged, CheckBox3.CheckedChanged, CheckBox4.CheckedChanged

        Dim chk As CheckBox = CType(sender, CheckBox)

        ' Unchecking the other boxes raises their CheckedChanged with Unchecked, which does
        ' nothing, so this does not recurse.
        If chk.CheckState = CheckState.Checked Then
            For Each ctl As CheckBox In Panel1.Controls
                If ctl.Name <> chk.Name Then '自分以外は
                    ctl.Checked = False            'uncheckする
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' チェックされたもの以外を外す
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckBox11_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged, CheckBox12.CheckedChanged, CheckBox14.CheckedChanged, CheckBox13.CheckedChanged

        Dim chk As CheckBox = CType(sender, CheckBox)

        ' Only the checking of a box acts; unchecking the others raises their handler with
        ' Unchecked, which does nothing.
        If chk.CheckState = CheckState.Checked Then
            For Each ctl As CheckBox In Panel2.Controls
                If ctl.Name <> chk.Name Then '自分以外は
                    ctl.Checked = False            'uncheckする
                End If
            Next
        End If

    End Sub

    Private Sub ZaiInTxt14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZaiInTxt14.Click
        ' Clears the flag that the Enter key sets in ProcessDialogKey.
        LoadEnterFlg = False
    End Sub

    ''' <summary>
    ''' テキストボックス（数量・単価・工量）の計算機表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Public Sub CalcOpen(ByVal sender As Object)

        ' The sender must be a TextBox, or the cast throws.
        Dim tb As TextBox = CType(sender, TextBox)
        '計算結果を初期化
        CalcSng = 0

        '電卓の位置を指定
        CALC_F.Top = Me.Top + tb.Top + 10
        ' Places the calculator beside the box, offset by screen position: form Left 50, box Left
        ' 200 and Width 80 give Left 580.
        CALC_F.Left = Me.Left + tb.Left + tb.Width + 250
        CALC_F.Label1.ForeColor = Color.DarkGray
        ' Any other box name keeps whatever prompt text the label already had, still greyed.
        Select Case tb.Name
            Case "ZaiInTxt14"
                CALC_F.Label1.Text = "数量を入力"
            Case "ZaiInTxt16"
                CALC_F.Label1.Text = "単価を入力"
            Case "ZaiInTxt17"
                CALC_F.Label1.Text = "工量を入力"
            Case Else

        End Select
        ' CalcSng was reset to 0 above, so an OK without input writes 0 into the box.
        Dim ret As DialogResult = CALC_F.ShowDialog()
        If ret = DialogResult.OK Then
            ' The number is converted implicitly to the box text; on Cancel the text is left
            ' unchanged.
            tb.Text = CalcSng
            CALC_F.Dispose()
        Else
            CALC_F.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' キー入力（EnderKeyDown・エンターキーON・移動キーOFF）
    ''' </summary>
    ''' <param name="iKeyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessDialogKey(ByVal iKeyData As Keys) As Boolean

        Select Case iKeyData

            ' Enter is turned into Tab so focus moves to the next control, and both flags record
            ' that Enter was used.
            Case Keys.Return ' ENTER KEY
                LoadEnterFlg = True
                KeyEnterFlg = True
                iKeyData = Keys.Tab
            ' Shift+Enter moves focus backward like Shift+Tab and leaves both flags unchanged.
            Case (Keys.Shift Or Keys.Return) ' SHIFT + ENTER KEY
                iKeyData = (Keys.Shift Or Keys.Tab)

        End Select

        Return MyBase.ProcessDialogKey(iKeyData)
    End Function

End Class
