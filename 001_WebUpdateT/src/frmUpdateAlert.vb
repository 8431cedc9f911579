' Shows an update-alert dialog that can only be dismissed with its OK button: the constructor
' removes the window's Close command, and the Closing handler cancels every close until OK sets
' bFinished. On OK, the radio-button and checkbox choices are copied into pb_bAutoUpdate and
' pb_bNoAlert before the form closes.
Option Strict On
Option Explicit On 

Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public Class frmUpdateAlert
    ' 自動アップデートの警告に使われるフォーム
    '

    Private bFinished As Boolean = False

    ' 以下はウィンダウズAPIの呼び出しです。
    ' この処理により、タイトルバーの「閉じる」ボタンを後から消すことができます。
    ' この処理は、Localeに依存しません。
    Private Declare Function GetSystemMenu Lib "USER32.DLL" ( _
        ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" ( _
        ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' Removing by command ID rather than by position finds the Close item wherever it sits in the
    ''' system menu.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0


    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '追加された初期化処理を InitializeComponent() 呼び出しの後に行ってください。
        Dim hSysMenu As IntPtr = GetSystemMenu(Me.Handle, 0)
        ' Reading Me.Handle creates the window here, so its system menu exists; dropping SC_CLOSE
        ' also disables the title-bar X button.
        RemoveMenu(hSysMenu, SC_CLOSE, MF_BYCOMMAND)
    End Sub

    Private Sub frmUpdateAlert_Closing( _
    ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles MyBase.Closing
        ' This blocks Alt+F4 and any other close attempt until bFinished is true.
        If bFinished Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub btnOK_Click( _
    ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnOK.Click

        pb_bAutoUpdate = rdoUpdateNow.Checked
        pb_bNoAlert = chkNoAlert.Checked

        '   モーダルダイアログを抜ける
        bFinished = True
        ' bFinished must be set before Close, otherwise the Closing handler cancels it.
        Me.Close()
    End Sub

    Private Sub frmUpdateAlert_Load( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles MyBase.Load
        Dim sMain As String
        Dim nPos As Integer
        sMain = Me.ProductVersion
        nPos = sMain.IndexOf(".")
        nPos = sMain.IndexOf(".", nPos + 1)
        sMain = sMain.Substring(0, nPos)
    End Sub


End Class
