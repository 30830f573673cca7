' Reads and writes entries in INI files through the Windows functions GetPrivateProfileString and
' WritePrivateProfileString. Each Read/Write pair targets one file: the plain pair uses INIPath()
' in the application folder, while the glo, pri and ver pairs join VerLocalPath with
' NetAuthenticationDecFileName, FileAuthenticationDecFileName or VerFfileName. Every reader
' returns its Def argument when the lookup yields an empty string.
Imports System.Text

Module INI
    'INIファイルの中にかかれた変数を用いて表示。INIファイルは同じ場所にインストールされることを前提としている。

    Public Function INIPath() As Object


        ' Joins the folder and IniFileName with exactly one backslash, so "C:\App" and "C:\App\"
        ' both give "C:\App\" followed by IniFileName.
        INIPath = My.Application.Info.DirectoryPath
        If Strings.Right(INIPath, 1) <> "\" Then
            INIPath = INIPath & "\" & IniFileName
        Else
            INIPath = INIPath & IniFileName
        End If


    End Function


    '以下　INIを書き込む内容


    Public Function WriteINIglo(Section As String, Entry As String, WriteData As String) As Long


        ' Passes back the Win32 result, nonzero on success, as do the other writers for their own
        ' files.
        Return WritePrivateProfileString(Section, Entry, WriteData, VerLocalPath & NetAuthenticationDecFileName)

    End Function
    'INIファイルの参照

    Public Function ReadINIglo(Section As String, Entry As String, Def As String) As String
        Dim retStr = New StringBuilder
        retStr.Capacity = 256
        ' The 256-character buffer holds at most 255 characters, so longer values come back
        ' truncated. Passing Nothing as the API default makes a missing key yield an empty string.
        GetPrivateProfileString(Section, Entry, Nothing, retStr, retStr.Capacity, VerLocalPath & NetAuthenticationDecFileName)
        ReadINIglo = retStr.ToString() ''取得した文字列を返す
        ' In VB an empty string equals Nothing, so a missing key and a key with an empty value
        ' both return Def.
        If ReadINIglo = Nothing Then
            ReadINIglo = Def
        End If
    End Function

    'INIファイルの書き込み

    Public Function WriteINIpri(Section As String, Entry As String, WriteData As String) As Long


        Return WritePrivateProfileString(Section, Entry, WriteData, VerLocalPath & FileAuthenticationDecFileName)

    End Function
    'INIファイルの参照

    Public Function ReadINIpri(Section As String, Entry As String, Def As String) As String
        Dim retStr2 = New StringBuilder
        retStr2.Capacity = 256
        GetPrivateProfileString(Section, Entry, Nothing, retStr2, retStr2.Capacity, VerLocalPath & FileAuthenticationDecFileName)
        ReadINIpri = retStr2.ToString() ''取得した文字列を返す
        If ReadINIpri = Nothing Then
            ReadINIpri = Def
        End If
    End Function

    'INIファイルの書き込み標準

    Public Function WriteINI(Section As String, Entry As String, WriteData As String) As Long


        Return WritePrivateProfileString(Section, Entry, WriteData, INIPath())

    End Function


    'バージョン

    Public Function WriteINIver(Section As String, Entry As String, WriteData As String) As Long


        Return WritePrivateProfileString(Section, Entry, WriteData, VerLocalPath & VerFfileName)

    End Function

    'INIファイルの参照



    Public Function ReadINI(Section As String, Entry As String, Def As String) As String

        Dim retStr As New StringBuilder With {
            .Capacity = 256
        }

        ' Reads the same file that WriteINI writes.
        GetPrivateProfileString(Section, Entry, Nothing, retStr, retStr.Capacity, INIPath())

        ReadINI = retStr.ToString() ''取得した文字列を返す

        If ReadINI = Nothing Then
            ReadINI = Def
        End If

    End Function


    Public Function ReadINIver(Section As String, Entry As String, Def As String) As String

        Dim retStr As New System.Text.StringBuilder With {
            .Capacity = 256
        }

        ' Reads the file that WriteINIver writes.
        GetPrivateProfileString(Section, Entry, Nothing, retStr, retStr.Capacity, VerLocalPath & VerFfileName)

        ReadINIver = retStr.ToString() ''取得した文字列を返す

        If ReadINIver = Nothing Then
            ReadINIver = Def
        End If

    End Function


End Module
