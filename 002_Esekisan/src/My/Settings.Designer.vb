Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.5.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings 自動保存機能"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ 明朝, 24pt")>  _
        Public Property font_A1() As Global.System.Drawing.Font
            Get
                Return CType(Me("font_A1"),Global.System.Drawing.Font)
            End Get
            Set
                Me("font_A1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ ゴシック, 15.75pt")>  _
        Public Property font_A2() As Global.System.Drawing.Font
            Get
                Return CType(Me("font_A2"),Global.System.Drawing.Font)
            End Get
            Set
                Me("font_A2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ ゴシック, 24pt")>  _
        Public Property font_A3() As Global.System.Drawing.Font
            Get
                Return CType(Me("font_A3"),Global.System.Drawing.Font)
            End Get
            Set
                Me("font_A3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ ゴシック, 9.75pt")>  _
        Public Property font_A4() As Global.System.Drawing.Font
            Get
                Return CType(Me("font_A4"),Global.System.Drawing.Font)
            End Get
            Set
                Me("font_A4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ 明朝, 9.75pt")>  _
        Public Property font_A5() As Global.System.Drawing.Font
            Get
                Return CType(Me("font_A5"),Global.System.Drawing.Font)
            End Get
            Set
                Me("font_A5") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ ゴシック, 9.75pt")>  _
        Public Property font_A6() As Global.System.Drawing.Font
            Get
                Return CType(Me("font_A6"),Global.System.Drawing.Font)
            End Get
            Set
                Me("font_A6") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ 明朝, 14.25pt")>  _
        Public Property font_A7() As Global.System.Drawing.Font
            Get
                Return CType(Me("font_A7"),Global.System.Drawing.Font)
            End Get
            Set
                Me("font_A7") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ ゴシック, 9.75pt")>  _
        Public Property font_A8() As Global.System.Drawing.Font
            Get
                Return CType(Me("font_A8"),Global.System.Drawing.Font)
            End Get
            Set
                Me("font_A8") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ ゴシック, 9.75pt")>  _
        Public Property font_A9() As Global.System.Drawing.Font
            Get
                Return CType(Me("font_A9"),Global.System.Drawing.Font)
            End Get
            Set
                Me("font_A9") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ ゴシック, 9.75pt")>  _
        Public Property font_A10() As Global.System.Drawing.Font
            Get
                Return CType(Me("font_A10"),Global.System.Drawing.Font)
            End Get
            Set
                Me("font_A10") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ ゴシック, 9.75pt")>  _
        Public Property font_A11() As Global.System.Drawing.Font
            Get
                Return CType(Me("font_A11"),Global.System.Drawing.Font)
            End Get
            Set
                Me("font_A11") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ＭＳ 明朝, 14.25pt")>  _
        Public Property font_A12() As Global.System.Drawing.Font
            Get
                Return CType(Me("font_A12"),Global.System.Drawing.Font)
            End Get
            Set
                Me("font_A12") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property RegSetFlg() As Boolean
            Get
                Return CType(Me("RegSetFlg"),Boolean)
            End Get
            Set
                Me("RegSetFlg") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")>  _
        Public Property Col1() As Global.System.Drawing.Color
            Get
                Dim value As Object = Me("Col1")
                If (value Is Nothing) Then
                    Return Global.System.Drawing.Color.Empty
                End If
                Return CType(value,Global.System.Drawing.Color)
            End Get
            Set
                Me("Col1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Gray")>  _
        Public Property Col2() As Global.System.Drawing.Color
            Get
                Dim value As Object = Me("Col2")
                If (value Is Nothing) Then
                    Return Global.System.Drawing.Color.Empty
                End If
                Return CType(value,Global.System.Drawing.Color)
            End Get
            Set
                Me("Col2") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=|DataDirectory|\NewEsekisanSample"& _ 
            "Rev1.sdfc;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")>  _
        Public ReadOnly Property NewEsekisanSampleRev1ConnectionString() As String
            Get
                Return CType(Me("NewEsekisanSampleRev1ConnectionString"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Esekisan.My.MySettings
            Get
                Return Global.Esekisan.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
