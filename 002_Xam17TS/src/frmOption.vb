' Shows a Windows Forms dialog with four tab pages and seven labels, built by InitializeComponent
' in the constructor. Right after that, the constructor takes the window's system menu through the
' USER32 functions declared at the bottom and removes its Close command, which disables the
' title-bar X. Dispose releases the designer's component container before the base form.
Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' フォームの閉じるボタンを無効化 「x」
        Dim hMenu As IntPtr = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)

    End Sub

    'Form は Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components stays Nothing when the designer added no disposable components.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
#End Region

    Private bFinished As Boolean = False
    Private pv_sBunruiModeBefore As String = ""

    Private mouseDownPoint As New System.Drawing.Point()
    Private mouseTipsPoint As Point = Point.Empty

    'フォームの閉じるボタンを無効化
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (
        ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (
        ByVal hMenu As IntPtr, ByVal nPosition As Integer,
        ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' MF_BYCOMMAND of zero makes RemoveMenu treat nPosition as the command ID SC_CLOSE, not a menu
    ''' index.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0

End Class
