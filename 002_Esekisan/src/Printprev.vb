' Print-preview dialog for an estimate document. On load it restores its size, position and bitmap
' checkbox from INI settings, and it writes them back when OK is pressed. Page navigation, by
' buttons or by a left or right click on the preview, moves the preview control's zero-based
' StartPage, and the mouse wheel changes zoom in 0.1 steps with the percentage shown in the status
' bar. Three print paths (the print dialog, print all, and print current page) each name the
' document, set the StartPage/EndPage range and PicPrintFlg, then call PaperPrint. After each
' print the range is back at 0 and 0.
Imports Esekisan.sekisan
Imports System.Drawing.Printing

Public Class Printprev
    Private x As Integer
    Private y As Integer

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Geometry and the checkbox are written only on this OK path. The key names must match
        ' those read in Printprev_Load, or the saved value is lost.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        '////////////////////////////////////////////////////////////////////////////////////////////
        Call INI.WriteINI("PrintPreview", "Height", CStr(Me.Height))
        Call INI.WriteINI("PrintPreview", "width", CStr(Me.Width))
        Call INI.WriteINI("PrintPreview", "ToP", CStr(Me.Top))
        Call INI.WriteINI("PrintPreview", "Left", CStr(Me.Left))
        Call INI.WriteINI("PrintPreview", "BitmapChk", CStr(CheckBox1.Checked))
        '////////////////////////////////////////////////////////////////////////////////////////////
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub Printprev_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub Printprev_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = sekisan.SekisanName

        '////////////////////////////////////////////////////////////////////////////////////////////
        CheckBox1.Checked = INI.ReadINI("PrintPreview", "BitmapChk", False)
        'サイズ
        Me.Height = CInt(INI.ReadINI("PrintPreview", "Height", 670))
        ' Height and width fall back to 670 and 500 when nothing is saved. Top and Left fall back
        ' to where the form already is, so a first run keeps the default placement.
        Me.Width = CInt(INI.ReadINI("PrintPreview", "width", 500))
        'ポジション
        Me.Top = CInt(INI.ReadINI("PrintPreview", "ToP", Me.Top))
        Me.Left = CInt(INI.ReadINI("PrintPreview", "Left", Me.Left))


        '////////////////////////////////////////////////////////////////////////

        GroupBox1.Text = " 1" & " Page"
        ' Zoom is a factor, so 1.0 shows as 100 %, and Int drops fractions: 0.755 shows 75 %.
        ToolStripStatusLabel1.Text = "倍率 ： " & Int(PrintPreviewControl1.Zoom * 100) & " %"

    End Sub

    Private Sub Printprev_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        Dim Bairitu As Single
        Bairitu = PrintPreviewControl1.Zoom
        With e
            If .Delta > 0 Then
                ' Zoom grows only while it is at most 5, so the largest reachable value is about
                ' 5.1. It shrinks only while it is at least 0.2, so from 0.2 one notch down gives
                ' 0.1 and the next notch leaves it there.
                If Bairitu <= 5 Then
                    PrintPreviewControl1.Zoom = PrintPreviewControl1.Zoom + 0.1
                End If
            Else
                If Bairitu >= 0.2 Then
                    PrintPreviewControl1.Zoom = PrintPreviewControl1.Zoom - 0.1
                End If
            End If
        End With
        ToolStripStatusLabel1.Text = "倍率 ： " & Int(PrintPreviewControl1.Zoom * 100) & " %"
    End Sub

    Private Sub Printprev_QueryAccessibilityHelp(sender As Object, e As QueryAccessibilityHelpEventArgs) Handles Me.QueryAccessibilityHelp

    End Sub

    Private Sub Printprev_Resize(sender As Object, e As EventArgs) Handles Me.Resize

    End Sub

    Private Sub PrintPreviewControl1_Click(sender As Object, e As EventArgs) Handles PrintPreviewControl1.Click

    End Sub

    Private Sub PrintPreviewControl1_MouseDown(sender As Object, e As MouseEventArgs) Handles PrintPreviewControl1.MouseDown
        ' Right button pages back and left pages forward. The button controls themselves are
        ' passed because Nextprev chooses by the sender's Name.
        If e.Button = MouseButtons.Right Then
            Call Nextprev(prevpage)
        End If
        If e.Button = MouseButtons.Left Then
            Call Nextprev(nextpage)
        End If
    End Sub

    Private Sub PrintPreviewControl1_MouseMove(sender As Object, e As MouseEventArgs) Handles PrintPreviewControl1.MouseMove

    End Sub

    Private Sub PrintPreviewControl1_MouseWheel(sender As Object, e As MouseEventArgs) Handles PrintPreviewControl1.MouseWheel
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles prevpage.Click, nextpage.Click, toppage.Click, lastpage.Click
        Call Nextprev(sender)
    End Sub

    ''' <summary>
    ''' Moves the preview by the Name of the control passed in, so the four buttons must keep the
    ''' names toppage, prevpage, nextpage and lastpage. The control's StartPage is zero-based while
    ''' the caption is one-based: StartPage 2 shows " 3 Page".
    ''' </summary>
    Sub Nextprev(sender As Object)
        Select Case DirectCast(sender, Control).Name
            Case "toppage"
                PrintPreviewControl1.StartPage = 0
            Case "prevpage"
                ' Going back from the first page leaves StartPage at 0.
                If Not PrintPreviewControl1.StartPage = 0 Then PrintPreviewControl1.StartPage -= 1
            Case "nextpage"
                PrintPreviewControl1.StartPage += 1

            Case "lastpage"
                ' Page is used as the page count, so with 4 pages the last index is 3.
                PrintPreviewControl1.StartPage = Page - 1
        End Select
        GroupBox1.Text = " " & PrintPreviewControl1.StartPage + 1 & " Page"

    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        ' AutoZoom makes the control pick a zoom that fits the page. The status label is refreshed
        ' by the Resize handler, not here.
        PrintPreviewControl1.AutoZoom = True
    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            ' The dialog offers pages 1 to Page. The copy count comes from Label1, whose text is
            ' converted to an integer.
            With PrintDialog1
                .AllowSomePages = True
                .AllowCurrentPage = True
                .PrinterSettings.Copies = Label1.Text
                .PrinterSettings.MinimumPage = 1
                .PrinterSettings.MaximumPage = Page
                .PrinterSettings.FromPage = 1
                .PrinterSettings.ToPage = Page
            End With
            Select Case PrintDialog1.ShowDialog()
                Case DialogResult.OK
                    ' The chosen range becomes a one-based StartPage/EndPage pair, and all pages
                    ' and selection both give 0 and 0. Example: choosing the current page while
                    ' the third page is previewed sets both to 3.
                    Select Case PrintDialog1.PrinterSettings.PrintRange
                        Case PrintRange.AllPages
                            StartPage = 0
                            EndPage = 0
                        Case PrintRange.CurrentPage
                            StartPage = Me.PrintPreviewControl1.StartPage + 1
                            EndPage = StartPage
                        Case PrintRange.Selection
                            StartPage = 0
                            EndPage = 0
                        Case PrintRange.SomePages
                            StartPage = PrintDialog1.PrinterSettings.FromPage
                            EndPage = PrintDialog1.PrinterSettings.ToPage
                    End Select
                    If CheckBox1.Checked = True Then
                        sekisan.PicPrintFlg = True
                    Else
                        sekisan.PicPrintFlg = False
                    End If
                    ' The document takes the dialog's PrinterSettings, so the chosen printer and
                    ' page range apply to this print.
                    PrintPreviewControl1.Document.PrinterSettings = PrintDialog1.PrinterSettings
                    Dim destFileName As String

                    ' When PrintDateAdd is set, the name starts with today's year, month and day
                    ' as eight digits plus an underscore. The estimate code in brackets and then
                    ' the estimate name follow it.
                    If INI.ReadINI("PrintSetting", "PrintDateAdd", False) Then
                        Dim dtNow As DateTime = DateTime.Today
                        destFileName = dtNow.ToString("yyyy") + dtNow.ToString("MM") + dtNow.ToString("dd") + "_"
                        PrintPreviewControl1.Document.DocumentName = destFileName + "「見積書_" + sekisan.SekisanCode + "」" + sekisan.SekisanName
                    Else
                        PrintPreviewControl1.Document.DocumentName = "「見積書_" + sekisan.SekisanCode + "」" + sekisan.SekisanName
                    End If
                    PaperPrint()
                    ' After printing, the range goes back to 0 and 0, the all-pages pair.
                    StartPage = 0
                    EndPage = 0
                Case DialogResult.Cancel
            End Select
        Catch ex As Exception
            ' On any exception the user sees only an interruption message. The range is cleared
            ' and the print dialog disposed.
            MsgBox("処理が中断されました", MsgBoxStyle.Information, )
            StartPage = 0
            EndPage = 0
            PrintDialog1.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Prints all pages without showing a dialog, using the document's current printer settings
    ''' with the copy count from Label1.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim destFileName As String

            If INI.ReadINI("PrintSetting", "PrintDateAdd", False) Then
                Dim dtNow As DateTime = DateTime.Today
                destFileName = dtNow.ToString("yyyy") + dtNow.ToString("MM") + dtNow.ToString("dd") + "_"
                PrintPreviewControl1.Document.DocumentName = destFileName + "「見積書_" + sekisan.SekisanCode + "」" + sekisan.SekisanName
            Else
                PrintPreviewControl1.Document.DocumentName = "「見積書_" + sekisan.SekisanCode + "」" + sekisan.SekisanName
            End If
            PrintPreviewControl1.Document.PrinterSettings.Copies = Label1.Text

            StartPage = 0
            EndPage = 0
            If CheckBox1.Checked = True Then
                sekisan.PicPrintFlg = True
            Else
                sekisan.PicPrintFlg = False
            End If
            PaperPrint()
        Catch ex As Exception
            MsgBox("処理が中断されました", MsgBoxStyle.Information, )
            PrintDialog1.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Prints only the page now shown. A control StartPage of 0 becomes StartPage and EndPage 1.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Try
            Dim destFileName As String

            If INI.ReadINI("PrintSetting", "PrintDateAdd", False) Then
                Dim dtNow As DateTime = DateTime.Today
                destFileName = dtNow.ToString("yyyy") + dtNow.ToString("MM") + dtNow.ToString("dd") + "_"
                PrintPreviewControl1.Document.DocumentName = destFileName + "「見積書_" + sekisan.SekisanCode + "」" + sekisan.SekisanName
            Else
                PrintPreviewControl1.Document.DocumentName = "「見積書_" + sekisan.SekisanCode + "」" + sekisan.SekisanName
            End If
            StartPage = PrintPreviewControl1.StartPage + 1
            EndPage = StartPage
            If CheckBox1.Checked = True Then
                sekisan.PicPrintFlg = True
            Else
                sekisan.PicPrintFlg = False
            End If
            PaperPrint()
            StartPage = 0
            EndPage = 0
        Catch ex As Exception
            MsgBox("処理が中断されました", MsgBoxStyle.Information, )
            StartPage = 0
            EndPage = 0
            PrintDialog1.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' 紙に印刷する。Monoのプレビューは文書の印刷先をプレビューにしたままにするので、紙に出す間だけ
    ''' 通常の印刷先にし、終われば文書を渡し直してプレビューの印刷先に戻す。
    ''' </summary>
    Private Sub PaperPrint()
        Try
            ' Wrapping StandardPrintController in PrintControllerWithStatusDialog sends the output
            ' to the printer while a progress dialog is shown.
            PrintPreviewControl1.Document.PrintController = New PrintControllerWithStatusDialog(New StandardPrintController)
            PrintPreviewControl1.Document.Print()
        Finally
            ' This is inside Finally, so the preview's controller is restored even when Print
            ' throws.
            PrintPreviewControl1.Document = PrintPreviewControl1.Document
        End Try
    End Sub

    Private Sub PrintPreviewControl1_Resize(sender As Object, e As EventArgs) Handles PrintPreviewControl1.Resize
        ' Keeps the percentage current when a resize changes the zoom, as happens after AutoZoom.
        ToolStripStatusLabel1.Text = "倍率 ： " & Int(PrintPreviewControl1.Zoom * 100) & " %"
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click, Button7.Click
        ' Label1 holds the copy count as text, and the comparisons convert it to a number. At "9"
        ' Button6 does nothing, and at "1" Button7 does nothing, so the count stays between 1 and
        ' 9.
        If DirectCast(sender, Control).Name = "Button6" Then
            If Label1.Text < 9 Then
                Label1.Text += 1
            End If
        ElseIf DirectCast(sender, Control).Name = "Button7" Then
            If Label1.Text > 1 Then
                Label1.Text -= 1
            End If
        End If

    End Sub

    Private Sub StatusStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles StatusStrip1.ItemClicked

    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup

    End Sub

    Private Sub PrintDialog1_HelpRequest(sender As Object, e As EventArgs) Handles PrintDialog1.HelpRequest

    End Sub

    Private Sub Printprev_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub

    Private Sub PrintDialog1_Disposed(sender As Object, e As EventArgs) Handles PrintDialog1.Disposed

    End Sub
End Class
