''' <summary>
''' The about box (menu バージョン情報). Its OpenFileDialog1 is also the file dialog of
''' webmodule.FileAuthentication for the .pez licence file.
''' </summary>
Public Class F_About

    Private Sub F_About_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "バージョン情報 " & My.Application.Info.Title
        Label1.Text = My.Application.Info.ProductName
        Label2.Text = "Ver：" & My.Application.Info.Version.ToString
        Label3.Text = My.Application.Info.Copyright
        Label4.Text = My.Application.Info.CompanyName
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub

End Class
