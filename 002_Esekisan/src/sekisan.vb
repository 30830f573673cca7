Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' The program's shared state and helpers: the open estimate, the current work item, the material
''' master, the rates, the tables passed between forms, and the calculations every form uses.
''' </summary>
Module sekisan

#Region "開いている見積"
    Public DefiniFileName As String = "Esekisan.ini"       '既定のINI
    Public OfficeiniFilename As String = "Office.ini"      '会社情報のINI
    Public IniFileName As String = DefiniFileName          'INI.INIPathが使うINI
    Public DefFilePath As String                            '開いている見積ファイル
    Public NewFilePath As String                            '新しく作る見積ファイル
    Public SekisanCode As String                            '選択中の見積コード
    Public SekisanName As String                            '選択中の見積件名
    Public Tokuisakistr As String = ""                      '選択中の提出先
    Public KoumokuCode As Integer                           '選択中の工事項目コード
    Public KoumokuName As String                            '選択中の工事項目
    Public KInChgFlg As Boolean                             '内訳が変わったので金額を再集計する
    Public LogSetFlg As Boolean
    Public ResetFormFlg As Boolean
    ''' <summary>
    ''' Read from the INI once, when the module is first used (0.1 if the setting is absent); ZeiCal
    ''' uses whatever Zei holds at the time of the call.
    ''' </summary>
    Public Zei As Single = CSng(INI.ReadINI("Main_F", "zei", 0.1)) '消費税率
#End Region

#Region "使用期限"
    Public LimitFlg As Boolean
    Public Datecnt As Long
    Public AllKikan As Long
#End Region

#Region "材料マスタ"
    Public MasterFileName As String
    Public MasterFileChkFlg As Boolean
    Public MasfileErrStr As String
    Public BunMasterTbl As New DataTable
    Public ZairyoInputTbl As New DataTable                  '他の見積から入力する材料
    ''' <summary>
    ''' A view over ZairyoInputTbl, so it shows that table's rows; its filter and sort do not change
    ''' the table.
    ''' </summary>
    Public ZaiInputView As New DataView(ZairyoInputTbl)
    Public ZaiInputFilePath As String
    Public TmpTbl As New DataTable
#End Region

#Region "内訳"
    Public SuuKake As Single
    Public TanKake As Single
    Public ZaiMojiCnt As Integer = 44
    Public AllSumCalcFlg As Boolean
    Public ZatuOnlyCalcFlg As Boolean
    Public UtiwakeDataChk As Boolean
    Public UtiwakeDragChk As Boolean
    Public UtiwakeDropDownFlg As Boolean
    Public LoadEnterFlg As Boolean
    Public CalcSng As Single                                '電卓の結果
#End Region

#Region "インポート・エクスポート・印刷"
    Public TmpImpKenTbl As New DataTable
    Public TmpImpkoumokuTbl As New DataTable
    Public TmpImpZaiTbl As New DataTable
    Public TmpImpKeisankijyunTbl As New DataTable
    Public ExpKentbl As New DataTable
    Public ExpKoumokutbl As New DataTable
    Public ExpZaitbl As New DataTable
    Public ExpKeisankijyunTbl As New DataTable
    Public ExcelImpLocFlg As Boolean
    Public Page As Integer                                  '印刷の総ページ
    Public StartPage As Integer                             '印刷する範囲(0は全ページ)
    Public EndPage As Integer
    Public PicPrintFlg As Boolean                           '画像を印刷しない
