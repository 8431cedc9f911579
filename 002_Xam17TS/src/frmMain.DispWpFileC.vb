' Builds a new word-processor document that gathers the question files for one question number and
' year. It works in either Word or Ichitaro, driven by late-bound COM calls on oApp. The files
' matching the number's six-character prefix are collected with Dir and sorted. For each file, the
' text from a bookmark to the end is copied and pasted onto the end of a blank template. From 2010
' on it also appends the answer file's text, or a "not recorded" notice when that file is missing.
' Each entry ends with a source line, and the finished document is then shown to the user.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.IO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " 単語帳ﾌｧｲﾙ作成 "
    '**********************************************************************
    '*  機能：単語帳ファイルを作成する。
    '*  備考：選択した問題を単語帳に載せる。
    '**********************************************************************
    Private Function DispWpFile_C(ByVal sDaimonNo As String, ByVal iYear As Integer, ByVal sInfo As String, ByVal bExistCheck As Boolean) As Boolean
        ' Late-bound application object (Word or Ichitaro), so every member call below is resolved
        ' at run time under Option Strict Off.
        Dim oApp As Object = Nothing

        Dim i As Integer
        Dim j As Integer
        Dim iStart As Integer
        Dim iEnd As Integer

        ' Stays True unless the template or every question file is missing.
        DispWpFile_C = True

        Dim sAraiDaimonNo As String
        Dim sTemp As String
        Dim sSearch As String

        Dim sExtension As String
        Dim sDir_Temp As String
        Dim sTempFileName As String

        ' Any value other than "word" (any letter case) selects the Ichitaro branch, its folder,
        ' its extension and its template.
        If strctMySubject.sInitWpApp.ToLower = "word" Then
            sDir_Temp = "\Word\"
            sExtension = ".DOC"
            sTempFileName = strctMySubject.sInitTempDir & sDir_Temp & "B5縦-無地.dot"

        Else
            sDir_Temp = "\Ichitaro\"
            sExtension = ".JTD"
            sTempFileName = strctMySubject.sInitTempDir & sDir_Temp & "B5縦-無地.jtt"

        End If

        ' With bExistCheck True a missing template is not an error, because that call only tests
        ' whether the question file exists and never opens the template.
        If System.IO.File.Exists(sTempFileName) = False And bExistCheck = False Then
            MessageBox.Show("指定されたファイルが存在しません。" & vbCrLf & _
                    "File Name :" & sTempFileName, "エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If


        Dim k As Integer
        Dim Temp As String
        ' Existence check uses the whole sDaimonNo, not its six-character prefix; the year picks
        ' the data folder, e.g. 2012 gives sDataDir(12), and the first four characters name the
        ' subfolder.
        If bExistCheck = True Then
            'wordファイルのファイル名
            sSearch = strctMySubject.sDataDir(iYear - 2000) & sDir_Temp & sDaimonNo.Substring(0, 4) & "\" & sDaimonNo & sExtension
            Return File.Exists(sSearch)
        End If
        '解答にの頭文字に"a"もしくは"a"があるファイルはいらない
        sAraiDaimonNo = sDaimonNo.Substring(0, 6)
        'wordファイルのファイル名
        sSearch = strctMySubject.sDataDir(iYear - 2000) & sDir_Temp & sDaimonNo.Substring(0, 4) & "\" & sAraiDaimonNo & "?" & sExtension

        ' The pattern built above is the first four characters as subfolder, then the first six
        ' plus one "?" wildcard; e.g. prefix 123456 gives 1234\123456?.DOC, so one file per
        ' seventh character is expected.
        i = 0
        Dim strFiles() As String
        ReDim strFiles(i)
        ' Dir returns "" when nothing more matches, so the array always ends with one empty slot
        ' and i ends equal to the number of files found.
        strFiles(i) = Dir(sSearch, FileAttribute.Normal)


        Do While strFiles(i) <> ""
            i = i + 1
            ReDim Preserve strFiles(i)
            strFiles(i) = Dir()
        Loop

        'i分ループさせ並び替え
        If i > 0 Then
            ' Bubble sort over indices 0 to i-1 only, leaving the trailing empty slot in place;
            ' CompareMethod.Text makes the order ignore letter case.
            For j = UBound(strFiles) - 1 To LBound(strFiles) Step -1
                For k = LBound(strFiles) + 1 To j
                    If StrComp(strFiles(k - 1), strFiles(k), CompareMethod.Text) > 0 Then
                        Temp = strFiles(k - 1)
                        strFiles(k - 1) = strFiles(k)
                        strFiles(k) = Temp
                    End If
                Next
            Next

            'Wordアプリケーションを開く
            If strctMySubject.sInitWpApp.ToLower = "word" Then

                ' When CreateObjectWord returns False, the next calls still run on whatever oApp
                ' holds.
                If CreateObjectWord(oApp) Then
                    oApp.Visible = False
                End If

                '雛形
                oApp.Documents.Add(sTempFileName)
                ' For Word version 15 and later, reading layout is switched off so the Selection
                ' calls act on the editing view.
                If 15 <= oApp.Version Then oApp.ActiveWindow.View.ReadingLayout = False

                ' The caller's heading text goes first, before any question is appended.
                oApp.Selection.InsertAfter(sInfo)

                For j = 0 To i - 1
                    'wordファイルのファイル名(大門番号 + ".DOC")
                    sTemp = GetDaimonToCommon(strFiles(j).Substring(0, 7))
                    ' Both names are cleared per file so values from the previous file cannot leak
                    ' into this one.
                    sSearch = ""
                    sAraiDaimonNo = ""
                    ' A common-file name from GetDaimonToCommon is preferred, but only if that
                    ' file exists; otherwise the matched file itself is used further down.
                    If sTemp <> "" Then
                        sSearch = strctMySubject.sDataDir(iYear - 2000) & sDir_Temp & sTemp.Substring(0, 4) & "\" & sTemp & sExtension
                        If Dir(sSearch, FileAttribute.Normal) = "" Then
                            sSearch = ""
                        End If
                        sAraiDaimonNo = GetDaimonNo2Source(sTemp)
                    Else
                        sAraiDaimonNo = GetDaimonNo2Source(strFiles(j).Substring(0, 7))
                    End If
                    If sSearch = "" Then
                        sSearch = strctMySubject.sDataDir(iYear - 2000) & sDir_Temp & sDaimonNo.Substring(0, 4) & "\" & strFiles(j)
                    End If

                    oApp.Documents.Open(sSearch)
                    If 15 <= oApp.Version Then oApp.ActiveWindow.View.ReadingLayout = False

                    ' Goto with -1 (wdGoToBookmark) puts the cursor at the first bookmark in
                    ' pv_csBookMark_2004, so text above it is never copied.
                    oApp.Selection.Goto(-1, , , pv_csBookMark_2004(0))

                    iEnd = oApp.Selection.Start

                    oApp.Selection.EndKey(6)

                    iStart = oApp.Selection.Start

                    ' iEnd holds the bookmark position and iStart the story end, so despite their
                    ' names the range runs from the bookmark to the end of the document.
                    oApp.Selection.SetRange(iEnd, iStart)

                    'Windowにコピー
                    oApp.Selection.Copy()
                    ' Closing the source window leaves the template document active, so the paste
                    ' below lands in it.
                    oApp.ActiveWindow.Close()

                    'oAppに貼り付け
                    oApp.Selection.EndKey(6)
                    ' EndKey(6) goes to the end of the story and Collapse(0) (wdCollapseEnd)
                    ' leaves an empty selection there, so Paste appends rather than replaces.
                    oApp.Selection.Collapse(0)

                    oApp.Selection.InsertAfter(vbCrLf)
                    oApp.Selection.Paste()
                    ' Before 2010 an extra line break separates entries; from 2010 the break is
                    ' inserted inside the answer block instead.
                    If iYear < 2010 Then
                        oApp.Selection.InsertAfter(vbCrLf)
                    End If

                    If 2010 <= iYear Then
                        oApp.Selection.InsertAfter(vbCrLf)
                        sSearch = ""
                        '解答ファイル追加
                        If "" <> sTemp Then
                            ' Answer file names are the question name with "a" appended; the
                            ' common file's answer is tried first.
                            sSearch = strctMySubject.sDataDir(iYear - 2000) & sDir_Temp & sTemp.Substring(0, 4) & "\" & sTemp & "a" & sExtension
                            If Dir(sSearch, FileAttribute.Normal) = "" Then
                                sSearch = ""
                            End If
                        End If

                        If "" = sSearch Then
                            ' Left(..., Length - 4) strips the four-character extension (".DOC" or
                            ' ".JTD") before "a" is added.
                            sSearch = strctMySubject.sDataDir(iYear - 2000) & sDir_Temp & sDaimonNo.Substring(0, 4) & "\" & VB.Left(strFiles(j), strFiles(j).Length - 4) & "a" & sExtension
                        End If

                        If Dir(sSearch, FileAttribute.Normal) = "" Then
                            ' Label index is the seventh character of the file name read as a hex
                            ' digit minus one, e.g. "3" gives index 2 and "A" gives 9; the IIf
                            ' condition is the constant False, so pv_csBookMarkAnsA is always the
                            ' one inserted.
                            oApp.Selection.InsertAfter( _
                                IIf(False, pv_csBookMarkAnsJ(Val("&H" & Mid(strFiles(j), 7, 1)) - 1), pv_csBookMarkAnsA(Val("&H" & Mid(strFiles(j), 7, 1)) - 1)) & "　" & vbCrLf)

                            ' InsertAfter extends the Selection over the new text, so these font
                            ' settings apply to the label just inserted.
                            oApp.Selection.Font.Name = "ＭＳ ゴシック"
                            oApp.Selection.Font.Bold = True
                            oApp.Selection.Font.Size = 14
                            oApp.Selection.Collapse(0)
                            oApp.Selection.InsertAfter("　　収録なし" & vbCrLf & vbCrLf)
                            oApp.Selection.Font.Name = "ＭＳ 明朝"
                            oApp.Selection.Font.Bold = False
                            oApp.Selection.Font.Size = 10.5
                            oApp.Selection.Collapse(0)
                            ' Font reset after collapsing keeps the heading formatting from
                            ' carrying into later inserted text.
                            oApp.Selection.Font.Reset()
                        Else
                            oApp.Documents.Open(sSearch)
                            If 15 <= oApp.Version Then oApp.ActiveWindow.View.ReadingLayout = False
                            ' Answer files are cut from the second bookmark name rather than the
                            ' first.
                            oApp.Selection.Goto(-1, , , pv_csBookMark_2004(1))
                            iEnd = oApp.Selection.Start

                            oApp.Selection.EndKey(6)

                            iStart = oApp.Selection.Start

                            oApp.Selection.SetRange(iEnd, iStart)

                            'Windowにコピー
                            oApp.Selection.Copy()
                            oApp.ActiveWindow.Close()

                            'oAppに貼り付け
                            oApp.Selection.EndKey(6)
                            oApp.Selection.Collapse(0)
                            oApp.Selection.InsertAfter(vbCrLf)
                            oApp.Selection.Paste()
                            oApp.Selection.InsertAfter(vbCrLf)
                        End If
                    End If

                    ' Source line is added only when GetDaimonNo2Source returned text, and it is
                    ' formatted as the "箇条" style at 9 points.
                    If "" <> sAraiDaimonNo Then
                        oApp.Selection.InsertAfter("《出典》" & sAraiDaimonNo & vbCrLf & vbCrLf)
                        oApp.Selection.Style = "箇条"
                        oApp.Selection.Font.Name = "ＭＳ 明朝"
                        oApp.Selection.Font.Bold = False
                        oApp.Selection.Font.Size = 9
                        oApp.Selection.Collapse(0)
                        oApp.Selection.Font.Reset()    'フォントをリセット
                    End If

                    ' Cursor is sent back to the start of the document after each entry; the next
                    ' entry still appends, because it moves to the story end before pasting.
                    oApp.Selection.Goto(3)
                    oApp.Selection.HomeKey(6)

                Next
                ' Word is shown only after every file has been appended, and oApp is dropped
                ' afterwards.
                With oApp
                    .Visible = True
                    .Activate()
                End With
                ' ｵﾌﾞｼﾞｪｸﾄの解放
                oApp = Nothing
            Else
                ' CreateObjectTaro's result is not checked here, unlike the Word branch.
                Call CreateObjectTaro(oApp)

                With oApp
                    .Visible = False
                    .Documents.Open(sTempFileName)
                    ' Heading text goes in first, in the same way as in the Word branch.
                    .TaroLibrary.Insert(sInfo, 0)
                    .TaroLibrary.Delete()
                End With

                ' Same file selection as the Word loop: the common file first, then the matched
                ' file.
                For j = 0 To i - 1
                    'wordファイルのファイル名(大門番号 + ".DOC")
                    sTemp = GetDaimonToCommon(strFiles(j).Substring(0, 7))
                    sSearch = ""
                    sAraiDaimonNo = ""
                    If sTemp <> "" Then
                        sSearch = strctMySubject.sDataDir(iYear - 2000) & sDir_Temp & sTemp.Substring(0, 4) & "\" & sTemp & sExtension
                        If Dir(sSearch, FileAttribute.Normal) = "" Then
                            sSearch = ""
                        End If
                        sAraiDaimonNo = GetDaimonNo2Source(sTemp)
                    Else
                        sAraiDaimonNo = GetDaimonNo2Source(strFiles(j).Substring(0, 7))
                    End If
                    If sSearch = "" Then
                        sSearch = strctMySubject.sDataDir(iYear - 2000) & sDir_Temp & sDaimonNo.Substring(0, 4) & "\" & strFiles(j)
                    End If
                    ' The source file is opened, then a range is marked from the first bookmark,
                    ' and the end point is set after moving to the end, up one line and to the
                    ' line start; the range is copied and that document is quit before the paste.
                    oApp.Documents.Open(sSearch, , , , , , , 3)
                    oApp.TaroLibrary.JumpBookmark(pv_csBookMark_2004(0))
                    oApp.TaroLibrary.RangeMode = 2
                    oApp.TaroLibrary.RangeStart()
                    oApp.TaroLibrary.JumpEnd()
                    oApp.TaroLibrary.CursorUp()
                    oApp.TaroLibrary.StartOfLine(1)
                    oApp.TaroLibrary.RangeEnd()
                    oApp.TaroLibrary.Clip()
                    oApp.TaroLibrary.Quit()
                    'Windowにコピー
                    'oAppに貼り付け
                    oApp.TaroLibrary.JumpEnd()
                    oApp.TaroLibrary.Paste()
                    ' Unlike Word, no line break is inserted before the answer block for 2010 and
                    ' later.
                    If iYear < 2010 Then
                        oApp.TaroLibrary.InsertReturn()
                    End If

                    If 2010 <= iYear Then
                        sSearch = ""
                        If "" <> sTemp Then
                            sSearch = strctMySubject.sDataDir(iYear - 2000) & sDir_Temp & sTemp.Substring(0, 4) & "\" & sTemp & "a" & sExtension
                            If Dir(sSearch, FileAttribute.Normal) = "" Then
                                sSearch = ""
                            End If
                        End If

                        If "" = sSearch Then
                            sSearch = strctMySubject.sDataDir(iYear - 2000) & sDir_Temp & sDaimonNo.Substring(0, 4) & "\" & VB.Left(strFiles(j), strFiles(j).Length - 4) & "a" & sExtension
                        End If

                        ' Font, size and bold are set before each Insert here, whereas the Word
                        ' branch formats the text after it has been inserted.
                        If Dir(sSearch, FileAttribute.Normal) = "" Then
                            oApp.TaroLibrary.InputFont("ＭＳ ゴシック")
                            oApp.TaroLibrary.InputSizePoint(14)
                            oApp.TaroLibrary.InputBold()
                            oApp.TaroLibrary.Insert( _
                                    IIf(False, pv_csBookMarkAnsJ(Val("&H" & Mid(strFiles(j), 7, 1)) - 1), pv_csBookMarkAnsA(Val("&H" & Mid(strFiles(j), 7, 1)) - 1)) & "　" & vbCrLf)

                            oApp.TaroLibrary.InputFont("ＭＳ 明朝")
                            oApp.TaroLibrary.InputSizePoint(10.5)
                            oApp.TaroLibrary.InputBold(0)
                            oApp.TaroLibrary.Insert("　　収録なし" & vbCrLf & vbCrLf)

                        Else
                            ' The answer file is cut from the second bookmark, with the same range
                            ' steps as the question file.
                            oApp.Documents.Open(sSearch, , , , , , , 3)
                            oApp.TaroLibrary.JumpBookmark(pv_csBookMark_2004(1))
                            oApp.TaroLibrary.RangeMode = 2
                            oApp.TaroLibrary.RangeStart()
                            oApp.TaroLibrary.JumpEnd()
                            oApp.TaroLibrary.CursorUp()
                            oApp.TaroLibrary.StartOfLine(1)
                            oApp.TaroLibrary.RangeEnd()
                            oApp.TaroLibrary.Clip()
                            oApp.TaroLibrary.Quit()
                            oApp.TaroLibrary.JumpEnd()
                            oApp.TaroLibrary.Paste()
                        End If
                    End If

                    ' The paragraph style "箇条" is switched on before the source line and off after
                    ' it, so later paragraphs do not inherit it.
                    If "" <> sAraiDaimonNo Then
                        oApp.TaroLibrary.SetParagraphStyle(1, "箇条")
                        oApp.TaroLibrary.InputFont("ＭＳ 明朝")
                        oApp.TaroLibrary.InputSizePoint(9)
                        oApp.TaroLibrary.InputBold(0)
                        oApp.TaroLibrary.Insert("《出典》" & sAraiDaimonNo & vbCrLf & vbCrLf)
                        oApp.TaroLibrary.SetParagraphStyle(0, "箇条")
                    End If
                Next
                ' Moves to the document start before Ichitaro is made visible.
                oApp.TaroLibrary.JumpStart()
                'oAppを表示
                oApp.Visible = True
            End If
        Else
            ' Reached when the wildcard search found no question files at all.
            Call MessageBox.Show("指定されたファイルが存在しません。", "エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DispWpFile_C = False
        End If
        ' Clears what the copies left on the clipboard; runs on every path except the
        ' existence-check return and the early return when the template is missing.
        System.Windows.Forms.Clipboard.Clear()
    End Function
#End Region
End Class
