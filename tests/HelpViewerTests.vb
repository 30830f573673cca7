Imports EsekisanHelp

''' <summary>
''' Tests that the help viewer acts on a request written to its ini file and then marks the request
''' as handled.
''' </summary>
Public Class HelpViewerTests

    Private Shared Sub WriteRequest(ByVal key As String, ByVal label As String)
        ' The whole file is rewritten, so this section is the only one in it; Flg=True marks the
        ' request as pending.
        System.IO.File.WriteAllText(IniFile.IniFilePath.Replace("\", "/"),
            "[Help_F]" & vbLf & "Flg=True" & vbLf & "Key=" & key & vbLf & "Label=" & label & vbLf)
    End Sub

    <Fact>
    Public Sub ARequestFromTheProgramSelectsItsTopicAndIsCleared()
        UiThread.Run(Sub()
                         WriteRequest("1201", "")
                         Dim viewer As New Help_F()
                         viewer.Show()
                         ' The viewer setting Flg to False is taken as the sign that it has
                         ' handled the request.
                         Assert.True(PumpUntil(Function() IniFile.ReadINI("Help_F", "Flg", "") = "False", 5))
                         Assert.Equal("1201", viewer.TreeView1.SelectedNode.Name)
                         Assert.Equal("https://help.example/1201", viewer.ToolStripStatusLabel2.Text)

                         ' A folder topic with a label opens its first child's page at that anchor.
                         WriteRequest("1200", "abc")
                         ' The same open viewer picks up this second request.
                         Assert.True(PumpUntil(Function() IniFile.ReadINI("Help_F", "Flg", "") = "False", 5))
                         Assert.Equal("https://help.example/1201#abc", viewer.ToolStripStatusLabel2.Text)
                         viewer.Close()
                     End Sub)
    End Sub

End Class
