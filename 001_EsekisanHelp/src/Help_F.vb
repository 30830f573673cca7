''' <summary>
''' Shows a help window whose tree of topics drives a web browser pane. When the INI file exists at
''' load time, the window restores its saved position, size and splitter, then starts a one-second
''' timer. On each tick, the timer checks the INI file for a one-shot request naming a topic key and
''' an optional anchor. It then selects that topic and navigates to it. Every tree selection
''' navigates through TreeviewSet, and NaviFlg lets the Navigated handler tell those navigations
''' apart from page links or Back. The layout is written back to the INI file on close.
''' </summary>
Public Class Help_F
    Public HelpKey As String
    ''' <summary>
    ''' True only when the INI file existed at load. It gates every INI read and write and turns
    ''' Panel1 blue instead of red.
    ''' </summary>
    Public FFlg As Boolean
    ''' <summary>
    ''' Raised by TreeviewSet and consumed by the next Navigated event.
    ''' </summary>
    Public NaviFlg As Boolean
    Private Sub Help_F_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FFlg = False
        Panel1.BackColor = Color.Red
        If IniFile.FileExist(IniFile.IniFilePath) = True Then
            FFlg = True
            Panel1.BackColor = Color.Blue
        End If

        If FFlg Then
            Me.Top = IniFile.ReadINI("Help_F", "Top", Me.Top)
            Me.Left = IniFile.ReadINI("Help_F", "Left", Me.Left)
            Me.Height = IniFile.ReadINI("Help_F", "Height", Me.Height)
            Me.Width = IniFile.ReadINI("Help_F", "Width", Me.Width)
            SplitContainer1.SplitterDistance = IniFile.ReadINI("Help_F", "SplitterDistance", SplitContainer1.SplitterDistance)
            ' The timer only starts here, so without the INI file no requests are polled. The form
            ' also stays minimized, because only the tick restores it.
            Timer1.Interval = 1000
            Timer1.Enabled = True

        End If
        Me.Text = "EsekisanHelp     Ver：" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision
        ToolStripStatusLabel1.Text = ""
        ' The first timer tick brings the window back to Normal.
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Public Sub TreeviewSet(Key As String, Label As String)
        With ToolStripStatusLabel2
            ' Section keys ending in 00 are redirected to their first page, so "1200" becomes
            ' "1201". Any other key passes through unchanged.
            Select Case Key
                Case "1000"
                    Key = "1001"
                Case "1100"
                    Key = "1101"
                Case "1200"
                    Key = "1201"
                Case "1300"
                    Key = "1301"
                Case "1400"
                    Key = "1401"
                Case "1500"
                    Key = "1501"
            End Select
            If Label = "" Then
                Key = "https://help.example/" & Key
            Else
                Key = "https://help.example/" & Key & "#" & Label
            End If
            WebBrowser1.Navigate(Key)
            .Text = Key
            NaviFlg = True
        End With
    End Sub
    ''' <summary>
    ''' Flattens the tree depth-first, with each node followed by all of its descendants, so matches
    ''' are found in display order.
    ''' </summary>
    Private Function GetAllNodes(ByVal Nodes As TreeNodeCollection) As ArrayList
        Dim node As TreeNode
        Dim Nodearray As New ArrayList
        For Each node In Nodes
            Nodearray.Add(node)
            If node.GetNodeCount(False) > 0 Then
                Nodearray.AddRange(GetAllNodes(node.Nodes))
            End If
        Next
        Return Nodearray
    End Function

    Private Sub Help_F_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub

    Private Sub Help_F_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If FFlg Then
            IniFile.WriteINI("Help_F", "Top", Me.Top)
            IniFile.WriteINI("Help_F", "Left", Me.Left)
            IniFile.WriteINI("Help_F", "Height", Me.Height)
            IniFile.WriteINI("Help_F", "Width", Me.Width)
            IniFile.WriteINI("Help_F", "SplitterDistance", SplitContainer1.SplitterDistance)
            IniFile.WriteINI("Help_F", "Ver", My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Build & My.Application.Info.Version.Revision)
        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim key As String
        Dim label As String
        ToolStripStatusLabel1.Text = DateTime.Now.ToShortTimeString
        If FFlg Then
            ' Flg works as a one-shot request: it is treated as set when absent and cleared after
            ' handling, so a request is served once.
            If IniFile.ReadINI("Help_F", "Flg", True) = True Then
                key = IniFile.ReadINI("Help_F", "Key", "1001")
                label = IniFile.ReadINI("Help_F", "Label", "")
                ' Selecting the node fires AfterSelect, which already navigates without a label.
                ' The next call then navigates again, this time with the anchor.
                TreeExp(key)
                Call TreeviewSet(key, label)
                IniFile.WriteINI("Help_F", "Flg", False)
                Activate()
            End If
        End If
        ' Toggling the panel each tick makes the colour indicator blink once per second.
        If Panel1.Visible = True Then
            Panel1.Visible = False
        Else
            Panel1.Visible = True
        End If
        If (Me.WindowState = FormWindowState.Minimized) Then
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub
    Public Sub TreeExp(ByVal Key As String)
        For Each bar In GetAllNodes(Me.TreeView1.Nodes())
            If bar.name = Key Then
                TreeView1.SelectedNode = bar
                TreeView1.Focus()
                Exit For
            Else
                ' Each node checked before the match resets the selection to the first root node,
                ' and each change fires AfterSelect. If no node matches, the selection ends on
                ' Nodes(0).
                TreeView1.SelectedNode = TreeView1.Nodes(0)
                TreeView1.Focus()
            End If
        Next
    End Sub

    Private Sub Help_F_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If WebBrowser1.CanGoBack Then
            WebBrowser1.GoBack()
        End If
    End Sub
    Private Sub TreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        Debug.Print("TreeView1_NodeMouseClick")
    End Sub
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim TreeNode As TreeNode
        Dim Key As String

        Debug.Print("TreeView1_AfterSelect")
        TreeNode = TreeView1.SelectedNode
        ' The node's Name is used as the page key, so a user click and a programmatic selection
        ' both navigate.
        Key = TreeNode.Name

        Call TreeviewSet(Key, "")
    End Sub
    Private Sub TreeView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseClick
        Debug.Print("TreeView1_MouseClick")
    End Sub
    Private Sub TreeView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseUp
        Debug.Print("TreeView1_MouseUp")
    End Sub
    Private Sub TreeView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.Click
        Debug.Print("TreeView1_Click")
    End Sub
    Private Sub WebBrowser1_Navigated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        Debug.Print("WebBrowser1_Navigated")
        ' Navigations started by TreeviewSet only clear the flag. Any other navigation, such as a
        ' link inside the page or Back, deselects the tree node so the tree no longer points at a
        ' page that is not shown.
        If (NaviFlg) Then
            NaviFlg = False
        Else
            TreeView1.SelectedNode = Nothing
        End If
    End Sub
End Class
