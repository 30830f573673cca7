' Holds state for a Windows Forms main window in this part of the partial class: Boolean flags, a
' saved data file path, a grid hit-test result and the designer's component container, none of
' them used in this part.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Main_F
    Inherits System.Windows.Forms.Form

#Region "定義"
    Private CloseFlg As Boolean                         '終了フラグ

    '****************************************
    '　ADOオブジェクトの定義
    '****************************************


    Private OldFilePath As String       '見積データパスを保持

    Private KenZeroFlg As Boolean
#End Region

    '2019.01.30 クリックされた箇所を取得するため　HitTestInfo
    Dim hti As System.Windows.Forms.DataGridView.HitTestInfo

    Private KidouFlg As Boolean

    Private DateOut As Boolean                   'データExcel出力中に更新を殺す

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

End Class
