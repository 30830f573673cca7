''' <summary>
''' Shows the registration ID from RegSetting.Settings.Instance and offers buttons that copy an
''' application message built from that ID to the clipboard, open a web page or mail client, copy
''' the support address, or open a help topic; every close reports OK.
''' </summary>
Public Class  End_F
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Close()

    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub End_F_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The label text starts with a blank line and leaves out the usage-period line that the
        ' clipboard versions add.
        Dim body As String = vbCrLf + "見積書作成利用申請" + vbCrLf + vbCrLf + "登録ID： " + RegSetting.Settings.Instance.RegId
        Label5.Text = body

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' The page opens before the text is copied, so if Process.Start throws, nothing
            ' reaches the clipboard and the error goes to sekisan.ErrMsg.
            System.Diagnostics.Process.Start("https://vendor.example/postmail.shtml")
            Dim body As String = "見積書作成利用申請" + vbCrLf + vbCrLf + "登録ID： " + RegSetting.Settings.Instance.RegId + vbCrLf + vbCrLf +
                                 "利用期間「6ヶ月」"
            ' Passing True keeps the text on the clipboard after the application exits.
            Clipboard.SetDataObject(body, True)

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Dim body As String = "見積書作成利用申請" + vbCrLf + vbCrLf + "登録ID： " + RegSetting.Settings.Instance.RegId + vbCrLf + vbCrLf +
                       "利用期間「6ヶ月」"
            ' Here the copy comes first, so a failure to open the mail client still leaves the
            ' text on the clipboard.
            Clipboard.SetDataObject(body, True)

            System.Diagnostics.Process.Start("mailto:support@vendor.example")

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Clipboard.SetDataObject("support@vendor.example", True)

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' This handler has no Try block, so any exception raised here is not routed to
        ' sekisan.ErrMsg.
        Dim body As String = "見積書作成利用申請" + vbCrLf + vbCrLf + "登録ID： " + RegSetting.Settings.Instance.RegId + vbCrLf + vbCrLf +
                            "利用期間「6ヶ月」"
        Clipboard.SetDataObject(body, True)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        File.HelpShow(1302, "利用期限を延長したい")

    End Sub

    Private Sub End_F_Click(sender As Object, e As EventArgs) Handles MyBase.Click

    End Sub

    Private Sub End_F_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Because this runs on every close, including the window's close box, a ShowDialog caller
        ' always receives OK.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub
End Class
