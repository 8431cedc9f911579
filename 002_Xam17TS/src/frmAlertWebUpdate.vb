' Tells the user how many days remain to use the web update service without key registration, and
' reports whether they chose to go on to key registration. As in the make-test dialog, the system
' menu loses Close, and the Closing handler cancels closes until btnRegistInfo or btnOK sets
' bFinished. Load builds the message from pb_nWebUpdateInfo at load time. After the dialog
' returns, the caller reads IsRegistInfo.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public Class frmAlertWebUpdate
    '閉じるボタンを無効にするためのAPI定数などの宣言 
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, _
        ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, _
        ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0

    ' OK を押して閉じようとしているか否か
    Dim bFinished As Boolean = False

    'キー登録のご案内にて「キー登録する」が選択されたかどうかを返すフラグ
    Dim pv_bRegistInfo As Boolean = False

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '閉じるボタンを無効化
        Dim hMenu As IntPtr
        ' Removing SC_CLOSE from the menu the window currently uses also disables its title-bar
        ' close button.
        hMenu = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)

    End Sub

    Private Sub frmAlertWebUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The day count goes through CStr, so 5 yields "残り日数は 5 日です。", followed by two fixed
        ' sentences separated by a blank line.
        lblMessage.Text = "キー登録せずにWEBアップデートサービスをご利用いただける残り日数は " & CStr(pb_nWebUpdateInfo) & " 日です。" & vbCrLf & _
                "WEBアップデートサービスを継続してご利用いただくにはキー登録が必要です。" & vbCrLf & vbCrLf & _
                "※キー登録をしなくても引き続きXamはご利用いただけます。"

    End Sub

    ' OK 以外で閉じようとした場合は閉じない
    Private Sub frmAlertWebUpdate_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bFinished = True Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If

    End Sub

    Private Sub btnRegistInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistInfo.Click
        Try
            'キー登録を選択した場合は登録画面表示の為にダイアログの結果を受け取る
            pv_bRegistInfo = True

            bFinished = True
            Me.Close()
        Catch ex As Exception
            '処理なし
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Unlike btnRegistInfo, this path leaves pv_bRegistInfo False, so IsRegistInfo reports
            ' that registration was not chosen.
            bFinished = True
            Me.Close()
        Catch ex As Exception
            '処理なし
        End Try
    End Sub

    '公開メソッド************************************************************************
    '-- 機能      : キー登録のご案内にて「キー登録する」が選択されたかどうかを返す
    '-- 返り値    : Boolean
    '                 - 「キー登録する」フラグ
    '-- 機能説明  : 
    '************************************************************************************
    Public Function IsRegistInfo() As Boolean
        Return pv_bRegistInfo
    End Function

End Class
