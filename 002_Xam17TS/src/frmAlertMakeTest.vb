' Shows a confirmation dialog that can only be dismissed through its two buttons, then reports
' whether the user chose to make a test. The constructor removes the Close item from the window's
' system menu. The Closing handler cancels every close attempt until a button handler has set
' bFinished. Callers show the form and then read IsMakeTest, which stays False unless the
' make-test button was pressed.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public Class frmAlertMakeTest

    '閉じるボタンを無効にするためのAPI定数などの宣言 
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, _
        ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, _
        ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0

    ' OK を押して閉じようとしているか否か
    Dim bFinished As Boolean = False

    'テスト作成を行うかどうかを返すフラグ
    Dim pv_bMakeTest As Boolean = False

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '閉じるボタンを無効化
        Dim hMenu As IntPtr
        ' Reading Me.Handle forces the window handle to exist, so there is a system menu for
        ' RemoveMenu to edit; bRevert 0 edits the current menu instead of resetting it.
        hMenu = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)

    End Sub

    ' OK 以外で閉じようとした場合は閉じない
    Private Sub frmAlertWebUpdate_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bFinished = True Then
            e.Cancel = False
        Else
            ' Any close that no button handler started, such as one from the taskbar, is cancelled
            ' and the dialog stays open.
            e.Cancel = True
        End If

    End Sub

    Private Sub btnMakeTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeTest.Click
        Try
            ' The flag is set before Close so that it is already in place when the caller reads
            ' IsMakeTest after the dialog returns.
            pv_bMakeTest = True
            bFinished = True
            Me.Close()
        Catch ex As Exception
            '処理なし
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            bFinished = True
            Me.Close()
        Catch ex As Exception
            '処理なし
        End Try
    End Sub

    '公開メソッド************************************************************************
    '-- 機能      : テスト作成を行うかどうかを返す
    '-- 返り値    : Boolean
    '                 - 「テスト作成を行うかどうか」フラグ
    '-- 機能説明  : 
    '************************************************************************************
    Public Function IsMakeTest() As Boolean
        Return pv_bMakeTest
    End Function


End Class
