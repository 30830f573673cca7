Imports System.Data.OleDb

''' <summary>
''' 選択中の見積(sekisan.SekisanCode)の工事項目を3階層までの木で表示する。項目の追加・名前の変更・
''' 削除・並べ替えはその都度見積ファイルに保存する。下位項目の無い項目の内訳(Utiwake_F)を開く時は
''' 自分を隠し、内訳のFormClosedがF_Sub1.Showで再表示する。
''' Nodeは最上位が"\"、その下は"\"と親の工事項目コード。兄弟の並びは工事項目順番。
''' </summary>
Public Class F_Sub1
    Private cn As OleDbConnection
    Private KoumokuDadp As OleDbDataAdapter
    Private Dset As New DataSet
    Private KoumokuTbl As DataTable
    '読み直した後に選択する工事項目コード
    Private SelCode As String

    Private Sub F_Sub1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = "件名：[" & sekisan.SekisanCode & "]  " & sekisan.SekisanName
    End Sub

    Private Sub F_Sub1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        sekisan.MonChk(Me)
    End Sub

    ' 内訳から戻って再表示された時も読み直して完了の印を新しくする
    Private Sub F_Sub1_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ReadMdb()
        End If
    End Sub

    ''' <summary>
    ''' The connection and adapter are rebuilt on every read; Button5 reuses this connection.
    ''' </summary>
    Private Sub ReadMdb()
        Try
            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sekisan.DefFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
            KoumokuDadp = New OleDbDataAdapter("SELECT ID, 工事項目コード, Node, 見積コード, 工事項目, 工事項目順番, 完了Chk, 数量, 単位, 備考, Adddate " &
                                               "FROM (工事項目マスタ) WHERE (見積コード = ?) ORDER BY 工事項目順番, ID", cn)
            KoumokuDadp.SelectCommand.Parameters.AddWithValue("@見積コード", sekisan.SekisanCode)
            ' Clear empties every table in Dset, including a ZaiTbl left from a delete, so Fill
            ' does not append to old rows.
            Dset.Clear()
            KoumokuDadp.Fill(Dset, "KoumokuTbl")
            KoumokuTbl = Dset.Tables("KoumokuTbl")

            ' Nodes.Clear below drops the selection, so the current item's code is kept unless a
            ' caller already set SelCode.
            If TreeView1.SelectedNode IsNot Nothing AndAlso SelCode = Nothing Then
                SelCode = TreeView1.SelectedNode.Name
            End If
            TreeView1.BeginUpdate()
            TreeView1.Nodes.Clear()
            ' Each node's key is its 工事項目コード text, so Find(SelCode, True) can search every level
            ' by code.
            NodeSet(TreeView1.Nodes, "\", 0)
            TreeView1.ExpandAll()
            TreeView1.EndUpdate()
            If SelCode <> Nothing Then
                Dim Fnd() As TreeNode = TreeView1.Nodes.Find(SelCode, True)
                If Fnd.Length > 0 Then TreeView1.SelectedNode = Fnd(0)
            End If
            ' If the wanted item is gone, for example after a delete, the first top-level item is
            ' selected.
            If TreeView1.SelectedNode Is Nothing AndAlso TreeView1.Nodes.Count > 0 Then
                TreeView1.SelectedNode = TreeView1.Nodes(0)
            End If
            ' Cleared so the next read does not reuse a stale target.
            SelCode = Nothing
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ' Parentの下の項目を工事項目順番の順に加える。Parentは最上位なら"\"、それ以外は親の工事項目コード
    Private Sub NodeSet(ByVal Nodes As TreeNodeCollection, ByVal Parent As String, ByVal Level As Integer)
        ' Levels 0 to 2 make up three tiers; rows nested deeper are not shown.
        If Level > 2 Then Exit Sub
        ' Scans the whole table for each parent. The table is ordered by 工事項目順番 and then ID, so
        ' siblings appear in that order.
        For Each Row As DataRow In KoumokuTbl.Rows
            If sekisan.GetNode(Row("Node")) = Parent Then
                Dim Nd As TreeNode = Nodes.Add(Row("工事項目コード").ToString, Row("工事項目").ToString)
                ' The Tag is the live row in KoumokuTbl, so editing it through the Tag and calling
                ' KoumokuUpdate saves the change.
                Nd.Tag = Row
                If Not IsDBNull(Row("完了Chk")) AndAlso CBool(Row("完了Chk")) Then
                    Nd.ForeColor = Color.Blue
                End If
                NodeSet(Nd.Nodes, Row("工事項目コード").ToString, Level + 1)
            End If
        Next
    End Sub

    Private Sub KoumokuUpdate()
        Dim Cb As New OleDbCommandBuilder
        Cb.DataAdapter = KoumokuDadp
        ' Update writes added, changed and deleted rows. The read that follows rebuilds the tree
        ' so that every Tag points at a freshly loaded row.
        KoumokuDadp.Update(Dset, "KoumokuTbl")
        ReadMdb()
    End Sub

    '内訳を開く
    Private Sub UtiwakeOpen()
        Dim Nd As TreeNode = TreeView1.SelectedNode
        ' Only an item with no children can open a breakdown.
        If Nd Is Nothing OrElse Nd.Nodes.Count > 0 Then
            MsgBox("内訳を開く工事項目(下位項目の無い項目)を選択してください")
            Exit Sub
        End If
        sekisan.KoumokuCode = CInt(Nd.Name)
        sekisan.KoumokuName = Nd.Text
        ' 内訳を閉じるとUtiwake_FのFormClosedがこのフォームを再表示する
        Me.Hide()
        Try
            ' ShowDialog blocks until the breakdown closes; Show brings the tree back if opening
            ' it fails.
            Utiwake_F.ShowDialog()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            Me.Show()
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        UtiwakeOpen()
    End Sub

    Private Sub TreeView1_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
        If e.Node.Nodes.Count = 0 Then
            TreeView1.SelectedNode = e.Node
            UtiwakeOpen()
        End If
    End Sub

    '最上位の項目を追加
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        KoumokuAdd(Nothing)
    End Sub

    '選択した項目の下に追加
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If TreeView1.SelectedNode Is Nothing Then
            MsgBox("工事項目を選択してください")
            Exit Sub
        End If
        ' Level 2 is the third tier, so a child of it would be a fourth.
        If TreeView1.SelectedNode.Level >= 2 Then
            MsgBox("工事項目は3階層までです")
            Exit Sub
        End If
        KoumokuAdd(TreeView1.SelectedNode)
    End Sub

    ' 新しい工事項目コードと工事項目順番はこの見積の最大値の次
    Private Sub KoumokuAdd(ByVal ParentNd As TreeNode)
        ' InputBox returns "" on Cancel, so Cancel and a blank name both exit.
        Dim KName As String = InputBox("工事項目名を入力してください", "工事項目の追加").Trim
        If KName = "" Then Exit Sub
        Try
            Dim NewCode As Integer = 0
            Dim NewJun As Integer = 0
            ' Worked example: codes 3 and 8 with a largest order of 5 give code 9 and order 6,
            ' which places the new item after all its siblings.
            For Each Row As DataRow In KoumokuTbl.Rows
                NewCode = Math.Max(NewCode, CInt(Val(Row("工事項目コード").ToString)))
                NewJun = Math.Max(NewJun, CInt(Val(Row("工事項目順番").ToString)))
            Next
            Dim Rw As DataRow = KoumokuTbl.NewRow
            Rw("工事項目コード") = NewCode + 1
            If ParentNd Is Nothing Then
                Rw("Node") = "\"
            Else
                ' A node's Name is its code, so under item 8 the Node becomes \8.
                Rw("Node") = "\" & ParentNd.Name
            End If
            Rw("見積コード") = sekisan.SekisanCode
            Rw("工事項目") = KName
            Rw("工事項目順番") = NewJun + 1
            Rw("完了Chk") = False
            Rw("数量") = 1
            Rw("単位") = "式"
            Rw("Adddate") = Now
            KoumokuTbl.Rows.Add(Rw)
            SelCode = (NewCode + 1).ToString
            KoumokuUpdate()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            ' Re-reading drops the unsaved change from the table after a failed save.
            ReadMdb()
        End Try
    End Sub

    '名前を変更
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim Nd As TreeNode = TreeView1.SelectedNode
        If Nd Is Nothing Then
            MsgBox("工事項目を選択してください")
            Exit Sub
        End If
        Dim KName As String = InputBox("工事項目名を入力してください", "工事項目名の変更", Nd.Text).Trim
        If KName = "" Then Exit Sub
        Try
            CType(Nd.Tag, DataRow)("工事項目") = KName
            KoumokuUpdate()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            ReadMdb()
        End Try
    End Sub

    '削除 下位項目とそれぞれの材料集計表の行も消す
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim Nd As TreeNode = TreeView1.SelectedNode
        If Nd Is Nothing Then
            MsgBox("工事項目を選択してください")
            Exit Sub
        End If
        Dim Msg As String = "【" & Nd.Text & "】を削除します" & vbCrLf
        If Nd.Nodes.Count > 0 Then
            Msg = Msg & "下位の工事項目も削除されます" & vbCrLf
        End If
        Msg = Msg & "この工事項目の内訳(材料・労務経費)も全て削除されます" & vbCrLf &
                    "削除すると元には戻せません" & vbCrLf & "よろしいですか"
        If MessageBox.Show(Msg, "削除確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Exit Sub
        End If
        Try
            ' NodeDel marks the item and all its descendants as deleted in KoumokuTbl. They are
            ' saved by KoumokuUpdate only after their material rows are removed.
            Dim Codes As New List(Of String)
            NodeDel(Nd, Codes)

            Dim ZaiDadp As New OleDbDataAdapter("SELECT ID, 見積コード, 工事項目コード FROM (材料集計表) WHERE (見積コード = ?)", cn)
            ZaiDadp.SelectCommand.Parameters.AddWithValue("@見積コード", sekisan.SekisanCode)
            ZaiDadp.Fill(Dset, "ZaiTbl")
            For Each Row As DataRow In Dset.Tables("ZaiTbl").Rows
                ' Codes compares as text, in the same form as the node Names.
                If Codes.Contains(Row("工事項目コード").ToString) Then
                    Row.Delete()
                End If
            Next
            Dim Cb As New OleDbCommandBuilder
            Cb.DataAdapter = ZaiDadp
            ZaiDadp.Update(Dset, "ZaiTbl")
            ' 見積の金額が変わったのでメイン画面で再集計させる
            sekisan.KInChgFlg = True

            KoumokuUpdate()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            ReadMdb()
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first: children are collected and deleted before their parent.
    ''' </summary>
    Private Sub NodeDel(ByVal Nd As TreeNode, ByVal Codes As List(Of String))
        For Each Child As TreeNode In Nd.Nodes
            NodeDel(Child, Codes)
        Next
        Codes.Add(Nd.Name)
        CType(Nd.Tag, DataRow).Delete()
    End Sub

    '上へ
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        KoumokuMove(-1)
    End Sub

    '下へ
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        KoumokuMove(1)
    End Sub

    ' 兄弟を今の並びで1から振り直して、選択した項目と隣を入れ替える
    Private Sub KoumokuMove(ByVal Dir As Integer)
        Dim Nd As TreeNode = TreeView1.SelectedNode
        If Nd Is Nothing Then Exit Sub
        Dim Sibs As TreeNodeCollection
        If Nd.Parent Is Nothing Then
            Sibs = TreeView1.Nodes
        Else
            Sibs = Nd.Parent.Nodes
        End If
        ' Worked example: siblings with orders 4, 9, 12, the middle one selected and moved up:
        ' NewIdx is 0, so the loop assigns 2, 1, 3. This closes gaps in the numbering and swaps
        ' the two items.
        Dim Idx As Integer = Nd.Index
        Dim NewIdx As Integer = Idx + Dir
        If NewIdx < 0 OrElse NewIdx >= Sibs.Count Then Exit Sub
        Try
            For i As Integer = 0 To Sibs.Count - 1
                Dim Jun As Integer = i + 1
                If i = Idx Then Jun = NewIdx + 1
                If i = NewIdx Then Jun = Idx + 1
                CType(Sibs(i).Tag, DataRow)("工事項目順番") = Jun
            Next
            ' After the read, the moved item stays selected.
            SelCode = Nd.Name
            KoumokuUpdate()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            ReadMdb()
        End Try
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        File.HelpShow(1220, "")
    End Sub

    '閉じる
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Me.Close()
    End Sub
End Class
