' Runs this form's startup and shutdown. Load restores window geometry and option flags from the
' INI file, builds the grids and combo lists, and then starts Timer1, whose one tick places the
' cursor and applies the material-master settings. FormClosing writes those settings and the
' window geometry back and saves the input histories. The Rireki routines keep up to twenty
' entries per combo under numbered INI keys. Once the form has closed, Dset is disposed and F_Sub1
' is shown again.
Option Explicit On
Imports System.Threading


Partial Public Class Utiwake_F
    Inherits System.Windows.Forms.Form

#Region "変数"
#End Region
    Private Sub Utiwake_F_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter

    End Sub
    Private Sub Utiwake_F_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' These three master checkboxes are saved here but are restored only in Zaimasset on the
        ' first Timer1 tick, not in Load.
        INI.WriteINI("ZaiMaster", "MasSync", CheckBox2.Checked)
        INI.WriteINI("ZaiMaster", "MasEnter", CheckBox5.Checked)
        INI.WriteINI("ZaiMaster", "MasClm", CheckBox17.Checked)
        INI.WriteINI("Utiwake", "ZaiMojiCnt", sekisan.ZaiMojiCnt)


        ' Every control in Panel15 and Panel16 is taken as a CheckBox, and the Tag of a checked
        ' one is saved. If several are checked, the last one in the collection wins. Zaimasset
        ' later checks the box whose Tag equals the saved value.
        Dim Chk As CheckBox
        For Each Chk In Panel15.Controls
            If Chk.Checked Then
                INI.WriteINI("ZaiMaster", "MasKou", Chk.Tag)

            End If
        Next
        For Each Chk In Panel16.Controls
            If Chk.Checked Then
                INI.WriteINI("ZaiMaster", "MasTan", Chk.Tag)
            End If
        Next
        ' Geometry is saved only in the Normal state. A maximized window saves just
        ' ScreenSizeMax=True, so its last normal size stays in the INI. A minimized window saves
        ' none of these keys.
        If WindowState = FormWindowState.Normal Then
            INI.WriteINI("Utiwake", "Top", Top)

            ' While ScreenWidth is set, Left and Width are not saved, so the values stored earlier
            ' are restored next time.
            If Not ScreenWidth Then
                INI.WriteINI("Utiwake", "Left", Me.Left)
                INI.WriteINI("Utiwake", "Width", Me.Width)
            End If

            INI.WriteINI("Utiwake", "Height", Me.Height)
            INI.WriteINI("Utiwake", "ScreenSizeMax", False)
        ElseIf WindowState = FormWindowState.Maximized Then
            INI.WriteINI("Utiwake", "ScreenSizeMax", True)
        End If
        INI.WriteINI("Utiwake", "ScreenWidth", ScreenWidth)
        ' Histories are written last, from whatever the combos hold at closing, including items
        ' added this session.
        RirekiPutZai()
        RirekiPutKei()

    End Sub
    Private Sub Utiwake_F_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' This runs after FormClosing has written the INI. Dset is disposed before the form
        ' itself, and F_Sub1 is shown again as the form goes away.
        Dset.Dispose()
        MyBase.Dispose()
        F_Sub1.Show()
    End Sub
    Private Sub Utiwake_F_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            If sekisan.LogSetFlg Then
                My.Application.Log.WriteEntry(Date.Now.ToString & " : 内訳フォームLoad開始")
            End If

            ''' <summary>
            ''' <para>エラー表示を1度だけ抑制する時用に使う</para> 
            ''' </summary>
            ''' <remarks></remarks>
            ErrKaihiflg = True
            sekisan.KInChgFlg = True

            sekisan.AllSumCalcFlg = False

            ZaicontChkFlg = False  'セルの長さに応じたコントロールの位置チェックフラグ
            KeyInFlg = False  '抽出中に真に他のイベント起こさせない

            FirstFlg = False
            ZaiCalcFlg = False
            keiCalcFlg = False
            LbMojicnt1.Text = ""
            LbMojicnt2.Text = ""
            LbTan.Text = ""
            LbKou.Text = ""
            Label41.Text = sekisan.SekisanCode
            Label42.Text = sekisan.SekisanName
            Label44.Text = sekisan.KoumokuName
            ' Each ReadINI falls back to the current value, so a missing key leaves the form's
            ' position and size unchanged.
            Top = INI.ReadINI("Utiwake", "Top", Top)
            Left = INI.ReadINI("Utiwake", "Left", Left)
            Height = INI.ReadINI("Utiwake", "Height", Height)
            Width = INI.ReadINI("Utiwake", "Width", Width)
            sekisan.UtiwakeDataChk = INI.ReadINI("Utiwake", "DataChk", True)
            sekisan.UtiwakeDragChk = INI.ReadINI("Utiwake", "DragChk", True)
            sekisan.UtiwakeDropDownFlg = INI.ReadINI("Utiwake", "DropDownFlg", False) 　　'はじめから下矢印表示

            sekisan.AllSumCalcFlg = INI.ReadINI("Utiwake", "AllKeiSumFlg", False) 　　'経費は全て計算にいれる
            CheckBox8.Checked = sekisan.AllSumCalcFlg

            ' The default is 44 when no key exists, and FormClosing writes the value back.
            sekisan.ZaiMojiCnt = INI.ReadINI("Utiwake", "ZaiMojiCnt", 44) 　　

            ' Maximized takes precedence over the screen-width option: ChkBox1 is checked only
            ' when the window was not saved maximized.
            If INI.ReadINI("Utiwake", "ScreenSizeMax", False) Then
                WindowState = FormWindowState.Maximized
            Else
                If INI.ReadINI("Utiwake", "ScreenWidth", False) Then
                    ChkBox1.Checked = True
                End If
            End If

            CheckBox6.Checked = INI.ReadINI("Utiwake", "SuuForm", True)

            CheckBox7.Checked = INI.ReadINI("Utiwake", "BikouChk", True)

            ' Order matters here. Data is read before the grids are set up, and the grids are set
            ' up before the combos and histories are filled.
            ReadMdb()

            If sekisan.LogSetFlg Then
                My.Application.Log.WriteEntry(Date.Now.ToString & " : ReadMdb実行完了")
            End If

            DataGrid1_ini()

            If sekisan.LogSetFlg Then
                My.Application.Log.WriteEntry(Date.Now.ToString & " :  DataGrid1_ini実行完了")
            End If

            ' Mono makes a grid's window only when the grid is first shown and binds it only then,
            ' rebuilding the bound columns: the layout DataGrid2_ini sets on the labour grid (on its
            ' tab) and the columns ZaimasLoad sets on the picker (on hidden Panel11) would be lost or
            ' missing, so both windows are made here first.
            Dim GridHandle As IntPtr = DataGridView2.Handle
            GridHandle = DataGridView3.Handle
            DataGrid2_ini()

            If sekisan.LogSetFlg Then
                My.Application.Log.WriteEntry(Date.Now.ToString & " :  DataGrid2_ini実行完了")
            End If

            ZaiConboSet()
            ' The remark starts empty, so the rates the price and 工量 previews show start at 1.
            KakeSet()

            If sekisan.LogSetFlg Then
                My.Application.Log.WriteEntry(Date.Now.ToString & " :  ZaiConboSet実行完了")
            End If

            KeiConboSet()

            If sekisan.LogSetFlg Then
                My.Application.Log.WriteEntry(Date.Now.ToString & " :  KeiConboSet実行完了")
            End If

            RirekiGetZai()

            If sekisan.LogSetFlg Then
                My.Application.Log.WriteEntry(Date.Now.ToString & " :  RirekiGetZai実行完了")
            End If

            RirekiGetKei()

            If sekisan.LogSetFlg Then
                My.Application.Log.WriteEntry(Date.Now.ToString & " :  RirekiGetKei実行完了")
            End If


            ' Timer1 defers cursor placement and master loading until the form has been shown; see
            ' Timer1_Tick.
            Timer1.Start()  '   Timer1_Tickへ

            ''ZatuChk　有効はこの段階で有効になっている
            Zaimasloadflg = False
            Editflg = False

            If sekisan.LogSetFlg Then
                My.Application.Log.WriteEntry(Date.Now.ToString & " : 内訳フォームLoad完了")

            End If


            ' Button22 follows the ZatuChk setting, which defaults to on.
            If INI.ReadINI("ZaiAuto", "ZatuChk", True) Then
                Button22.Enabled = True
            Else
                Button22.Enabled = False
            End If

            Timer2.Enabled = False

        Catch ex As Exception
            ' Any failure above stops the rest of Load and is passed to ErrMsg with its stack
            ' trace and target site.
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
        'ここちょっと強引
    End Sub

    ''' <summary>
    ''' This fires once: the timer stops itself first, so the setup below never repeats.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '初期表示完了でセル直しとマスタ関連

        Timer1.Stop()

        ' Unless ZaiZeroFlg is set, the current cell moves to column 2 of the first row of
        ' DataGridView1.
        If Not ZaiZeroFlg Then

            '２秒後カーソル移動                        
            DataGridView1.CurrentCell = DataGridView1(2, 0)

        End If


        'ここに移設　2017/06/06
        'カーソル２秒間とロード終了後きかなくなるため
        Zaimasset()


    End Sub

