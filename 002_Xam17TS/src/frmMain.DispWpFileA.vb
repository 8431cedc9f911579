' Opens a question's document in Word or Ichitaro, depending on the subject's setting, driving the
' application through late-bound COM. GetFileNo first turns a question number into a file name,
' and the file path is then built under that year's data directory. DispWpFile_A works either as a
' silent existence check (bExistCheck True, which starts no application) or as the opener.
' DispWpFile_A2004 uses that check to prefer the file for a shared number and falls back to the
' question's own file. For an answer jump, years from 2010 open a separate file with an "a"
' suffix, while earlier years jump to a bookmark inside the same document.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " ﾌｫｰﾑｲﾍﾞﾝﾄ "

#Region " Word ﾌｧｲﾙを開く "
    ''' -------------------------------------------------------------------------------
    ''' <summary>
    '''     Word ﾌｧｲﾙを開く </summary>
    ''' <param name="sDaimonNo">
    '''     問題番号</param>
    ''' <param name="iYear">
    '''     年度</param>
    ''' <param name="bExistCheck">
    '''     ﾌｧｲﾙの存在ﾁｪｯｸのみを行う場合、True をセットする</param>
    ''' <param name="bJumpAns">
    '''     解答部分へジャンプする場合、True をセットする</param>
    ''' -------------------------------------------------------------------------------
    Private Function DispWpFile_A(ByVal sDaimonNo As String, _
                                  ByVal iYear As Integer, _
                                  ByVal bExistCheck As Boolean, _
                                  ByVal bJumpAns As Boolean) As Boolean
        Dim sMsg As String
        Dim sFileNm As String = ""
        Dim iFileBmk As Integer
        Dim oWpApp As Object
        Dim sSubDir As String
        Dim ex As Exception
        Dim sFileExt As String

        oWpApp = Nothing
        DispWpFile_A = False

        ' GetFileNo returns an empty string on success and fills sFileNm and iFileBmk; any other
        ' text is an error message, which is shown to the user. iFileBmk is not read afterwards.
        sMsg = GetFileNo(sDaimonNo, sFileNm, iFileBmk)

        If sMsg <> "" Then
            MessageBox.Show(sMsg, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Function
        End If

        '-- WORD、一太郎の拡張子決定
        If (mdlCommon.strctMySubject.sInitWpApp.ToLower = "word") Then
            sSubDir = "\Word" & "\"
            sFileExt = ".DOC"
        Else
            sSubDir = "\Ichitaro" & "\"
            sFileExt = ".JTD"
        End If

        ' sDataDir is indexed by the year minus 2000, so 2012 uses element 12. For example, file
        ' name "ABCD01" with year 2012 and bJumpAns True gives sDataDir(12)\Word\ABCD\ABCD01a.DOC.
        ' Substring(0, 4) requires a file name of at least four characters.
        sFileNm = mdlCommon.strctMySubject.sDataDir(iYear - 2000) & sSubDir & _
                                sFileNm.Substring(0, 4) & "\" & _
                                sFileNm & IIf((2010 <= iYear) And bJumpAns, "a", "") & sFileExt
        ' When only checking, a missing file returns False without any message.
        If Not System.IO.File.Exists(sFileNm) Then
            If Not bExistCheck Then
                MessageBox.Show("指定されたファイルが存在しません。" + ControlChars.NewLine + _
                                "ファイル名：" & sFileNm, "エラー", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Exit Function
        End If

        If Not bExistCheck Then
            Dim sMark As String

            If (mdlCommon.strctMySubject.sInitWpApp.ToLower = "word") Then
                ' The window is hidden only when CreateObjectWord succeeds, so opening and jumping
                ' happen out of sight.
                If mdlCommon.CreateObjectWord(oWpApp) Then
                    oWpApp.Visible = False
                End If

                ' The third argument of Word's Documents.Open is ReadOnly, so the question
                ' document cannot be saved over.
                oWpApp.Documents.Open(sFileNm, , True)
                ' From Word version 15, reading layout is switched off so the document opens in
                ' the normal view.
                If 15 <= oWpApp.Version Then
                    oWpApp.ActiveWindow.View.ReadingLayout = False
                End If

                If bJumpAns AndAlso (2010 > iYear) Then
                    If 2004 <= iYear Then

                        ' -1 is Word's wdGoToBookmark, so questions from 2004 to 2009 jump to the
                        ' "【解答】" bookmark.
                        oWpApp.Selection.GoTo(-1, , , "【解答】")

                    Else
                        '' sDaimonNoの末尾は１、２・・・     pv_csBookMarkAnsA()は０、１・・・まで。

                        sMark = ""

                        ' The final digit of the question number, minus one, indexes the bookmark
                        ' table; for example, a number ending in "3" uses entry 2. Any failure is
                        ' ignored, leaving the cursor at the top of the document.
                        Try
                            sMark = mdlCommon.pv_csBookMarkAnsA(CDbl(Strings.Right(sDaimonNo, 1)) - 1)
                            oWpApp.Selection.GoTo(-1, , , sMark)

                        Catch ex
                        End Try

                    End If
                End If

                '-- 一太郎、word表示
                oWpApp.Visible = True
                oWpApp.Activate()

                ' Only this reference is released; Word stays open and visible for the user.
                oWpApp = Nothing
            Else
                '-- 一太郎の場合
                Dim sMark2 As String

                CreateObjectTaro(oWpApp)

                oWpApp.Documents.Open(sFileNm, , , , , , , 3)

                If bJumpAns AndAlso (2010 > iYear) Then
                    If 2004 <= iYear Then

                        oWpApp.TaroLibrary.JumpBookmark("【解答】")

                    Else
                        '' sDaimonNoの末尾は１、２・・・     pv_csBookMarkAnsA()は０、１・・・まで。

                        sMark2 = ""

                        Try
                            sMark2 = mdlCommon.pv_csBookMarkAnsA(CDbl(Strings.Right(sDaimonNo, 1)) - 1)
                            oWpApp.TaroLibrary.JumpBookmark(sMark2)
                        Catch ex
                        End Try

                    End If
                End If
                ' Ichitaro is shown only after the bookmark jump has been made.
                oWpApp.Visible = True
                oWpApp.Activate()
            End If

        End If
        ' True means the file exists (check mode) or was opened.
        DispWpFile_A = True
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    '''     Word ﾌｧｲﾙを開く（2004年度以降の小問）：共有番号の問題ﾌｧｲﾙがあればそれを、
    '''     なければ問題番号のﾌｧｲﾙを開く </summary>
    ''' <param name="sCommonNo">
    '''     共有番号</param>
    ''' -------------------------------------------------------------------------------
    Private Function DispWpFile_A2004(ByVal sDaimonNo As String, _
                                      ByVal iYear As Integer, _
                                      ByVal bJumpAns As Boolean, _
                                      ByVal sCommonNo As String) As Boolean
        Dim sFileNo As String = ""
        Dim iDaimonID As Integer

        ' The shared number is used only if it resolves through GetFileNo and its file passes the
        ' silent check. Its year is taken from its file name, not from iYear.
        If sCommonNo <> "" AndAlso GetFileNo(sCommonNo, sFileNo, iDaimonID) = "" AndAlso _
            DispWpFile_A(sCommonNo, GetYearByFileName(sFileNo), True, bJumpAns) Then
            Return DispWpFile_A(sCommonNo, GetYearByFileName(sFileNo), False, bJumpAns)
        End If
        ' Otherwise the question's own file is opened, and a message is shown if it is missing.
        Return DispWpFile_A(sDaimonNo, iYear, False, bJumpAns)
    End Function
#End Region
#End Region

End Class
