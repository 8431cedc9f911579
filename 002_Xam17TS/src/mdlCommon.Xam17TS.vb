Option Strict Off
Option Explicit On

Imports Microsoft.Win32

' The members of mdlCommon that only Xam17T_S uses; this piece is compiled into Xam17T_S alone.
Partial Module mdlCommon

    '設定変更（検索対象年度など）があったか：再起動の確認に使う
    Public pb_bChangeConfigFlag As Boolean
    Public pb_bChangeConfigFlag2 As Boolean

    '分類モード（オプション画面を開いたときの値と比べる）
    Public pb_sBunruiMode As String = ""

    'テスト作成用リンクテーブル（行：チェックした問題、列：検索結果の列）
    Public pb_sTblLinkData(,) As String

    '新しい索引DB（IndexTbl_T_v2NN.mdb）のパスと、旧版の索引DBのバージョン
    Public pb_sNewIndexFilePath As String = ""
    Public pb_sOldIndexFileVersion As String = ""

    'メイン画面を閉じている途中か
    Public pb_bClosingForm As Boolean

    '付属テンプレート（拡張子なし）：削除できない
    Public ReadOnly pv_csSystemTemplate() As String = _
        {"A4横段組", "A4縦", "A4縦段組", "B4横", "B4横段組", "B4縦", "B4縦段組", "B5横", "B5縦"}

    'ブックマーク兼見出し：問題・解答の番号順（テストは99問まで）、漢数字の解答、2004年度以降の問題・解答
    Public ReadOnly pv_csBookMarkDocA() As String = Enumerable.Range(1, 99).Select(Function(i) "問題" & StrConv(CStr(i), VbStrConv.Wide)).ToArray()
    Public ReadOnly pv_csBookMarkAnsA() As String = Enumerable.Range(1, 99).Select(Function(i) "解答" & StrConv(CStr(i), VbStrConv.Wide)).ToArray()
    Public ReadOnly pv_csBookMarkAnsJ() As String = _
        {"解答一", "解答二", "解答三", "解答四", "解答五", "解答六", "解答七", "解答八", "解答九", "解答十", "解答十一", "解答十二", "解答十三", "解答十四", "解答十五"}
    Public ReadOnly pv_csBookMark_2004() As String = {"【問題】", "【解答】"}

    ''' <summary>
    ''' Starts Word by COM into oWpApp; False when it cannot be started.
    ''' </summary>
    Public Function CreateObjectWord(ByRef oWpApp As Object) As Boolean
        Try
            oWpApp = CreateObject("Word.Application")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Starts Ichitaro by COM into oWpApp; False when it cannot be started.
    ''' </summary>
    Public Function CreateObjectTaro(ByRef oWpApp As Object) As Boolean
        Try
            oWpApp = CreateObject("JXW.Application")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Puts the administrator shield on a button (BCM_SETSHIELD); the button must be FlatStyle.System.
    ''' </summary>
    Public Sub SetShieldIconButton(ByVal hWnd As IntPtr)
        Dim objWindow As NativeWindow = NativeWindow.FromHandle(hWnd)
        If objWindow IsNot Nothing Then objWindow.DefWndProc(Message.Create(hWnd, &H160C, IntPtr.Zero, New IntPtr(1)))
    End Sub

    ''' <summary>
    ''' Whether the automatic web update is due: iUpdateMode 0 daily, 1 weekly, 2 monthly after
    ''' HKCU WebUpdateTime (written by RecordWebUpdateTime), 3 manual (never). Due when no time
    ''' is recorded.
    ''' </summary>
    Public Function IsWebUpdateExecute(ByVal iUpdateMode As Integer) As Boolean
        Dim sTime As String = "" & Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "WebUpdateTime", "")
        Dim dtLast As Date

        If iUpdateMode < 0 Or 2 < iUpdateMode Then Return False
        If Not Date.TryParse(sTime, dtLast) Then Return True
        Return Choose(iUpdateMode + 1, dtLast.Date.AddDays(1), dtLast.Date.AddDays(7), dtLast.Date.AddMonths(1)) <= Today
    End Function

End Module
