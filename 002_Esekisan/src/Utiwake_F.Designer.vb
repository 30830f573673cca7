Partial Class Utiwake_F
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Private ZaiZaiDadp As New System.Data.OleDb.OleDbDataAdapter

    Private ZaiKeiDadp As New System.Data.OleDb.OleDbDataAdapter

    Private BuDadp As New System.Data.OleDb.OleDbDataAdapter

    Private KijyunDadp As New System.Data.OleDb.OleDbDataAdapter

    Private KoujiKoumokuDadp As New System.Data.OleDb.OleDbDataAdapter

    Private Dset As New System.Data.DataSet

    Private ZaiZaiTbl As New System.Data.DataTable

    Private ZaiKeiTbl As New System.Data.DataTable

    Private TanniTbl As New System.Data.DataTable

    Private BikouTbl As New System.Data.DataTable

    Private KijyunTbl As New System.Data.DataTable

    Private KoujiKoumokuTbl As New System.Data.DataTable

    Private cn As New System.Data.OleDb.OleDbConnection

    Private ZaiBSce As New System.Windows.Forms.BindingSource

    Private KeiBsce As New System.Windows.Forms.BindingSource

    Private BuBsce As New System.Windows.Forms.BindingSource

    Private BuView As New System.Data.DataView

    Private ErrKaihiflg As Boolean = False

    Private TanniDadp As New System.Data.OleDb.OleDbDataAdapter

    Private Masdv As New System.Data.DataView

    Private Zaidv As New System.Data.DataView

    Private Kikakudv As New System.Data.DataView

    Private Calcdv As New System.Data.DataView

    Private BikouDadp As New System.Data.OleDb.OleDbDataAdapter

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
