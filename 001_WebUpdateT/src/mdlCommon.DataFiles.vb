Imports System.IO


Partial Module mdlCommon

    'エラーメッセージタイトル

    ''' <summary>
    ''' 対象年度・科目のデータが存在するか調べる
    ''' </summary>
    ''' <param name="lYear">対象年度</param>
    ''' <param name="sDir">対象フォルダ（末尾に\あるいは/が付いていること）</param>
    ''' <returns>存在する True:存在する False:存在しない</returns>
    ''' <remarks></remarks>
    Public Function IsExistDataDir(ByRef lYear As Long, ByRef sDir As String) As Boolean

        ' Stays False for any year outside 2000–2017 and for an empty sDir.
        Dim bRtn As Boolean = False

        ' Each count is 1 when its folder has no match or could not be read, and 1 plus the match
        ' count otherwise, so only a value above 1 means a hit.
        Dim lCntTXT As Integer  'TXT以下のサブフォルダ数
        Dim lCntPDF As Integer  'PDF以下のサブフォルダ数
        Dim lCntICHITARO As Integer 'ICHITARO以下のサブフォルダ数
        Dim lCntWORD As Integer     'WORD以下のサブフォルダ数
        Dim lCntVOICE As Integer    'Voice以下のサブフォルダ数

        Dim sTmpDir As String       '作業用フォルダ文字列
        Dim sTmpName As String      'フォルダ名

        Dim sDirTXT() As String
        Dim sDirPDF() As String
        Dim sDirWORD() As String
        Dim sDirICHITARO() As String
        Dim sDirVoice() As String

        '対象年度から作業用フォルダ形式を作成する
        Select Case lYear

            ' The year letter starts a subfolder pattern; for 2009 the pattern is K???, matched
            ' against the subfolders of each format folder.
            Case Is = 2017
                sTmpName = "T???"
            Case Is = 2016
                sTmpName = "S???"
            Case Is = 2015
                sTmpName = "R???"
            Case Is = 2014
                sTmpName = "Q???"
            Case Is = 2013
                sTmpName = "P???"
            Case Is = 2012
                sTmpName = "N???"
            Case Is = 2011
                sTmpName = "M???"
            Case Is = 2010
                sTmpName = "L???"
            Case Is = 2009
                sTmpName = "K???"
            Case Is = 2008
                sTmpName = "J???"
            Case Is = 2007
                sTmpName = "H???"
            Case Is = 2006
                sTmpName = "G???"
            Case Is = 2005
                sTmpName = "F???"
            Case Is = 2004
                sTmpName = "E???"
            Case Is = 2003
                sTmpName = "D???"
            Case Is = 2002
                sTmpName = "C???"
            Case Is = 2001
                sTmpName = "B???"
            Case Is = 2000
                sTmpName = "A???"

            Case Else
                ' Years without a letter return False before any disk access.
                Return bRtn

        End Select

        If sDir <> "" Then

            ' The root is joined with whatever IsAppendSeparator returns for sDir, and each format
            ' folder name is appended to that.
            sTmpDir = sDir & IsAppendSeparator(sDir)

            'TXT
            Try

                ' A missing or unreadable folder throws here; the catch below treats that the same
                ' as an empty result.
                sDirTXT = IO.Directory.GetDirectories(sTmpDir & "TXT", sTmpName)
                lCntTXT = sDirTXT.Length + 1

            Catch ex As Exception
                ' ReDim (0) yields a one-element array, so the count becomes 1, the same value a
                ' successful search with zero matches gives.
                ReDim sDirTXT(0)
                lCntTXT = sDirTXT.Length

            End Try

            'PDF
            Try

                sDirPDF = IO.Directory.GetDirectories(sTmpDir & "PDF", sTmpName)
                lCntPDF = sDirPDF.Length + 1

            Catch ex As Exception
                ReDim sDirPDF(0)
                lCntPDF = sDirPDF.Length

            End Try

            'WORD
            Try

                sDirWORD = IO.Directory.GetDirectories(sTmpDir & "WORD", sTmpName)
                lCntWORD = sDirWORD.Length + 1

            Catch ex As Exception
                ReDim sDirWORD(0)
                lCntWORD = sDirWORD.Length

            End Try

            'ICHITARO
            Try

                sDirICHITARO = IO.Directory.GetDirectories(sTmpDir & "ICHITARO", sTmpName)
                lCntICHITARO = sDirICHITARO.Length + 1

            Catch ex As Exception
                ReDim sDirICHITARO(0)
                lCntICHITARO = sDirICHITARO.Length

            End Try

            'voice
            Try

                ' The voice folder is checked only in this function, not in IsExistDataFile.
                sDirVoice = IO.Directory.GetDirectories(sTmpDir & "voice", sTmpName)
                lCntVOICE = sDirVoice.Length + 1

            Catch ex As Exception
                ReDim sDirVoice(0)
                lCntVOICE = sDirVoice.Length

            End Try

            '各フォルダに１つでもフォルダが存在する場合はTrue
            If 1 < lCntTXT Or 1 < lCntPDF Or _
                1 < lCntWORD Or 1 < lCntICHITARO Or _
                1 < lCntVOICE Then

                ' One matching subfolder in any single format folder is enough; for example, TXT
                ' with two matches gives 3 and returns True even if every other count is 1.
                bRtn = True
            End If

            ' Only the counts are used past this point, so the arrays are released.
            Erase sDirTXT
            Erase sDirPDF
            Erase sDirWORD
            Erase sDirICHITARO
            Erase sDirVoice

        End If

        Return bRtn

    End Function

    ''' <summary>
    ''' 対象年度のID000ディレクトリにファイルが存在するかどうか調べる
    ''' </summary>
    ''' <param name="lYear">対象年度</param>
    ''' <param name="sDir">対象フォルダ（末尾に\あるいは/が付いていること）</param>
    ''' <returns>存在する True:存在する False:存在しない</returns>
    ''' <remarks></remarks>
    Public Function IsExistDataFile(ByRef lYear As Long, ByRef sDir As String) As Boolean

        ' Follows the same counting rules as IsExistDataDir, but looks for files inside the single
        ' year folder ending in 000, and does not check the voice folder.
        Dim bRtn As Boolean = False

        Dim lCntTXT As Integer
        Dim lCntPDF As Integer
        Dim lCntICHITARO As Integer 'ICHITARO以下のファイル数
        Dim lCntWORD As Integer     'WORD以下のファイル数

        Dim sTmpDir As String   'テンポラリフォルダ名格納変数
        Dim sTmpName As String  'テンポラリフォルダ文字列

        Dim sFileTXT() As String
        Dim sFilePDF() As String
        Dim sFileWORD() As String
        Dim sFileICHITARO() As String

        Select Case lYear

            ' For 2009 the folder searched is K000 under each format folder, for example TXT\K000.
            Case Is = 2017
                sTmpName = "T000"
            Case Is = 2016
                sTmpName = "S000"
            Case Is = 2015
                sTmpName = "R000"
            Case Is = 2014
                sTmpName = "Q000"
            Case Is = 2013
                sTmpName = "P000"
            Case Is = 2012
                sTmpName = "N000"
            Case Is = 2011
                sTmpName = "M000"
            Case Is = 2010
                sTmpName = "L000"
            Case Is = 2009
                sTmpName = "K000"
            Case Is = 2008
                sTmpName = "J000"
            Case Is = 2007
                sTmpName = "H000"
            Case Is = 2006
                sTmpName = "G000"
            Case Is = 2005
                sTmpName = "F000"
            Case Is = 2004
                sTmpName = "E000"
            Case Is = 2003
                sTmpName = "D000"
            Case Is = 2002
                sTmpName = "C000"
            Case Is = 2001
                sTmpName = "B000"
            Case Is = 2000
                sTmpName = "A000"

            Case Else

                Return bRtn

        End Select

        ' An empty root returns False without touching the disk.
        If sDir = "" Then
            Return bRtn
        Else

            sTmpDir = sDir & IsAppendSeparator(sDir)

            Try
                ' A literal backslash separates the format folder from the year folder. The
                ' pattern ????T* is applied with the .txt extension here, and with .pdf, .doc and
                ' .jtd below.
                sFileTXT = IO.Directory.GetFiles(sTmpDir & "TXT\" & sTmpName, "????T*.txt")
                lCntTXT = sFileTXT.Length + 1
            Catch ex As Exception
                ' A failed lookup counts as 1, the same as finding no files.
                ReDim sFileTXT(0)
                lCntTXT = sFileTXT.Length
            End Try

            Try

                sFilePDF = IO.Directory.GetFiles(sTmpDir & "PDF\" & sTmpName, "????T*.pdf")
                lCntPDF = sFilePDF.Length + 1

            Catch ex As Exception
                ReDim sFilePDF(0)
                lCntPDF = sFilePDF.Length

            End Try

            'WORD
            Try

                sFileWORD = IO.Directory.GetFiles(sTmpDir & "WORD\" & sTmpName, "????T*.doc")
                lCntWORD = sFileWORD.Length + 1

            Catch ex As Exception
                ReDim sFileWORD(0)
                lCntWORD = sFileWORD.Length

            End Try

            'ICHITARO
            Try

                sFileICHITARO = IO.Directory.GetFiles(sTmpDir & "ICHITARO\" & sTmpName, "????T*.jtd")
                lCntICHITARO = sFileICHITARO.Length + 1

            Catch ex As Exception
                ReDim sFileICHITARO(0)
                lCntICHITARO = sFileICHITARO.Length

            End Try

            ' True when at least one format folder holds a matching file.
            If 1 < lCntTXT Or 1 < lCntPDF Or 1 < lCntWORD Or 1 < lCntICHITARO Then
                bRtn = True
            End If

            Erase sFileTXT
            Erase sFilePDF
            Erase sFileWORD
            Erase sFileICHITARO

        End If

        Return bRtn

    End Function

    ''' <summary>
    ''' 指定したファイル名から「年度」を取得する
    ''' </summary>
    ''' <param name="sFileName">ファイル名称</param>
    ''' <returns>年度 0:失敗</returns>
    ''' <remarks></remarks>
    Public Function GetYearByFileName(ByVal sFileName As String) As Integer

        ' Holds a single character; a letter not in the table returns 0, which the summary marks
        ' as failure.
        Dim sYear As String

        ' Names longer than 7 characters carry the year letter near the end; shorter ones are read
        ' from the first character, so a name starting with P gives 2013.
        If sFileName.Length > 7 Then

            ' When the last five characters begin with "a." (for example a name ending in a.pdf),
            ' the letter is 12th from the end; for every other long name it is 11th from the end.
            If "a." = Right(sFileName, 5).Substring(0, 2) Then
                '英数字ファイル
                sYear = Right(sFileName, 12).Substring(0, 1)
            Else
                '日本語ファイル
                sYear = Right(sFileName, 11).Substring(0, 1)
            End If

        Else
            sYear = sFileName.Substring(0, 1)
        End If

        ' Inverse of the year tables above; the comparison is case-sensitive, so a lower-case
        ' letter returns 0.
        Select Case sYear

            Case Is = "T" : Return 2017
            Case Is = "S" : Return 2016
            Case Is = "R" : Return 2015
            Case Is = "Q" : Return 2014
            Case Is = "P" : Return 2013
            Case Is = "N" : Return 2012
            Case Is = "M" : Return 2011
            Case Is = "L" : Return 2010
            Case Is = "K" : Return 2009
            Case Is = "J" : Return 2008
            Case Is = "H" : Return 2007
            Case Is = "G" : Return 2006
            Case Is = "F" : Return 2005
            Case Is = "E" : Return 2004
            Case Is = "D" : Return 2003
            Case Is = "C" : Return 2002
            Case Is = "B" : Return 2001
            Case Is = "A" : Return 2000
            Case Else : Return 0

        End Select

    End Function


    ''' <summary>
    ''' 用紙選択用リストボックスに用紙サイズ一覧を設定する
    ''' </summary>
    ''' <param name="lboxSelectFormat">対象リストボックス</param>
    ''' <remarks></remarks>
    Public Sub SetPaperSizeList(ByRef lboxSelectFormat As ListBox, ByVal sWpApp As String)

        Dim sTmp As String

        Dim sDir As String
        Dim sFileSpec As String

        Try

            ' Templates are read from the subject's initial temp folder, under ICHITARO or word.
            sDir = strctMySubject.sInitTempDir
            ' Clearing first means the box holds only the results of this scan.
            lboxSelectFormat.Items.Clear()

            ' Nothing, or any value other than ichitaro compared case-insensitively, selects the
            ' Word folder.
            If Not IsNothing(sWpApp) Then

                If sWpApp.ToLower = "ichitaro" Then
                    sFileSpec = sDir & "\ICHITARO\*.*"
                Else
                    sFileSpec = sDir & "\word\*.*"
                End If

            Else
                sFileSpec = sDir & "\word\*.*"
            End If

            ' Dir with a spec starts the directory enumeration; each later Dir() with no arguments
            ' returns the next name, and an empty string ends the loop.
            sTmp = Dir(sFileSpec)

            Do While sTmp <> ""

                If Not IsNothing(sWpApp) Then
                    If sWpApp.ToLower = "ichitaro" Then
                        '一太郎 
                        If Path.GetExtension(sTmp) = ".jtt" Or _
                            Path.GetExtension(sTmp) = ".jttc" Then
                            ' Ichitaro templates are .jtt or .jttc; the extension test is
                            ' case-sensitive, so a name ending in .JTT is skipped.
                            lboxSelectFormat.Items.Add(sTmp)
                        End If
                    Else
                        'Word
                        If Path.GetExtension(sTmp) = ".dot" Or _
                            Path.GetExtension(sTmp) = ".dotx" Then
                            ' Word templates are .dot or .dotx, matched case-sensitively.
                            lboxSelectFormat.Items.Add(sTmp)
                        End If
                    End If
                Else
                    'Word
                    If Path.GetExtension(sTmp) = ".dot" Or _
                        Path.GetExtension(sTmp) = ".dotx" Then
                        lboxSelectFormat.Items.Add(sTmp)
                    End If
                End If

                ' Lets the UI process pending messages while the folder is scanned.
                Application.DoEvents()

                ' Advances the enumeration started above.
                sTmp = Dir()

            Loop

            ' Makes the first listed template the default choice.
            lboxSelectFormat.SelectedIndex = 0

        Catch ex As Exception
            ' Any exception raised in the Try block is shown in a message box rather than passed
            ' to the caller, so the list may be left partly filled.
            MessageBox.Show("(SetPaperSizeList)エラー番号：" & Err.Number & vbCrLf & Err.Description, MSGTTL_ERR)

        End Try

    End Sub

End Module