#Region "【テキスト処理】"
    ''' <summary>
    ''' Slots 0 to 19 are read in order and empty values are skipped, so the combo lists entries in
    ''' the order RirekiPutZai wrote them.
    ''' </summary>
    Public Sub RirekiGetZai()

        Dim InBuf As String
        For i As Integer = 0 To 19
            InBuf = INI.ReadINI("Utiwake", "RirekiZaiMei" & i.ToString, "")
            If InBuf <> "" Then
                '材料名
                ZaiInCb12.Items.Add(InBuf)
            End If
        Next
        For i As Integer = 0 To 19
            InBuf = INI.ReadINI("Utiwake", "RirekiZaiKikaku" & i.ToString, "")
            If InBuf <> "" Then
                ZaiInCb13.Items.Add(InBuf)
            End If
        Next
    End Sub
    Public Sub RirekiGetKei()

        Dim InBuf As String
        For i As Integer = 0 To 19
            InBuf = INI.ReadINI("Utiwake", "RirekiKeiMei" & i.ToString, "")
            If InBuf <> "" Then
                '名称
                KeiInCb22.Items.Add(InBuf)
            End If
        Next
        For i As Integer = 0 To 19
            InBuf = INI.ReadINI("Utiwake", "RirekiKeiKikaku" & i.ToString, "")
            If InBuf <> "" Then
                KeiInCb23.Items.Add(InBuf)
            End If
        Next


    End Sub
    ''' <summary>
    ''' Only the newest twenty items are written, renumbered from slot 0. For example, with 25 items
    ''' Hfrom is 5 and i runs from 24 down to 5, so items 5..24 go to slots 0..19. An empty name
    ''' combo ends the routine before the spec combo is written.
    ''' </summary>
    Public Sub RirekiPutZai()
        Dim i As Integer
        Dim H As Integer
        H = ZaiInCb12.Items.Count
        If H = 0 Then Exit Sub
        Dim Hfrom As Integer
        If H > 20 Then
            Hfrom = H - 20
        Else
            Hfrom = 0
        End If
        H -= 1
        For i = H To 0 + Hfrom Step -1
            INI.WriteINI("Utiwake", "RirekiZaiMei" & (i - Hfrom.ToString), ZaiInCb12.Items(i).ToString)
        Next
        ' The spec combo is trimmed the same way, under RirekiZaiKikaku keys.
        H = ZaiInCb13.Items.Count
        If H = 0 Then Exit Sub
        If H > 20 Then
            Hfrom = H - 20
        Else
            Hfrom = 0
        End If
        H -= 1
        For i = H To 0 + Hfrom Step -1
            INI.WriteINI("Utiwake", "RirekiZaiKikaku" & (i - Hfrom.ToString), ZaiInCb13.Items(i).ToString)
        Next
    End Sub
    ''' <summary>
    ''' This uses the same scheme as RirekiPutZai for the expense name and spec combos. With 12
    ''' items Hfrom is 0, so items 0..11 go to slots 0..11.
    ''' </summary>
    Public Sub RirekiPutKei()
        Dim i As Integer
        Dim H As Integer
        H = KeiInCb22.Items.Count
        If H = 0 Then Exit Sub
        Dim Hfrom As Integer
        If H > 20 Then
            Hfrom = H - 20
        Else
            Hfrom = 0
        End If
        H -= 1
        For i = H To 0 + Hfrom Step -1
            INI.WriteINI("Utiwake", "RirekiKeiMei" & (i - Hfrom.ToString), KeiInCb22.Items(i).ToString)
        Next
        H = KeiInCb23.Items.Count
        If H = 0 Then Exit Sub
        If H > 20 Then
            Hfrom = H - 20
        Else
            Hfrom = 0
        End If
        H -= 1
        For i = H To 0 + Hfrom Step -1
            INI.WriteINI("Utiwake", "RirekiKeiKikaku" & (i - Hfrom.ToString), KeiInCb23.Items(i).ToString)
        Next

    End Sub

#End Region

#Region "材料マスタ"
    ''' <summary>
    ''' This runs from the first Timer1 tick, after Load has finished, and restores the master
    ''' options saved by FormClosing. The options default to unchecked.
    ''' </summary>
    Private Sub Zaimasset()
        'ここで読み直し

        ' 初期表示完了時に実行


        Dim i As Integer
        Dim Chk As CheckBox
        CheckBox2.Checked = INI.ReadINI("ZaiMaster", "MasSync", False)
        CheckBox5.Checked = INI.ReadINI("ZaiMaster", "MasEnter", False)
        CheckBox17.Checked = INI.ReadINI("ZaiMaster", "MasClm", False)
        ' InChk runs after the three checkboxes are set and before the panel selections are made.
        InChk()
        ' The one-of-many selection is matched by Tag. With no saved key, the box tagged 1 is
        ' checked.
        i = INI.ReadINI("ZaiMaster", "MasKou", 1)
        For Each Chk In Panel15.Controls
            If Chk.Tag = i Then
                Chk.Checked = True
            End If
        Next
        i = INI.ReadINI("ZaiMaster", "MasTan", 1)
        For Each Chk In Panel16.Controls
            If Chk.Tag = i Then
                Chk.Checked = True
            End If
        Next
        ' Without a usable master file, nothing is loaded: the master button and the sync box are
        ' disabled and a red notice is shown instead.
        If sekisan.MasterFileChkFlg Then
            ZaimasLoad()
        Else
            Button19.Enabled = False
            CheckBox2.Enabled = False
            Label52.Text = "現在材料マスタは使用できません"
            Label52.ForeColor = Color.Red
        End If


    End Sub

#End Region

End Class
