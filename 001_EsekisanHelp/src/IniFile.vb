''' <summary>
''' Reads and writes settings in Esekisan.ini in the program's folder, falling back to a
''' caller-supplied default when a read returns nothing.
''' </summary>
Module IniFile

    Public IniFilePath As String = My.Application.Info.DirectoryPath & "\Esekisan.ini"

    Public Function WriteINI(ByVal [Section] As String, ByVal [Entry] As String, ByVal WriteData As String) As Long
        Return WritePrivateProfileString([Section], [Entry], WriteData, IniFilePath)
    End Function

    Public Function ReadINI(ByVal [Section] As String, ByVal [Entry] As String, ByVal [Def] As String) As String
        Dim rtn As String
        Dim sb As New System.Text.StringBuilder()
        sb.Capacity = 256
        ' Values longer than the 256-character buffer come back cut short.
        GetPrivateProfileString([Section], [Entry], Nothing, sb, sb.Capacity, IniFilePath)
        rtn = sb.ToString()

        ' In VB, `=` treats Nothing as an empty string, so an empty value also returns Def.
        If rtn = Nothing Then
            rtn = [Def]
        End If

        Return rtn
    End Function

    'ファイル存在確認
    Public Function FileExist(ByVal StrPath As String) As Boolean

        Return System.IO.File.Exists(StrPath)

    End Function

End Module
