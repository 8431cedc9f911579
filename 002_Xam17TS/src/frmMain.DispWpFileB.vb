' Builds one display document in Word or Ichitaro for a single large question (大問) and shows it.
' It opens a blank B5 template, types the header/footer text sInfo into it, then opens the stored
' document file twice. The first pass copies the question span and the second copies the answer
' span, each taken between consecutive bookmarks and pasted at the end of the template document.
' mdlCommon.GetFileNo supplies the file number, and the full path is built from the year-indexed
' data directory. With bExistCheck set, only file existence is checked and nothing is opened; the
' clipboard is shared across both passes and cleared at the end.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports System.IO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '=========================================================
    '　機能：　文書管理ファイルの表示
    '　引数：　ARG1-   sDaimonNo : ファイル№
    '　　　　　ARG2-   iYear     : 年度
    '         ARG3-   iDaimonID : 大問ID
    '             4-  sInfo     : ヘッダー／フッター
    'bExistCheck-False:通常処理 ,True:ファイルの存在チェックのみ
    ' bJumpAns   -True: 解答へJump
    '　戻り値：　　- True : 表示成功
    '　　　　　　　　- False: 表示失敗
    '　備考：
    '=========================================================
    Private Function DispWpFile_B( _
        ByVal sDaimonNo As String, _
        ByVal iYear As Integer, _
        ByVal iDaimonID As Integer, _
        ByVal sInfo As String, _
        ByVal bExistCheck As Boolean, _
        ByVal bJumpAns As Boolean _
        ) As Boolean

        ' sFilePath first receives the file number from GetFileNo and is later overwritten with
        ' the full document path.
        Dim sFilePath As String
        Dim message As String
        Dim WPApp As Object
        ' pos and len are character offsets in the source document, the start and the end of the
        ' span to copy; len is an end position, not a length.
        Dim pos As Integer
        Dim len As Integer

        Dim sAppName As String
        Dim sExt As String          '文書ファイルの拡張子

        Dim sTempFile As String     'ログ用テンプレートのフルパス

        sFilePath = ""
        WPApp = Nothing
        ' Defaults to failure, so every early Exit Function, including those in the inner Catch
        ' blocks, returns False.
        DispWpFile_B = False

        Try
            ' sFilePath is empty before this call and is used as the file number afterwards, so
            ' the call supplies it; a non-empty returned message means the lookup failed.
            message = mdlCommon.GetFileNo(sDaimonNo, _
                                          sFilePath, _
                                          iDaimonID)


            '正常にファイル情報が取得できているか(エラーチェック)
            If message <> "" Then            '文書管理ファイル編集
                MessageBox.Show(message, _
                        "エラー", _
                         MessageBoxButtons.OK, _
                         MessageBoxIcon.Exclamation)
                Exit Function
            End If

            'ログ用テンプレートの決定
            If strctMySubject.sInitWpApp.ToLower = "word" Then
                ' The same subdirectory name is reused below to locate the data file, so the
                ' template folder and the data folder always match the selected application.
                sAppName = "\Word\"                         'アプリケーションサブディレクトリ
                sExt = ".DOC"                               '文書ファイルの拡張子決定
                sTempFile = strctMySubject.sInitTempDir _
                    & sAppName & "B5縦-無地.dot"    '顔テーテンプレート
            Else
                sAppName = "\Ichitaro\"                     'アプリケーションサブディレクトリ
                sExt = ".JTD"                               '文書ファイルの拡張子決定
                sTempFile = strctMySubject.sInitTempDir _
                    & sAppName & "B5縦-無地.jtt"    '顔テーテンプレート
            End If

            '問題用テンプレートが存在するかチェック
            If Dir(sTempFile) = "" Then
                '存在チェックモードの時は、画面メッセージを出さない
                If bExistCheck = False Then
                    ' In existence-check mode a missing template neither shows a message nor ends
                    ' the function; only the data file check below decides the result.
                    MessageBox.Show( _
                                "指定されたファイルが存在しません。" & vbCrLf & _
                                "ファイル名：" & sTempFile, _
                                "エラー", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                    Exit Function
                End If
            End If

            'ログファイルの決定
            '問題
            sFilePath = strctMySubject.sDataDir(iYear - 2000) & sAppName _
                        & sFilePath.Substring(0, 4) & "\" & sFilePath & sExt

            '文書管理ファイルが存在するかチェック
            If Not File.Exists(sFilePath) Then
                '存在チェックモードの時は、画面メッセージを出さない
                If bExistCheck = False Then
                    ' Example: iYear 2015 and file number ABCD0123 under Word give sDataDir(15) &
                    ' "\Word\ABCD\ABCD0123.DOC"; a file number shorter than four characters makes
                    ' Substring throw, which the outer Catch reports.
                    MessageBox.Show( _
                                "指定されたファイルが存在しません。" & vbCrLf & _
                                "ファイル名：" & sFilePath, _
                                "エラー", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                End If
                ' Reached in both modes, so existence-check mode returns False when the data file
                ' is missing.
                Exit Function
            End If
            '文書ファイルの編集
            If bExistCheck = False Then

                ' The Word branch works entirely through late-bound Selection calls; -1 passed to
                ' GoTo is Word's bookmark target, and EndKey/HomeKey with 6 move to the end or
                ' start of the whole story.
                If strctMySubject.sInitWpApp.ToLower = "word" Then
                    'Wordの起動
                    If CreateObjectWord(WPApp) = True Then
                        'Word起動成功の場合、表示しない
                        WPApp.Visible = False
                    End If
                    'テンプレートファイルの起動
                    WPApp.Documents.Add(sTempFile)


                    'Ver4以降、改訂履歴の表示が入っているとファイルチェンジ
                    '訊く警告が出るのでOFFにする
                    If 15 <= WPApp.Version Then
                        WPApp.ActiveWindow.View.ReadingLayout = False
                    End If
                    'ヘッダー・フッターの挿入
                    WPApp.Selection.InsertAfter(sInfo)

                    '問題ドキュメントの起動
                    WPApp.Documents.Open(sFilePath)

                    'Ver4以降、改訂履歴の表示が入っているとファイルチェンジ
                    '訊く警告が出るのでOFFにする
                    If 15 <= WPApp.Version Then
                        ' Repeated after each Open because ActiveWindow now refers to the newly
                        ' opened document rather than the template.
                        WPApp.ActiveWindow.View.ReadingLayout = False
                    End If
                    '問題のコピー
                    '問題の先頭～データの挿入箇所の始まり
                    'データの終わりの特定
                    Try
                        'データの挿入開始位置を決定
                        WPApp.Selection.Goto _
                            (-1, , , pv_csBookMarkDocA(iDaimonID - 1))
                    Catch ex As Exception
                        'シートをクローズ
                        WPApp.ActiveWindow.Close()
                        '例外が発生した場合、呼び元に制御を移す
                        '保存は行わず、失敗としてメッセージを表示して、終了
                        WPApp = Nothing
                        ' Without the start bookmark nothing can be copied, so the source window
                        ' is closed and the function ends with False, leaving the template
                        ' document open in hidden Word.
                        MessageBox.Show( _
                                    "ブックマークが見つかりません。", _
                                    "エラー", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                        ''例外処理を抜ける
                        Exit Function
                    End Try
                    '先頭文字位置
                    pos = WPApp.Selection.Start
                    ' Bookmark arrays are indexed so that index iDaimonID - 1 starts this question
                    ' and index iDaimonID starts the next one; e.g. iDaimonID 2 copies from
                    ' bookmark 1 up to bookmark 2.
                    Try
                        'データの挿入開始位置を決定
                        WPApp.Selection.Goto _
                            (-1, , , pv_csBookMarkDocA(iDaimonID))
                    Catch ex As Exception
                        'データの最終行末尾へ移動
                        WPApp.Selection.Goto(-1, , , pv_csBookMarkAnsA(0))
                        ' For the last question there is no next question bookmark, so the span
                        ' ends one line above the first answer bookmark.
                        WPApp.Selection.Goto(3, 3, 1)
                    End Try

                    '末尾文字位置
                    len = WPApp.Selection.Start

                    '問題の取込
                    WPApp.Selection.SetRange(pos, len)
                    '選択範囲のコピー
                    WPApp.Selection.Copy()
                    'ウィンドウのクローズ
                    WPApp.ActiveWindow.Close()

                    '文書プロパティの挿入
                    '問題の先頭に移動
                    'データの最終行末尾へ移動
                    WPApp.Selection.EndKey(6)
                    '選択範囲のfoldを外す
                    WPApp.Selection.Collapse(0)
                    '改行コードの挿入
                    'これを入れることで、次のPASTEの挿入時に段落が退避されていたのが正しく処理される
                    WPApp.Selection.InsertAfter(vbCrLf)

                    '文書プロパティのペースト
                    WPApp.Selection.Paste()

                    '解答ドキュメントの起動
                    WPApp.Selection.Goto(3)

                    ' The same file is opened again for the answer part, because the first copy
                    ' was closed after its question span was taken.
                    WPApp.Documents.Open(sFilePath)

                    'Ver4以降、改訂履歴の表示が入っているとファイルチェンジ
                    '訊く警告が出るのでOFFにする
                    If 15 <= WPApp.Version Then
                        WPApp.ActiveWindow.View.ReadingLayout = False
                    End If

                    'データの挿入開始位置を決定
                    WPApp.Selection.Goto _
                        (-1, , , pv_csBookMarkAnsA(iDaimonID - 1))
                    '先頭文字位置
                    pos = WPApp.Selection.Start
                    ' The answer span ends at the next question's answer bookmark; if that is
                    ' absent, it ends at a bookmark named 【解答】, and otherwise at the end of the
                    ' document.
                    Try
                        'データの挿入開始位置を決定
                        WPApp.Selection.Goto _
                            (-1, , , pv_csBookMarkAnsA(iDaimonID))
                    Catch ex As Exception
                        Try
                            'データの挿入開始位置を決定
                            WPApp.Selection.Goto _
                                (-1, , , "【解答】")
                        Catch ex2 As Exception
                            'データの最終行末尾へ移動
                            WPApp.Selection.EndKey(6)
                        End Try
                    End Try

                    '末尾文字位置
                    len = WPApp.Selection.Start

                    '問題の取込
                    WPApp.Selection.SetRange(pos, len)
                    '選択範囲のコピー
                    WPApp.Selection.Copy()
                    'ウィンドウのクローズ
                    WPApp.ActiveWindow.Close()

                    '文書プロパティの挿入
                    '問題の先頭に移動
                    'データの最終行末尾へ移動
                    WPApp.Selection.EndKey(6)
                    '選択範囲のfoldを外す
                    WPApp.Selection.Collapse(0)
                    '改行コードの挿入
                    'これを入れることで、次のPASTEの挿入時に段落が退避されていたのが正しく処理される
                    WPApp.Selection.InsertAfter(vbCrLf)

                    '文書プロパティのペースト
                    WPApp.Selection.Paste()

                    ' Word is shown only after both spans are pasted, so the user never sees the
                    ' intermediate windows.
                    WPApp.Visible = True


                    '解答自動ジャンプ指定があれば実行
                    If bJumpAns = True Then
                        Dim sAnsBm As String    '解答BM用
                        sAnsBm = ""
                        Try
                            'ブックマークの所まで上にスクロール
                            sAnsBm = pv_csBookMarkAnsA(CInt(Microsoft.VisualBasic.Strings.Right(sDaimonNo, 1) - 1))
                            WPApp.Selection.GoTo(-1, , , sAnsBm)
                            '行頭へ
                            WPApp.Selection.HomeKey()
                        Catch ex As Exception

                            '行頭へ
                            WPApp.Selection.HomeKey(6)
                        End Try
                    Else
                        '行頭へ
                        WPApp.Selection.HomeKey(6)
                    End If
                    '文書プロパティ挿入の後、アクティブにしたい
                    WPApp.Activate()
                    ' Only this reference is released; the visible Word instance and its document
                    ' stay open for the user.
                    WPApp = Nothing

                Else    'Wordは選択されていない場合Ichitaro

                    ' The Ichitaro branch follows the same two-pass order through the TaroLibrary
                    ' object, but selection is built with RangeStart/RangeEnd instead of character
                    ' offsets.
                    CreateObjectTaro(WPApp)
                    WPApp.Visible = False
                    WPApp.Documents.Open(sTempFile)


                    '文書プロパティの挿入
                    'データの挿入開始位置の探索
                    WPApp.TaroLibrary.Insert(sInfo, 0)

                    'テンプレートは閉じる
                    WPApp.TaroLibrary.Delete()

                    '問題ドキュメントの起動
                    WPApp.Documents.Open(sFilePath, , , , , , , 3)

                    Try
                        'データの挿入開始位置を決定
                        WPApp.TaroLibrary.JumpBookmark _
                            (pv_csBookMarkDocA(iDaimonID - 1))
                    Catch ex As Exception
                        ' On a missing start bookmark the source is quit before the message, and
                        ' the function returns False.
                        WPApp.TaroLibrary.Quit()
                        '例外が発生した場合、呼び元に制御を移す
                        '保存は行わず、失敗としてメッセージを表示して、終了
                        MessageBox.Show( _
                                    "ブックマークが見つかりません。", _
                                    "エラー", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                        ''例外処理を抜ける
                        Exit Function
                    End Try
                    'データ先頭
                    WPApp.TaroLibrary.RangeMode = 2
                    '選択モードにする
                    WPApp.TaroLibrary.RangeStart()
                    Try
                        'データの挿入開始位置を決定
                        WPApp.TaroLibrary.JumpBookmark _
                            (pv_csBookMarkDocA(iDaimonID))
                    Catch ex As Exception
                        ' With no next question bookmark, the end falls back to the first answer
                        ' bookmark, as in the Word branch.
                        WPApp.TaroLibrary.JumpBookmark _
                            (pv_csBookMarkAnsA(0))
                    End Try


                    ' Moving up one line and to its start ends the selection before the bookmark's
                    ' line, so that line is excluded from the clip.
                    WPApp.TaroLibrary.CursorUp()
                    WPApp.TaroLibrary.StartOfLine(1)
                    WPApp.TaroLibrary.RangeEnd()
                    'クリップボードに切り取り
                    WPApp.TaroLibrary.Clip()
                    WPApp.TaroLibrary.Quit()

                    '文書プロパティの挿入
                    'データの挿入開始位置の探索
                    WPApp.TaroLibrary.JumpEnd()


                    ' The question span is pasted directly at the end of the remaining document.
                    WPApp.TaroLibrary.Paste()


                    '解答ドキュメントの起動
                    WPApp.Documents.Open(sFilePath, , , , , , , 3)
                    'データの挿入開始位置を決定
                    WPApp.TaroLibrary.JumpBookmark _
                        (pv_csBookMarkAnsA(iDaimonID - 1))
                    'データ先頭
                    WPApp.TaroLibrary.RangeMode = 2
                    '選択モードにする
                    WPApp.TaroLibrary.RangeStart()
                    Try
                        'データの挿入開始位置を決定
                        WPApp.TaroLibrary.JumpBookmark _
                            (pv_csBookMarkAnsA(iDaimonID))
                    Catch ex As Exception
                        Try
                            'データの挿入開始位置を決定
                            WPApp.TaroLibrary.JumpBookmark _
                                ("【解答】")
                        Catch ex2 As Exception
                            WPApp.TaroLibrary.JumpEnd()
                        End Try
                    End Try
                    ' Same end-of-span adjustment as the question pass: the selection stops at the
                    ' start of the line above the found position.
                    WPApp.TaroLibrary.CursorUp()
                    WPApp.TaroLibrary.StartOfLine(1)
                    WPApp.TaroLibrary.RangeEnd()
                    'クリップボードに切り取り
                    WPApp.TaroLibrary.Clip()
                    WPApp.TaroLibrary.Quit()

                    '文書プロパティの挿入
                    'データの挿入開始位置の探索
                    WPApp.TaroLibrary.JumpEnd()
                    ' Unlike the question paste, the answer span goes onto the next line after the
                    ' end, with any remaining selection cleared first so the paste does not
                    ' replace text.
                    WPApp.TaroLibrary.NextLine()
                    WPApp.TaroLibrary.CancelAllRange()


                    WPApp.TaroLibrary.Paste()

                    '解答自動ジャンプ指定があれば実行
                    If bJumpAns = True Then
                        Dim sAnsBm As String    '解答BM用
                        sAnsBm = ""
                        Try
                            'ブックマークの所まで上にスクロール
                            sAnsBm = pv_csBookMarkAnsA(CInt(Microsoft.VisualBasic.Strings.Right(sDaimonNo, 1) - 1))
                            ' Here the bookmark name is passed to a text search instead of a
                            ' bookmark jump; any exception returns the cursor to the document
                            ' start.
                            WPApp.TaroLibrary.ErrorBreakMode(, , 0)
                            WPApp.TaroLibrary.JumpSearchString _
                                (sAnsBm, 3, 0)

                        Catch ex As Exception

                            '行頭へ
                            WPApp.TaroLibrary.JumpStart()
                        End Try
                    Else
                        'データ先頭まで戻す。
                        WPApp.TaroLibrary.JumpStart()
                    End If

                    ' Ichitaro is shown only after both pastes and the cursor positioning.
                    WPApp.Visible = True
                End If
            End If
            'クリップボードの解放
            Clipboard.Clear()
            ' Reached only after every step succeeds, or in existence-check mode once the data
            ' file exists.
            DispWpFile_B = True
        Catch ex As Exception
            ' Err.Number and Err.Description are filled from the caught exception, so the message
            ' reports the failing late-bound call.
            MessageBox.Show("(DispWpFile_B)エラー番号：" & Err.Number & ControlChars.NewLine & Err.Description, "エラー")
            '文書を解放
            If strctMySubject.sInitWpApp.ToLower = "word" Then
                ' Only the Word reference is cleared here; the Ichitaro reference is left as it
                ' was.
                WPApp = Nothing
            End If
        End Try
    End Function
End Class
