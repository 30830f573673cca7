' Stand-in for the KERNEL32 profile API (WritePrivateProfileString, GetPrivateProfileString,
' GetPrivateProfileInt), which has no library under Mono. It reads and writes real INI files as
' Windows does: section and key names match case-insensitively, text is Shift_JIS, a missing file
' reads as empty, and a Nothing key or value deletes the section or key.
Imports System.Text

Module Kernel32Profile

    Private ReadOnly ProfileEncoding As Encoding = Encoding.GetEncoding("shift_jis")

    Private Function ReadLines(ByVal lpFileName As String) As List(Of String)
        If Not System.IO.File.Exists(lpFileName) Then Return New List(Of String)
        Return New List(Of String)(System.IO.File.ReadAllLines(lpFileName, ProfileEncoding))
    End Function

    Private Function SectionOf(ByVal line As String) As String
        Dim t As String = line.Trim()
        If t.StartsWith("[") AndAlso t.IndexOf("]"c) > 0 Then Return t.Substring(1, t.IndexOf("]"c) - 1).Trim()
        Return Nothing
    End Function

    Private Function KeyOf(ByVal line As String) As String
        Dim t As String = line.TrimStart()
        If t.StartsWith(";") OrElse t.IndexOf("="c) < 0 Then Return Nothing
        Return t.Substring(0, t.IndexOf("="c)).Trim()
    End Function

    ' Returns the first and one-past-last line of the section's body, or -1 when it is absent.
    Private Function FindSection(ByVal lines As List(Of String), ByVal name As String, ByRef lastLine As Integer) As Integer
        For i As Integer = 0 To lines.Count - 1
            If String.Equals(SectionOf(lines(i)), name, StringComparison.OrdinalIgnoreCase) Then
                lastLine = i + 1
                While lastLine < lines.Count AndAlso SectionOf(lines(lastLine)) Is Nothing
                    lastLine += 1
                End While
                Return i
            End If
        Next
        Return -1
    End Function

    Public Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        If lpAppName Is Nothing Then Return 0
        Try
            Dim lines As List(Of String) = ReadLines(lpFileName)
            Dim last As Integer
            Dim first As Integer = FindSection(lines, lpAppName, last)
            If lpKeyName Is Nothing Then
                If first >= 0 Then lines.RemoveRange(first, last - first)
            Else
                Dim found As Integer = -1
                If first >= 0 Then
                    For i As Integer = first + 1 To last - 1
                        If String.Equals(KeyOf(lines(i)), lpKeyName, StringComparison.OrdinalIgnoreCase) Then found = i : Exit For
                    Next
                End If
                If lpString Is Nothing Then
                    If found >= 0 Then lines.RemoveAt(found)
                ElseIf found >= 0 Then
                    lines(found) = lpKeyName & "=" & lpString
                Else
                    If first < 0 Then
                        lines.Add("[" & lpAppName & "]")
                        last = lines.Count
                    Else
                        While last - 1 > first AndAlso lines(last - 1).Trim() = ""
                            last -= 1
                        End While
                    End If
                    lines.Insert(last, lpKeyName & "=" & lpString)
                End If
            End If
            System.IO.File.WriteAllLines(lpFileName, lines.ToArray(), ProfileEncoding)
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim lines As List(Of String) = ReadLines(lpFileName)
        Dim result As String = Nothing
        If lpAppName Is Nothing Then
            ' Names are joined by single null characters with nothing after the last one, so the
            ' extra null that Windows puts after the final name of a section or key list is
            ' missing here.
            result = String.Join(vbNullChar, (From l In lines Where SectionOf(l) IsNot Nothing Select SectionOf(l)).ToArray())
        Else
            Dim last As Integer
            Dim first As Integer = FindSection(lines, lpAppName, last)
            If first >= 0 Then
                If lpKeyName Is Nothing Then
                    result = String.Join(vbNullChar, (From l In lines.GetRange(first + 1, last - first - 1) Where KeyOf(l) IsNot Nothing Select KeyOf(l)).ToArray())
                Else
                    For i As Integer = first + 1 To last - 1
                        If String.Equals(KeyOf(lines(i)), lpKeyName, StringComparison.OrdinalIgnoreCase) Then
                            result = lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
                            If result.Length >= 2 AndAlso result.StartsWith("""") AndAlso result.EndsWith("""") Then result = result.Substring(1, result.Length - 2)
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
        If result Is Nothing Then result = If(lpDefault, "")
        If nSize <= 0 Then Return 0
        ' A section or key list too long for the buffer is cut to nSize - 1 characters here,
        ' whereas Windows cuts it so that two nulls end it and returns nSize - 2.
        If result.Length > nSize - 1 Then result = result.Substring(0, nSize - 1)
        lpReturnedString.Length = 0
        lpReturnedString.Append(result)
        Return result.Length
    End Function

    Public Function GetPrivateProfileInt(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
        Dim sb As New StringBuilder(256)
        GetPrivateProfileString(lpAppName, lpKeyName, "", sb, 256, lpFileName)
        Dim digits As String = System.Text.RegularExpressions.Regex.Match(sb.ToString(), "^-?\d+").Value
        If digits = "" Then Return nDefault
        Return CInt(digits)
    End Function

End Module
