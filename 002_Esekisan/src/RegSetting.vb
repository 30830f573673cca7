Imports Microsoft.Win32

''' <summary>
''' 使用期限と登録情報をレジストリ(HKEY_CURRENT_USER\DefRegkey)に保存する。
''' </summary>
Module RegSetting

    ''' <summary>
    ''' All three are subkeys of HKEY_CURRENT_USER. The backup key lies inside DefRegkey, while the
    ''' clone key sits beside it.
    ''' </summary>
    Public DefRegkey As String = "Software\Esekisan"
    Public CopyRegkey As String = "Software\Esekisan\Backup"
    Public CloneRegkey As String = "Software\EsekisanClone"

    Public Class Settings
        ''' <summary>
        ''' LoadFromRegistry replaces Instance with a new object, so a reference taken earlier keeps
        ''' the old values.
        ''' </summary>
        Public Shared Instance As New Settings
        Public Fdate As Date            '初回登録日
        Public Rdate As Date            '登録確認日
        Public Kdate As Date            '使用期限
        Public Email As String = ""
        Public RegId As String = ""
        Public Version As String = ""
        Public Count As Integer
        Public Flg As Boolean

        Public Shared Sub LoadFromRegistry()
            Instance = ReadKey(DefRegkey)
        End Sub

        Public Shared Sub SaveToRegistry()
            WriteKey(DefRegkey, Instance)
        End Sub

        Friend Shared Function ReadKey(ByVal KeyName As String) As Settings
            Dim S As New Settings
            Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyName, False)
                ' A missing key gives the defaults: Date.MinValue dates, empty strings, 0 and
                ' False.
                If Key Is Nothing Then Return S
                ' GetValue returns Nothing for a missing value, which ToDate turns into
                ' Date.MinValue.
                S.Fdate = ToDate(Key.GetValue("Fdate"))
                S.Rdate = ToDate(Key.GetValue("Rdate"))
                S.Kdate = ToDate(Key.GetValue("Kdate"))
                S.Email = CStr(Key.GetValue("Email", ""))
                S.RegId = CStr(Key.GetValue("RegId", ""))
                S.Version = CStr(Key.GetValue("Version", ""))
                S.Count = CInt(Key.GetValue("Count", 0))
                S.Flg = CBool(Key.GetValue("Flg", False))
            End Using
            Return S
        End Function

        Friend Shared Sub WriteKey(ByVal KeyName As String, ByVal S As Settings)
            Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyName)
                ' Dates are stored as invariant yyyy/MM/dd text without the time, the only format
                ' ToDate accepts, so reading them back does not depend on the culture.
                Key.SetValue("Fdate", S.Fdate.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture))
                Key.SetValue("Rdate", S.Rdate.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture))
                Key.SetValue("Kdate", S.Kdate.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture))
                Key.SetValue("Email", If(S.Email, ""))
                Key.SetValue("RegId", If(S.RegId, ""))
                Key.SetValue("Version", If(S.Version, ""))
                Key.SetValue("Count", S.Count)
                ' Flg is stored as the text True or False, which CBool reads back.
                Key.SetValue("Flg", S.Flg.ToString)
            End Using
        End Sub

        Private Shared Function ToDate(ByVal Value As Object) As Date
            Dim D As Date
            ' Any value not in exactly this format gives Date.MinValue instead of an error.
            If Value IsNot Nothing AndAlso Date.TryParseExact(CStr(Value), "yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, D) Then Return D
            Return Date.MinValue
        End Function
    End Class

    ''' <summary>保存した登録情報を控えのキーに写す</summary>
    Public Sub RegCopy()
        ' This writes the values held in memory, not the ones read from the registry.
        Settings.WriteKey(CopyRegkey, Settings.Instance)
    End Sub

    ''' <summary>登録情報のキーを丸ごと別のキーに複製する</summary>
    Public Sub RegClone()
        Using Src As RegistryKey = Registry.CurrentUser.OpenSubKey(DefRegkey, False)
            If Src Is Nothing Then Exit Sub
            Using Dst As RegistryKey = Registry.CurrentUser.CreateSubKey(CloneRegkey)
                ' Only the values of the key itself are copied, not its subkeys, so the Backup
                ' subkey is not cloned.
                For Each Name As String In Src.GetValueNames
                    Dst.SetValue(Name, Src.GetValue(Name))
                Next
            End Using
        End Using
    End Sub

    ''' <summary>古い版の登録情報を削除する</summary>
    Public Sub RegDelateold()
        ' With False, a missing key raises no error.
        Registry.CurrentUser.DeleteSubKeyTree(webmodule.regkeyoldStr, False)
    End Sub

End Module
