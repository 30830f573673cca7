''' <summary>
''' Shown instead of new, copy, breakdown by double-click and export while sekisan.LimitFlg is set.
''' It only tells the limit date and where to read how to extend it.
''' </summary>
Public Class TimeOver_F

    Private Sub TimeOver_F_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Main_F.DateChk sets the limit date from the registry at start.
        Label1.Text = File.LimitDate
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        File.HelpShow(1302, "利用期限を延長したい")
    End Sub

End Class
