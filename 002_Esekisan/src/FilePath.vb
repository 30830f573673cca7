''' <summary>
''' A form that keeps a list of up to ten file or folder paths. At load the list is filled from the
''' "ReferenceFilePath" section of the INI store, and on closing the entries are written back to the
''' same keys, together with the window size and the close-after-open checkbox. Paths are added by
''' dropping files onto the list, and double-clicking an existing path starts it through a
''' ProcessStartInfo, optionally closing the form afterwards. Buttons and context-menu items move or
''' delete the selected entry, reporting problems by briefly flashing a message in the status bar.
''' </summary>
Public Class FilePath
    'クリックされた時
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub
    'リストボックスにファイル送られたときの動作
    Private Sub ListBox1_DragEnter(sender As Object, e As DragEventArgs) Handles ListBox1.DragEnter
        ' Only file-drop data gets the Copy effect; any other format gets None, so dropping text
        ' or other data is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'ファイルの場合は、コピーとする
            e.Effect = DragDropEffects.Copy
        Else
            '対象外の場合は、無効とする
            e.Effect = DragDropEffects.None
        End If

    End Sub
    'リストボックスにドロップされた時の動作
    Private Sub ListBox1_DragDrop(sender As Object, e As DragEventArgs) Handles ListBox1.DragDrop
        With ListBox1

            'ドロップされたデータがファイルかどうか調べる
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                'お約束
                Dim strPath As String() = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

                ' All dropped paths are appended in drop order, with no duplicate check or size
                ' limit here; only the first ten rows are saved on close.
                .Items.AddRange(strPath)

            End If
        End With

    End Sub


    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        Dim str As String = ListBox1.SelectedItem

        If PathExist(str) Then
            ' PathExist decides whether the entry is launched or the missing-folder message is
            ' shown; the index check then guards the launch itself.
            If ListBox1.SelectedIndex >= 0 Then
                Dim Info As New ProcessStartInfo(str)
                ' Info is passed through File.XdgOpenSet before Process.Start, so whatever it sets
                ' is in place when the process starts.
                File.XdgOpenSet(Info)
                System.Diagnostics.Process.Start(Info)
                ' Closing here also runs FilePath_FormClosing, so the current list and settings
                ' are saved.
                If CheckBox1.Checked Then
                    Me.Close()
                End If
            End If
        Else
            MsgBox("指定したフォルダがありません")

        End If

    End Sub

    Private Sub FilePath_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Owner drawing makes ListBox1_DrawItem paint every row, and each row is a fixed 15 pixels
        ' high.
        ListBox1.DrawMode = DrawMode.OwnerDrawFixed
        ListBox1.ItemHeight = 15

        ' The current size and False are passed as the defaults for the stored values.
        Me.Height = INI.ReadINI("ReferenceFilePath", "Height", Me.Height)
        Me.Width = INI.ReadINI("ReferenceFilePath", "Width", Me.Width)
        CheckBox1.Checked = INI.ReadINI("ReferenceFilePath", "CloseChk", False)

        Dim Str As String

        ' Keys Word1 to Word10 are read in order and empty values are skipped, so a gap such as an
        ' empty Word3 closes up in the list.
        For i = 1 To 10
            Str = INI.ReadINI("ReferenceFilePath", "Word" & i, "")

            If Str <> "" Then
                ListBox1.Items.Add((Str))
                Str = ""
            End If
        Next

        ToolStripStatusLabel1.Text = Nothing
    End Sub

    Private Sub ListBox1_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem

        If e.Index <> -1 Then
            'クリア
            e.DrawBackground()

            '選択されていない時、奇数行のアイテムならば背景を塗りつぶす
            If e.Index Mod 2 = 1 AndAlso (e.State And DrawItemState.Selected) = 0 Then
                'アイテムの境界内を塗りつぶす
                e.Graphics.FillRectangle(Brushes.LightGray, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            End If

            ' A new brush in the list's ForeColor is made for each row and disposed right after
            ' drawing the text.
            Dim StringColor As Brush = New SolidBrush(ListBox1.ForeColor)
            e.Graphics.DrawString(CStr(ListBox1.Items(e.Index)), e.Font, StringColor, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            StringColor.Dispose()

            'フォーカスを示す
            e.DrawFocusRectangle()
        End If

    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripMenuItem2_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        ItemDel()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Public Sub ItemDel()
        With ListBox1
            ' SelectedIndex is -1 when nothing is selected, which leads to the status message
            ' instead of a removal.
            If .SelectedIndex >= 0 Then
                .Items.RemoveAt(.SelectedIndex)

            Else
                MlbOutput("項目が選択されていません", ToolStripStatusLabel1, 500)
            End If
        End With
    End Sub

    Public Sub ItemUp()
        With ListBox1
            ' A is the selected row and B the row above it. For example, with row 3 selected, rows
            ' 3 and 2 swap and the selection follows to row 2.
            Dim A As Integer = .SelectedIndex
            Dim B As Integer = .SelectedIndex - 1

            If .Items.Count > 0 Then
                If A = 0 Then
                    MlbOutput("移動できません", ToolStripStatusLabel1, 500)
                Else
                    If A >= 0 Then

                        Dim word As String = .Items(B)
                        .Items.Item(B) = .Items(A)
                        .Items.Item(A) = word
                        ListBox1.SetSelected(B, True)
                    Else
                        MlbOutput("項目が選択されていません", ToolStripStatusLabel1, 500)

                    End If
                End If

            Else
                MlbOutput("移動できません", ToolStripStatusLabel1, 500)

            End If
        End With
    End Sub

    Public Sub ItemDown()
        With ListBox1
            Dim A As Integer = .SelectedIndex
            Dim B As Integer = .SelectedIndex + 1

            If .Items.Count > 0 Then
                ' The last row cannot move down. For example, with 5 items, index 4 is refused,
                ' while -1 (no selection) falls through to the A >= 0 test.
                If A = .Items.Count - 1 Then
                    MlbOutput("移動できません", ToolStripStatusLabel1, 500)
                Else
                    If A >= 0 Then
                        Dim word As String = .Items(B)
                        .Items.Item(B) = .Items(A)
                        .Items.Item(A) = word
                        ListBox1.SetSelected(B, True)
                    Else
                        MlbOutput("項目が選択されていません", ToolStripStatusLabel1, 500)
                    End If
                End If
            Else
                MlbOutput("移動できません", ToolStripStatusLabel1, 500)
            End If
        End With
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ItemUp()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ItemDown()
    End Sub

    Private Sub 上へ移動ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 上へ移動ToolStripMenuItem.Click
        ItemUp()
    End Sub

    Private Sub 下へ移動ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 下へ移動ToolStripMenuItem.Click
        ItemDown()
    End Sub

    Private Sub FilePath_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Rows 0 to 9 map to keys Word1 to Word10; keys beyond the item count are set to an empty
        ' value, so deleted entries do not return at the next load.
        For i = 0 To 9
            If i <= ListBox1.Items.Count - 1 Then
                If ListBox1.Items(i) <> "" Then
                    INI.WriteINI("ReferenceFilePath", "Word" & i + 1, ListBox1.Items(i))
                End If
            Else
                INI.WriteINI("ReferenceFilePath", "Word" & i + 1, "")
            End If
        Next

        INI.WriteINI("ReferenceFilePath", "Height", Me.Height)
        INI.WriteINI("ReferenceFilePath", "Width", Me.Width)
        INI.WriteINI("ReferenceFilePath", "CloseChk", CheckBox1.Checked)
    End Sub

    Private Sub ListBox1_ForeColorChanged(sender As Object, e As EventArgs) Handles ListBox1.ForeColorChanged

    End Sub

    Private Sub ListBox1_DragLeave(sender As Object, e As EventArgs) Handles ListBox1.DragLeave

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    ''' <summary>
    ''' Shows Str, repaints the status strip so the text appears at once, blocks the UI thread for
    ''' sltime milliseconds (500 at every call here), then clears and repaints it.
    ''' </summary>
    Public Sub MlbOutput(Str As String, Lb As ToolStripStatusLabel, sltime As Integer)
        Lb.Text = Str
        StatusStrip1.Refresh()
        System.Threading.Thread.Sleep(sltime)
        Lb.Text = ""
        StatusStrip1.Refresh()
    End Sub

End Class