#End Region

    ''' <summary>エラーを表示してログに残す</summary>
    Public Sub ErrMsg(ByVal Msg As String, ByVal Stack As String, ByVal Site As String)
        ' The log entry is written before the modal box opens, so it is kept even while the box
        ' waits.
        My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Error : " & Msg & " : " & Site & vbCrLf & Stack)
        MessageBox.Show("エラーが発生しました" & vbCrLf & Msg & vbCrLf & vbCrLf & Site, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>フォームがどのモニタにも入っていなければ主モニタの中央へ移す(マルチモニタ用)</summary>
    Public Sub MonChk(ByVal Frm As Form)
        ' A form that overlaps any monitor's working area, even partly, is left where it is.
        For Each Scr As Screen In Screen.AllScreens
            If Scr.WorkingArea.IntersectsWith(Frm.Bounds) Then Exit Sub
        Next
        Dim Area As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Centres the form on the primary monitor, e.g. a width of 1920 and a form of 800 give
        ' Left = Area.Left + 560; Math.Max keeps a form wider than the screen at the left edge
        ' instead of off it.
        Frm.Left = Area.Left + Math.Max(0, (Area.Width - Frm.Width) \ 2)
        Frm.Top = Area.Top + Math.Max(0, (Area.Height - Frm.Height) \ 2)
    End Sub

    ''' <summary>a×bをunitの倍数に四捨五入する</summary>
    Public Function Kake(ByVal a As Single, ByVal b As Single, ByVal unit As Single) As Single
        ' Decimal cannot hold NaN or infinity, so those products are returned as they are before
        ' Dec is reached.
        If Single.IsNaN(a * b) OrElse Single.IsInfinity(a * b) Then Return a * b
        ' Example: Kake(1005, 0.7, 1) gives 703.5 / 1, rounded away from zero to 704, times 1 =
        ' 704. unit must not be 0, because the Decimal division throws.
        Return CSng(Math.Round(Dec(a) * Dec(b) / Dec(unit), MidpointRounding.AwayFromZero) * Dec(unit))
    End Function

    ''' <summary>a÷bをunitの倍数に四捨五入する(bが0なら無限大)</summary>
    Public Function Wari(ByVal a As Single, ByVal b As Single, ByVal unit As Single) As Single
        ' Example: if b is 0, a / b is infinity (or NaN when a is also 0) and is returned here.
        ' Wari(10, 3, 0.01) gives 333.33… rounded to 333, times 0.01 = 3.33.
        If Single.IsNaN(a / b) OrElse Single.IsInfinity(a / b) Then Return a / b
        Return CSng(Math.Round(Dec(a) / Dec(b) / Dec(unit), MidpointRounding.AwayFromZero) * Dec(unit))
    End Function

    ''' <summary>
    ''' Singleを入力したとおりの10進数に(0.7Fは0.7)。そのままDoubleに広げると0.699999988になり、
    ''' 1005×0.7の半端703.5が切り捨てられる
    ''' </summary>
    Private Function Dec(ByVal x As Single) As Decimal
        ' "R" gives the shortest text that reads back as the same Single, and parsing that text as
        ' Decimal keeps the digits as written.
        Return Decimal.Parse(x.ToString("R", Globalization.CultureInfo.InvariantCulture), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Shift_JISのバイト数(全角は2)</summary>
    Public Function LenB(ByVal Str As String) As Integer
        ' Example: "aあ" gives 1 + 2 = 3 bytes.
        Return Encoding.GetEncoding("shift_jis").GetByteCount(Str)
    End Function

    ''' <summary>金額にかかる消費税</summary>
    Public Function ZeiCal(ByVal Kingaku As Integer) As Integer
        ' Rounded to whole yen, e.g. 12345 with Zei 0.1 gives 1234.5, which becomes 1235.
        Return CInt(Kake(Kingaku, Zei, 1))
    End Function

    ''' <summary>Nodeから親の工事項目コードを返す。最上位は"\"</summary>
    Public Function GetNode(ByVal Node As Object) As String
        ' DBNull, Nothing and blank values all count as the top level.
        Dim Str As String = If(IsDBNull(Node) OrElse Node Is Nothing, "\", CStr(Node).Trim)
        If Str.Replace("\", "") = "" Then Return "\"
        ' Only the leading backslashes are removed, e.g. "\12" becomes "12"; a string of
        ' backslashes alone returned "\" on the line above.
        Return Str.TrimStart("\"c)
    End Function

    ''' <summary>印刷レイアウトのmmを画面の点に(1mmを4点)</summary>
    Public Function Mcp(ByVal mm As Integer) As Integer
        Return mm * 4
    End Function

    ''' <summary>画面の点を印刷レイアウトのmmに</summary>
    Public Function Pcm(ByVal Px As Integer) As Single
        ' Uses floating division, so 10 points give 2.5 mm; Mcp(25) gives 100 points.
        Return Px / 4
    End Function

    Public Function Is64BitOS() As Boolean
        Return Environment.Is64BitOperatingSystem
    End Function

    ''' <summary>プログラムのあるドライブの固有ID(ボリュームシリアル番号、16進8桁)</summary>
    Public Function VolumeSerialNumber() As String
        Try
            Dim Drive As String = File.MyPathfromRootA(My.Application.Info.DirectoryPath)
            ' Looks up the drive's logical-disk object through WMI, keyed by its device ID.
            Using Disk As New System.Management.ManagementObject("Win32_LogicalDisk.DeviceID=""" & Drive & """")
                Return CStr(Disk("VolumeSerialNumber"))
            End Using
        Catch ex As Exception
            ' WMIの無い環境ではマシンIDの先頭8桁
            Dim Id As String = ""
            If System.IO.File.Exists("/etc/machine-id") Then Id = System.IO.File.ReadAllText("/etc/machine-id").Trim
            ' If the machine-id is missing or shorter than 8 characters, the hash of the machine
            ' name is used, padded to 8 hex digits by "X8".
            If Id.Length < 8 Then Id = Environment.MachineName.GetHashCode.ToString("X8")
            Return Id.Substring(0, 8).ToUpper
        End Try
    End Function

    ''' <summary>登録IDの文字列を符号化する(1文字を3桁に)</summary>
    Public Function MojiEnc(ByVal Str As String) As String
        Dim Sb As New StringBuilder
        For Each C As Char In Str
            ' Each character becomes 7 × its code + 101, e.g. "A" (65) becomes "556".
            Sb.Append((AscW(C) * 7 + 101).ToString("000"))
        Next
        Return Sb.ToString
    End Function

    ''' <summary>MojiEncの逆</summary>
    Public Function MojiDec(ByVal Str As String) As String
        Dim Sb As New StringBuilder
        Try
            ' Reads groups of three digits; a trailing group shorter than three is ignored.
            For i As Integer = 0 To Str.Length - 3 Step 3
                ' Reverses MojiEnc: (556 − 101) \ 7 = 65 = "A". A group that is not a number makes
                ' CInt throw, and the whole result is then "".
                Sb.Append(ChrW((CInt(Str.Substring(i, 3)) - 101) \ 7))
            Next
        Catch ex As Exception
            Return ""
        End Try
        Return Sb.ToString
    End Function

    ''' <summary>
    ''' 配布ファイルを復号する。形式は"Salted__"、8バイトのソルト、AES-256-CBCの暗号文で、鍵とIVは
    ''' パスワードとソルトからPBKDF2(SHA256、10000回)で作る。
    ''' </summary>
    Public Sub DecryptFile(ByVal InFile As String, ByVal OutFile As String, ByVal Pass As String)
        Dim Data As Byte() = System.IO.File.ReadAllBytes(InFile)
        ' The header is 16 bytes: the 8-byte marker and then the salt, which is copied out below.
        If Data.Length < 16 OrElse Encoding.ASCII.GetString(Data, 0, 8) <> "Salted__" Then
            Throw New CryptographicException("暗号化されたファイルではありません")
        End If
        Dim Salt(7) As Byte
        Array.Copy(Data, 8, Salt, 0, 8)
        Using Derive As New Rfc2898DeriveBytes(Pass, Salt, 10000, HashAlgorithmName.SHA256)
            ' The 48 derived bytes are split into a 32-byte AES-256 key and the 16-byte IV that
            ' follows it.
            Dim KeyIv As Byte() = Derive.GetBytes(48)
            Using Aes As Aes = Aes.Create()
                Aes.Key = KeyIv.Take(32).ToArray
                Aes.IV = KeyIv.Skip(32).ToArray
                Using Dec As ICryptoTransform = Aes.CreateDecryptor()
                    ' The ciphertext starts after the 16-byte header. The default CBC mode and
                    ' PKCS7 padding are used, and the output file is written only if decryption
                    ' succeeds.
                    System.IO.File.WriteAllBytes(OutFile, Dec.TransformFinalBlock(Data, 16, Data.Length - 16))
                End Using
            End Using
        End Using
    End Sub

    Public Function ColumChk(ByVal Tbl As DataTable, ByVal ColName As String) As Boolean
        ' DataColumnCollection.Contains matches names without regard to case.
        Return Tbl.Columns.Contains(ColName)
    End Function

    ''' <summary>使用期限までの残りをメイン画面のProgressBar2に表示する</summary>
    Public Sub ProgressBarSet()
        With Main_F.ProgressBar2
            ' Maximum is set first, so the clamp below uses the new value; it is at least 1 even
            ' when AllKikan is 0 or negative.
            .Maximum = CInt(Math.Max(1, AllKikan))
            ' ProgressBar rejects a Value outside its range, so Datecnt is clamped: with AllKikan
            ' = 30 and Datecnt = −2 the bar shows 0, while the tooltip still says −2.
            .Value = CInt(Math.Min(.Maximum, Math.Max(0, Datecnt)))
        End With
        Main_F.ToolTip1.SetToolTip(Main_F.ProgressBar2, "使用期限まで残り " & Datecnt & " 日")
    End Sub

End Module
