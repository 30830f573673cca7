' Declares the controls and the form-level state of a Windows Forms screen as one Partial piece of
' the Utiwake_F form class, which the DesignerGenerated attribute marks for the Visual Studio
' designer. Each control is a Friend WithEvents field, so any code in the same assembly can reach
' it and methods of the class can bind its events with Handles clauses. The controls include
' labels, buttons, text and combo boxes, check boxes, panels, a TabControl with TabPage fields,
' context menus, tool strip items, a DataGridView, two timers and a file dialog. The fields in the
' 変数宣言 region are private to the class and share state between its methods: flags, unit prices,
' totals, ratios and working strings. The OleDb import brings System.Data.OleDb types into scope
' for this file only.
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Utiwake_F
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents KeiInCb28 As System.Windows.Forms.ComboBox
    Friend WithEvents KeiInTxt27 As System.Windows.Forms.TextBox
    Friend WithEvents KeiInTxt26 As System.Windows.Forms.TextBox
    Friend WithEvents KeiInCb25 As System.Windows.Forms.ComboBox
    Friend WithEvents KeiInTxt24 As System.Windows.Forms.TextBox
    Friend WithEvents KeiInCB21 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip2MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike the numbered labels around them, these Label_ fields have descriptive suffixes. A
    ''' Label only displays text, so any amount shown through one is held as a String in its Text
    ''' property and must be converted back to a number before arithmetic.
    ''' </summary>
    Friend WithEvents Label_SumTei As System.Windows.Forms.Label
    Friend WithEvents Label_KeiTei As System.Windows.Forms.Label
    Friend WithEvents Label_ZaiTei As System.Windows.Forms.Label
    Friend WithEvents Label_SumGen As System.Windows.Forms.Label
    Friend WithEvents Label_KeiGen As System.Windows.Forms.Label
    Friend WithEvents Label_ZaiGen As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label_KouSum As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label_RoumuGen As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label_RoumuTei As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label_SumKake As System.Windows.Forms.Label
    Friend WithEvents Label_KeiKake As System.Windows.Forms.Label
    Friend WithEvents Label_ZaiKake As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label_RouKake As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a choice, and FileName holds
    ''' a selected path only after that result.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is declared as a ToolStripDropDownButton despite its name, so clicking it opens a list
    ''' of drop-down items instead of acting as a plain button.
    ''' </summary>
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents マスタファイルを開くToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents マスタファイルをエクセルで開くToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents マスタファイルリロードToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox32 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox31 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox33 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox34 As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' ToolStripLabel2 and ToolStripLabel3 are typed as ToolStripButton, not ToolStripLabel, so
    ''' they can be clicked like buttons. Code must treat them by their declared type rather than by
    ''' their names.
    ''' </summary>
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so any Tick handler for Timer1 or Timer2
    ''' can update these controls directly without Invoke.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents LbMojicnt1 As System.Windows.Forms.Label
    Friend WithEvents LbMojicnt2 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents 別途工事に変更ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem107 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem108 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem109 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem110 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator


#Region "変数宣言"
    ''' <summary>
    ''' Fields declared with Dim at class level are Private to Utiwake_F and live as long as the
    ''' form instance, so their values carry over between event handlers. Strings start as Nothing,
    ''' Booleans as False and numeric fields as 0 until assigned.
    ''' </summary>
    Dim Bcode As String

    Dim TmpValue As String '仮データ（ｓｖファイルなどよみこみ用）

    Dim ZaiZeroFlg As Boolean
    Dim KeiZeroFlg As Boolean

    Dim FirstFlg As Boolean

    Dim ScreenWidth As Boolean
    Dim ZaiCalcFlg As Boolean '材料計算　動作フラグ

    Dim keiCalcFlg As Boolean '経費計算　動作フラグ

    ''' <summary>
    ''' GenRoumuTanka and TeiRoumuTanka are Integer, so they hold whole amounts only. Assigning a
    ''' fractional value uses VB's round-half-to-even conversion: 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Dim GenRoumuTanka As Integer '現場労務　単価

    Dim TeiRoumuTanka As Integer '定価労務単価

    ''' <summary>
    ''' ZaiGenSum and ZaiTeiSum are Integer, so their totals stay whole numbers. Under VB's default
    ''' checked arithmetic, adding past 2,147,483,647 raises an OverflowException rather than
    ''' wrapping.
    ''' </summary>
    Dim ZaiGenSum As Integer '材料　原価　合計

    Dim ZaiTeiSum As Integer '材料　定価　合計

    ''' <summary>
    ''' Single keeps only about seven significant digits. Above 16,777,216 not every whole number
    ''' can be stored, so 16,777,217 assigned here becomes 16,777,216, and the fractional part of a
    ''' large total is lost.
    ''' </summary>
    Dim AllKouSum As Single '最終工事価額　（小数点を含む）

    Dim mintNowMaxIndex As Integer '現在表示中のタブの数

    ''' <summary>
    ''' KouRitu and TanRitu are Single. Multiplying an Integer by either one yields a Single in VB,
    ''' so storing the product back into an Integer field converts it with the rounding described
    ''' above.
    ''' </summary>
    Dim KouRitu As Single

    Dim TanRitu As Single

    Dim Zaimasloadflg As Boolean

    Dim ZaicontChkFlg As Boolean 'コントロールクリック回数チェック用

    ''' <summary>
    ''' As a Const, this value is fixed when the program is built and cannot change at run time.
    ''' Moving between the two modes named in the comment means editing this line and rebuilding.
    ''' </summary>
    Const KaihatuFlg As Integer = 0 '確認のための常に保存しないフラグ（0：テスト用　1：リリース用）

    Dim ZaiMasDgvSet As Integer
    Dim Calcstr As String
    Dim MasZaimei As String
    Dim MasKikakumei As String
    Dim MasFileName As String

    Dim Cwidth As Integer
    Dim Ccnt As Integer
    Dim Editflg As Boolean

    Dim KeyInFlg As Boolean 'OR条件をAND孫ことができるか（手入力の場合は入らない）

    Dim KikakuMojiCnt As Integer '規格の文字数
#End Region

End Class
