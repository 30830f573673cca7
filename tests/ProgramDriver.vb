Imports System.IO
Imports System.Reflection
Imports Esekisan

''' <summary>
''' Runs the program in the test process as it runs for a user: the forms' default instances on
''' one UI thread, the program's folder holding Esekisan.ini and the shipped estimate file. While a
''' step runs, a timer answers the dialogs and message boxes the program shows.
''' </summary>
Public Module ProgramDriver

    Private ReadOnly Handlers As New List(Of Tuple(Of Type, Action(Of Form)))
    Private ReadOnly Answers As New Queue(Of DialogResult)
    Private ReadOnly Seen As New HashSet(Of Form)
    Private WithEvents Ticker As Timer
    Private HandlerFailure As Exception

    ''' <summary>The texts of the message boxes shown since the last Reset.</summary>
    Public ReadOnly Messages As New List(Of String)

    Public ReadOnly Property ProgramDir As String
        Get
            Return My.Application.Info.DirectoryPath
        End Get
    End Property

    Public ReadOnly Property IniPath As String
        Get
            Return Path.Combine(ProgramDir, "Esekisan.ini")
        End Get
    End Property

    ''' <summary>
    ''' A clean program folder: no settings file but the given INI text (no update check at the
    ''' start unless the text asks for it), and no handlers or answers left from another test.
    ''' </summary>
    Public Sub Reset(Optional ByVal iniText As String = "")
        Handlers.Clear()
        Answers.Clear()
        Messages.Clear()
        HandlerFailure = Nothing
        If Not iniText.Contains("VerChk") Then iniText = "[Setting_F]" & vbLf & "VerChk=False" & vbLf & iniText
        System.IO.File.WriteAllText(IniPath, iniText, System.Text.Encoding.GetEncoding("shift_jis"))
        If Ticker Is Nothing Then
            Ticker = New Timer With {.Interval = 50}
            Ticker.Start()
        End If
    End Sub

    ''' <summary>A new estimate file made from the one the program ships.</summary>
    Public Function NewEstimateFile(ByVal name As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "esekisan-tests-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(dir)
        Dim target As String = Path.Combine(dir, name & ".sdfc")
        System.IO.File.Copy(Path.Combine(ProgramDir, "123.sdfc"), target, True)
        Return target
    End Function

    ''' <summary>Runs the action on the next form of type T that the program shows.</summary>
    Public Sub OnForm(Of T As Form)(ByVal action As Action(Of T))
        Handlers.Add(Tuple.Create(GetType(T), CType(Sub(f As Form) action(CType(f, T)), Action(Of Form))))
    End Sub

    ''' <summary>The answer to the next message box (by default the first button: OK or Yes).</summary>
    Public Sub Answer(ByVal result As DialogResult)
        Answers.Enqueue(result)
    End Sub

    ''' <summary>Pumps messages until the condition holds; fails the test after the time runs out.</summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 20, Optional ByVal what As String = "the condition")
        Dim ok As Boolean = PumpUntil(condition, seconds)
        If HandlerFailure IsNot Nothing Then Throw New Exception("A dialog step failed: " & HandlerFailure.Message, HandlerFailure)
        If Not ok Then Throw New TimeoutException("Timed out waiting for " & what & ". Messages: " & String.Join(" | ", Messages))
    End Sub

    ''' <summary>Pumps messages for a while, so timers and shown dialogs run.</summary>
    Public Sub Pump(Optional ByVal seconds As Double = 0.3)
        PumpUntil(Function() False, seconds)
        If HandlerFailure IsNot Nothing Then Throw New Exception("A dialog step failed: " & HandlerFailure.Message, HandlerFailure)
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse Seen.Contains(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Seen.Add(f)
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Messages.Add(CStr(text.GetValue(f)))
                Dim buttons As Button() = CType(f.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Button())
                Dim wanted As DialogResult = If(Answers.Count > 0, Answers.Dequeue(), buttons.First(Function(b) b IsNot Nothing).DialogResult)
                ' Mono's message box buttons are known by their text (Yes, No, ...), not by DialogResult
                Dim button As Button = If(buttons.FirstOrDefault(Function(b) b IsNot Nothing AndAlso b.Text = wanted.ToString()),
                                          buttons.FirstOrDefault(Function(b) b IsNot Nothing AndAlso b.DialogResult = wanted))
                If button Is Nothing Then button = buttons.First(Function(b) b IsNot Nothing)
                button.PerformClick()
                Continue For
            End If
            Dim handler = Handlers.FirstOrDefault(Function(h) h.Item1 Is f.GetType())
            If handler IsNot Nothing Then
                Seen.Add(f)
                Handlers.Remove(handler)
                Try
                    handler.Item2.Invoke(f)
                Catch ex As Exception
                    HandlerFailure = ex
                    f.Close()
                End Try
            End If
        Next
        Seen.RemoveWhere(Function(f) f.IsDisposed OrElse Not f.Visible)
    End Sub

    ''' <summary>
    ''' The main window as a new user's first start finds it (no trial yet: it begins), with its list
    ''' shown and the current estimate chosen. Given an estimate file, the INI names it first (Reset).
    ''' </summary>
    Public Function StartMain(Optional ByVal estimateFile As String = Nothing, Optional ByVal iniText As String = "") As Main_F
        If estimateFile IsNot Nothing Then Reset("[Main]" & vbLf & "DefFilePath=" & estimateFile & vbLf & iniText)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(RegSetting.DefRegkey, False)
        webmodule.regkey = Nothing  ' webmodule opens the key once per process
        Esekisan.My.MySettings.Default.RegSetFlg = False
        Dim main As Main_F = Esekisan.My.MyProject.Forms.Main_F
        main.Show()
        WaitFor(Function() main.ToolStripStatusLabel1.Text.Contains("件数"), what:="the estimate list")
        main.SetCode()
        Return main
    End Function

    ''' <summary>Closes the main window, answering Yes to its question, unless it has closed.</summary>
    Public Sub CloseMain(ByVal main As Main_F)
        If main.IsDisposed Then Exit Sub
        Answer(DialogResult.Yes)
        main.Close()
        WaitFor(Function() main.IsDisposed, what:="the main window to close")
    End Sub

    ''' <summary>
    ''' Runs the steps on the next form of type T the program shows modally, posted to its message
    ''' loop so that the dialogs the steps open are answered in turn. A failure closes the form and is
    ''' kept for the test.
    ''' </summary>
    Public Sub Steps(Of T As Form)(ByVal body As Action(Of T), ByVal failures As List(Of Exception))
        OnForm(Of T)(Sub(f) f.BeginInvoke(New Action(Sub()
                                                         Try
                                                             body(f)
                                                         Catch ex As Exception
                                                             failures.Add(ex)
                                                             If Not f.IsDisposed Then f.Close()
                                                         End Try
                                                     End Sub)))
    End Sub

    ''' <summary>
    ''' Answers the next open or save dialog as a user does: the path typed into its file name box,
    ''' then its Open or Save button. (Mono's dialog form is an internal type, reached by reflection.)
    ''' </summary>
    Public Sub OnFileDialog(ByVal filePath As String)
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim formType As Type = GetType(CommonDialog).GetNestedType("DialogForm", BindingFlags.NonPublic)
        Dim typeIn As Action(Of Form) = Sub(f)
                                            Dim dialog As Object = formType.GetField("owner", flags).GetValue(f)
                                            CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = filePath
                                            CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
                                        End Sub
        GetType(ProgramDriver).GetMethod("OnForm").MakeGenericMethod(formType).Invoke(Nothing, New Object() {typeIn})
    End Sub

    ''' <summary>Raises a control's event as the user's mouse or keyboard would (OnKeyDown, OnMouseUp, ...).</summary>
    Public Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {args.GetType()}, Nothing).Invoke(target, New Object() {args})
    End Sub

    ''' <summary>Runs SQL statements on an estimate file, as a step of making the file a test starts on.</summary>
    Public Sub Exec(ByVal estimateFile As String, ByVal ParamArray sql() As String)
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & estimateFile)
            cn.Open()
            For Each statement As String In sql
                Using cmd As New Mono.Data.Sqlite.SqliteCommand(statement, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The desktop's opener for a test: a script named xdg-open in a folder of its own, put first on
    ''' the PATH, that writes what it was given to the file whose path it returns. oldPath gets the
    ''' PATH to put back.
    ''' </summary>
    Public Function FakeOpener(ByVal dir As String, ByVal name As String, ByRef oldPath As String) As String
        Dim bin As String = Directory.CreateDirectory(Path.Combine(dir, name & "-bin")).FullName
        Dim opened As String = Path.Combine(bin, "opened.txt")
        System.IO.File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > '" & opened & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        oldPath = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & oldPath)
        Return opened
    End Function

    ''' <summary>Finds a control by name, also one the form keeps Protected or Private.</summary>
    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Reads a private field of a form, such as its data tables.</summary>
    Public Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Return CType(owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(owner), T)
    End Function

    ''' <summary>Runs an SQL query on an estimate file and returns its rows.</summary>
    Public Function Query(ByVal estimateFile As String, ByVal sql As String) As DataTable
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & estimateFile)
            Dim table As New DataTable
            Using da As New Mono.Data.Sqlite.SqliteDataAdapter(sql, cn)
                da.Fill(table)
            End Using
            Return table
        End Using
    End Function

End Module
