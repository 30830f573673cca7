Imports Esekisan

Public Class MainWindowTests

    ''' <summary>
    ''' The start: the trial begins on a first start, the last file named in the INI is listed, and
    ''' closing asks first, then saves the window's place for the next start.
    ''' </summary>
    <Fact>
    Public Sub StartListsTheLastFileAndCloseSavesTheWindow()
        UiThread.Run(Sub()
                         Dim estimateFile As String = NewEstimateFile("start")
                         Dim main As Main_F = StartMain(estimateFile)
                         Assert.Equal(estimateFile, sekisan.DefFilePath)
                         RegSetting.Settings.LoadFromRegistry()
                         Assert.Equal(Date.Today.AddMonths(3), RegSetting.Settings.Instance.Kdate)

                         main.Left = 40
                         main.Top = 30
                         Answer(DialogResult.Yes)
                         main.Close()
                         WaitFor(Function() main.IsDisposed, what:="the window to close")
                         Assert.Contains("終了しますか", Messages)
                         Assert.Equal("40", INI.ReadINI("Main_F", "Left", ""))
                         Assert.Equal(estimateFile, INI.ReadINI("Main", "DefFilePath", ""))
                     End Sub)
    End Sub

End Class
