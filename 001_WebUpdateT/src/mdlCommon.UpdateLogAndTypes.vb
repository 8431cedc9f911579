' Copies update-log rows from a version-numbered Access database into the unversioned one, looks
' up a CommonNo by DaimonNo, declares the shared structures and the platform enum, and decides
' whether the current Windows user belongs to an administrators group. CopyMDB_UpdateLog builds
' both file paths from strctMySubject.sDatabaseDir, so that structure must be filled before it is
' called. IsAdministratorsMember branches on pb_enumWindowsPlatformID, which must already hold a
' WindowsPlatformID value. Its XP branch passes the captured command output to HasMemberLine,
' which tests it line by line.
Option Strict Off
Option Explicit On

Imports DataGridExLib
Imports System.Diagnostics
Imports System.Runtime.InteropServices

Partial Module mdlCommon

    ''' <summary>
    ''' Loads every WebUpdateLog row from the versioned file, inserts each into the same table in
    ''' the unversioned file, then deletes the versioned file. When bViewProgress is True it shows a
    ''' progress window during the copy. Errors end in a message box and are not rethrown to the
    ''' caller.
    ''' </summary>
    Public Sub CopyMDB_UpdateLog(ByVal nVersion As Long, Optional ByVal bViewProgress As Boolean = True)
        Dim cn_Src As New System.Data.OleDb.OleDbConnection
        Dim cn_Dst As New System.Data.OleDb.OleDbConnection
        Dim da As System.Data.OleDb.OleDbDataAdapter
        Dim ds As New System.Data.DataSet
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Dim bConnected As Boolean = False
        Dim i As Long
        Dim frmProgress1 As New frmProgress
        Dim sMDBPath As String
        Dim sSQLString As String
        Dim sDirSeparator As String
        Dim sMDBPath_Dst As String

        Try
            '----------------
            'データベースファイルをコピー
            '----------------
            sDirSeparator = IsAppendSeparator(strctMySubject.sDatabaseDir)
            ' IIf(True, ...) always yields "_T" and IIf(False, ...) always yields "". The format
            ' "_v###" adds no leading zeros, so nVersion 12 gives "UpdateLog_T_v12.mdb" and
            ' nVersion 5 gives "UpdateLog_T_v5.mdb".
            sMDBPath = strctMySubject.sDatabaseDir & sDirSeparator & "UpdateLog" & IIf(True, "_T", "") & IIf(False, "_T", "") & Format(nVersion, "_v###") & ".mdb"

            ' Dir returns "" when the file is absent. In that case the sub returns at once, with
            ' no window and no message, so callers may try versions that do not exist.
            If "" = Dir(sMDBPath) Then Exit Sub

            '********************
            '* プログレスバー表示
            '********************
            If bViewProgress Then
                ' This new instance replaces the one created at the declaration. Only this
                ' instance is shown, and only this one is closed later.
                frmProgress1 = New frmProgress
                frmProgress1.Show()
                frmProgress1.Refresh()
            End If
            '********************

            sMDBPath_Dst = strctMySubject.sDatabaseDir & sDirSeparator & "UpdateLog" & IIf(True, "_T", "") & IIf(False, "_T", "") & ".mdb"

            cn_Src.ConnectionString = "Provider=" & "Microsoft.Jet.OLEDB.4.0" & ";Data Source=" & sMDBPath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
            ' The destination is the same name without the version part, for example
            ' "UpdateLog_T.mdb" in the same directory. Both connections use the Jet 4.0 OLE DB
            ' provider.
            cn_Dst.ConnectionString = "Provider=" & "Microsoft.Jet.OLEDB.4.0" & ";Data Source=" & sMDBPath_Dst & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

            sSQLString = "SELECT * FROM WebUpdateLog"

            da = New System.Data.OleDb.OleDbDataAdapter(sSQLString, cn_Src)
            ' Fill opens and closes cn_Src by itself, so the source is never opened explicitly.
            ' The whole table is in memory before the first insert.
            da.Fill(ds, "WebUpdateLog")

            '********************
            '* プログレスバー初期設定
            '********************
            If bViewProgress Then
                ' The maximum is the last row index, so 10 rows give 9.
                frmProgress1.SetMaximum = CInt(ds.Tables("WebUpdateLog").Rows.Count - 1)
            End If
            '********************

            cn_Dst.Open()
            ' This flag tells the Catch block that the destination is open and must be closed.
            bConnected = True

            ' One command object serves every row; only CommandText changes inside the loop.
            cmd.Connection = cn_Dst

            With ds.Tables("WebUpdateLog")
                For i = 0 To .Rows.Count - 1
                    '********************
                    '* プログレスバー更新
                    '********************
                    If bViewProgress Then
                        ' DoEvents lets the window repaint while this loop runs on the UI thread.
                        frmProgress1.PerformStep()
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    '********************

                    sSQLString = "INSERT INTO WebUpdateLog"
                    ' The statement has no column list, so the nine values must match the
                    ' destination's column order: Nendo, ID, Date, FileName, UpdDate, Text,
                    ' Priority, Ver, Release.
                    sSQLString = sSQLString & " VALUES ("
                    ' Numeric columns are appended unquoted, exactly as their text form.
                    sSQLString = sSQLString & (.Rows(i).Item("Nendo") & ",")                                               '年度
                    sSQLString = sSQLString & (.Rows(i).Item("ID") & ",")                                          'ID
                    ' Jet date literals are enclosed in #. Date uses FORMAT_DATE, while UpdDate
                    ' below uses FORMAT_DATETIME so that its time part is kept.
                    sSQLString = sSQLString & "#" & Format(.Rows(i).Item("Date"), FORMAT_DATE) & "#" & ","      '日付
                    ' Single quotes are doubled inside the quoted literal, so it's becomes
                    ' 'it''s'. FileName keeps its spaces, but Text below is trimmed first.
                    sSQLString = sSQLString & ("'" & Replace("" & .Rows(i).Item("FileName"), "'", "''") & "',")                  'ファイル名
                    sSQLString = sSQLString & "#" & Format(.Rows(i).Item("UpdDate"), FORMAT_DATETIME) & "#" & ","      '日付
                    ' The Replace arguments 1 and -1 mean start at the first character and replace
                    ' every occurrence.
                    sSQLString = sSQLString & ("'" & Replace(Trim("" & .Rows(i).Item("Text")), "'", "''", 1, -1, CompareMethod.Text) & "'" & ",")               'テキスト
                    sSQLString = sSQLString & (.Rows(i).Item("Priority") & ",")                                     '優先度
                    sSQLString = sSQLString & (.Rows(i).Item("Ver") & ",")                                 'バージョン
                    sSQLString = sSQLString & (.Rows(i).Item("Release") & ")")                                     'リリース番号

                    ' A row that the destination rejects is skipped without notice, and the loop
                    ' goes on with the next row.
                    Try
                        'SQL文の設定
                        cmd.CommandText = sSQLString
                        cmd.ExecuteNonQuery()

                    Catch ex As Exception
                    End Try
                Next i
            End With

            '********************
            '* プログレスバー完了
            '********************
            If bViewProgress Then
                ' The window is set to complete before the destination connection is closed.
                frmProgress1.Complete()
                System.Windows.Forms.Application.DoEvents()
            End If
            '********************

            cn_Dst.Close()

            ' The source file is deleted however many inserts failed. If deletion fails, the file
            ' stays and a later call with the same version copies it again.
            Try
                Kill(sMDBPath)

            Catch ex As Exception
            End Try

            '********************
            '* プログレスバー削除
            '********************
            If bViewProgress Then
                frmProgress1.Close()
                frmProgress1.Dispose()
            End If
            '********************

            bConnected = False

        Catch ex As Exception
            ' Only a failure after the destination was opened closes it here; the window is closed
            ' on every failure, and every failure ends in the message box below.
            If bConnected = True Then
                cn_Dst.Close()
            End If
            If bViewProgress Then
                frmProgress1.Close()
                frmProgress1.Dispose()
            End If
            ' Inside a Catch block, Err carries the number and description of the caught
            ' exception. The message is prefixed with the module and sub name.
            MessageBox.Show("mdlCommon:CopyMDB_UpdateLog：" & CStr(Err.Number) & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the CommonNo of the first MainIndex row whose DaimonNo equals the argument. It
    ''' returns "" when there is no match or when any step fails, because all exceptions are caught.
    ''' </summary>
    Public Function GetDaimonToCommon(ByVal sDaimonNo As String) As String
        Dim da As System.Data.OleDb.OleDbDataAdapter
        Dim dt As System.Data.DataTable
        Dim sSQLString As String
        Dim cn As New System.Data.OleDb.OleDbConnection
        Dim dset As New DataSet("DS_COMMONNO")

        GetDaimonToCommon = ""

        Try
            ' CreateDBConnStr supplies the connection string for the main database.
            cn.ConnectionString = CreateDBConnStr()

            'SELECT文の設定
            sSQLString = "SELECT CommonNo" & " FROM " & "MainIndex" & " WHERE " & "DaimonNo" & " = ?"
            da = New System.Data.OleDb.OleDbDataAdapter(sSQLString, cn)
            ' OLE DB binds ? placeholders by position, so the parameter name is ignored and order
            ' matters. A Nothing argument becomes "", which matches only rows whose DaimonNo is
            ' empty text.
            da.SelectCommand.Parameters.AddWithValue("DaimonNo", If(sDaimonNo, ""))
            ' Fill opens and closes cn by itself, so no explicit Open is needed.
            da.Fill(dset, DT_MAININDEX)
            dt = dset.Tables(DT_MAININDEX)

            If 0 < dt.Rows.Count Then
                Try
                    ' Only the first column of the first row is used when several rows match.
                    ' Concatenating with "" turns the value into a string, and the inner Try keeps
                    ' a conversion failure at "".
                    GetDaimonToCommon = "" & dt.Rows(0).Item(0)
                Catch ex As Exception

                End Try
            End If

            cn.Close()

        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' HISTORYINDEX is a value type, so assigning it copies the fields. The arrays sBunrui and
    ''' sBunruiNew stay Nothing until they are sized with ReDim or assigned.
    ''' </summary>
    Public Structure HISTORYINDEX
        Dim iTestKey As Integer        'キー
        Dim iTestID As Integer        'テストID
        Dim dateDate As Date        '作成年月日
        Dim sFileNo As String        'ファイル番号
        Dim sNendoCode As String        '年度
        Dim sDaigakumei As String        '大学名
        Dim sNitteiHoushiki As String        '日程/方式
        Dim sGakubuGakka As String        '学部/学科名
        Dim iMondaiNo As Integer        '問題番号
        Dim sFindItems As String        '検索項目
        Dim sDaimonNo As String        'ファイル番号(ユーザー)
        Dim sKousyuName As String        '講習名
        Dim sPrefName As String
        Dim sSetName As String
        Dim sBunrui() As String        '分類 
        Dim sMemo As String        'メモ 
        Dim sFileID As String        '大問固有ID
        Dim sErrMsg As String        'エラーメッセージ
        Dim sBunruiNew() As String        '分類
        Dim sHenshu As String        '編集
        Dim sKaitou As String        '解答
        Dim sNannido As String
        Dim sHoshiki As String
        Dim iDaimonID As Integer
        Dim sCommonNo As String        '共通番号
        Dim sNyushiInfo As String
    End Structure

    ''' <summary>
    ''' SET_OPTION holds references to form controls, so copying it copies the references, not the
    ''' controls. Every field is Nothing until assigned. The chk and txtDir year fields run from
    ''' 2017 down to 2000, 18 each, while chkUpdate covers 2016 to 2004, 13 fields.
    ''' </summary>
    Public Structure SET_OPTION

        Dim rdoWord As RadioButton
        Dim rdoIchitaro As RadioButton
        Dim lboxSelectFormat As ListBox

        Dim rdoKougo As RadioButton
        Dim rdoBetubetu As RadioButton

        Dim rdoMondaiOnly As RadioButton
        Dim rdoKaitouOnly As RadioButton

        Dim chkHistory As CheckBox

        Dim chkOPutFileNo As CheckBox
        Dim chkOPutNendo As CheckBox
        Dim chkOPutNittei As CheckBox
        Dim chkOPutMemo As CheckBox
        Dim chkOPutJoken As CheckBox
        Dim chkOPutBunrui As CheckBox
        Dim chkOPutBikou As CheckBox

        Dim chk2017 As CheckBox
        Dim chk2016 As CheckBox
        Dim chk2015 As CheckBox
        Dim chk2014 As CheckBox
        Dim chk2013 As CheckBox
        Dim chk2012 As CheckBox
        Dim chk2011 As CheckBox
        Dim chk2010 As CheckBox
        Dim chk2009 As CheckBox
        Dim chk2008 As CheckBox
        Dim chk2007 As CheckBox
        Dim chk2006 As CheckBox
        Dim chk2005 As CheckBox
        Dim chk2004 As CheckBox
        Dim chk2003 As CheckBox
        Dim chk2002 As CheckBox
        Dim chk2001 As CheckBox
        Dim chk2000 As CheckBox

        Dim rdoPreDspON As RadioButton
        Dim rdoPreDspOFF As RadioButton

        Dim rdoAuto As RadioButton
        Dim rdoManual As RadioButton

        Dim txtDir2017 As TextBox
        Dim txtDir2016 As TextBox
        Dim txtDir2015 As TextBox
        Dim txtDir2014 As TextBox
        Dim txtDir2013 As TextBox
        Dim txtDir2012 As TextBox
        Dim txtDir2011 As TextBox
        Dim txtDir2010 As TextBox
        Dim txtDir2009 As TextBox
        Dim txtDir2008 As TextBox
        Dim txtDir2007 As TextBox
        Dim txtDir2006 As TextBox
        Dim txtDir2005 As TextBox
        Dim txtDir2004 As TextBox
        Dim txtDir2003 As TextBox
        Dim txtDir2002 As TextBox
        Dim txtDir2001 As TextBox
        Dim txtDir2000 As TextBox

        Dim chkUpdate2016 As CheckBox
        Dim chkUpdate2015 As CheckBox
        Dim chkUpdate2014 As CheckBox
        Dim chkUpdate2013 As CheckBox
        Dim chkUpdate2012 As CheckBox
        Dim chkUpdate2011 As CheckBox
        Dim chkUpdate2010 As CheckBox
        Dim chkUpdate2009 As CheckBox
        Dim chkUpdate2008 As CheckBox
        Dim chkUpdate2007 As CheckBox
        Dim chkUpdate2006 As CheckBox
        Dim chkUpdate2005 As CheckBox
        Dim chkUpdate2004 As CheckBox

        Dim rdoUpdateAuto As RadioButton
        Dim rdoUpdateDay As RadioButton
        Dim rdoUpdateWeek As RadioButton
        Dim rdoUpdateMonth As RadioButton
        Dim rdoUpdateManual As RadioButton

        Dim rdoTargetAll As RadioButton
        Dim rdoTargetNotAll As RadioButton

        Dim rdoUpdateFileAll As RadioButton
        Dim rdoUpdateFileParts As RadioButton
        Dim rdoUpdateFileManual As RadioButton

        Dim chkUpdateFileWord As CheckBox
        Dim chkUpdateFileIchitaro As CheckBox
        Dim chkUpdateFilePDF As CheckBox
        Dim chkUpdateFileTXT As CheckBox
        Dim chkUpdateFileTXT0 As CheckBox

        Dim chkUseProxy As CheckBox
        Dim txtProxyURL As TextBox
        Dim nudProxyPort As NumericUpDown

        Dim rdoOldBunruiMode As RadioButton
        Dim rdoNewBunruiMode As RadioButton

    End Structure

    ''' <summary>
    ''' CopyMDB_UpdateLog reads sDatabaseDir from this structure through strctMySubject. sDataDir
    ''' stays Nothing until it is sized.
    ''' </summary>
    Public Structure SUBJECT
        Dim sSubjectNameEN As String
        Dim sSubjectNameJP As String
        Dim sInitInstallDir As String
        Dim sDatabaseDir As String
        Dim sInitTempDir As String
        Dim sInitTempDrive As String

        Dim sDataDir() As String

        Dim sSourceDir As String

        Dim sDefTemplate As String 'デフォルトテンプレート

        Dim sZenbunKensakuPreView As String

        Dim sInstallFlag As String 'はじめて起動するか

        Dim b2017 As Boolean
        Dim b2016 As Boolean
        Dim b2015 As Boolean
        Dim b2014 As Boolean
        Dim b2013 As Boolean
        Dim b2012 As Boolean
        Dim b2011 As Boolean
        Dim b2010 As Boolean
        Dim b2009 As Boolean
        Dim b2008 As Boolean
        Dim b2007 As Boolean
        Dim b2006 As Boolean
        Dim b2005 As Boolean
        Dim b2004 As Boolean
        Dim b2003 As Boolean
        Dim b2002 As Boolean
        Dim b2001 As Boolean
        Dim b2000 As Boolean

        Dim sTestMakeOption As String
        Dim sTestMakeHistory As String
        Dim iTestMakeOrder As Integer
        Dim sTestOutPutInfo As String
        Dim sInitWpApp As String

        Dim sUserLevel As String

        Dim sUserLevelWindows As String

        Dim iUpdateMode As Integer
        Dim sUpdateFile As String
        Dim sUpdateYear As String

        Dim sCompanyName As String      'インストールした会社名
        Dim sProductName As String      'プロダクト名
        Dim sProductVersion As String   'プロダクトバージョン
        Dim sUserName As String

        Dim sRegKey As String           '登録番号
        Dim sSerialKey As String        'シリアルナンバー
        Dim dtInstallDate As Date       'インストール日

        Dim bEnableRegDialog As Boolean     '登録ダイアログを表示して良いか
        Dim bEnableNendoDialog As Boolean   '2016ダイアログを表示して良いか

        Dim bShowDialogDocOpened As Boolean
        Dim bShowDialogTrayClear As Boolean

        Dim bNewBunruiMode As Boolean       '新分類機能を使用
    End Structure

    ''' <summary>
    ''' Negative values, zero and positive values all exist here. IsAdministratorsMember handles
    ''' only WINDOWS_XP separately, and every other value, negative ones included, takes its whoami
    ''' branch.
    ''' </summary>
    Public Enum WindowsPlatformID
        WINDOWS_95 = -1
        WINDOWS_98 = -2
        WINDOWS_ME = -3
        WINDOWS_NT4 = -4
        WINDOWS_2000 = -5
        WINDOWS_SERVER2003 = -6
        WINDOWS_SERVER2008 = -7

        OTHER = 0

        WINDOWS_XP = 1
        WINDOWS_VISTA = 2
        WINDOWS_7 = 3
        WINDOWS_8 = 4
        WINDOWS_10 = 5
    End Enum

    ''' <summary>
    ''' YEAR_OF_ENABLED holds the same 18 year flags, 2000 to 2017, as the b20xx fields of SUBJECT.
    ''' </summary>
    Public Structure YEAR_OF_ENABLED
        Dim b2017 As Boolean
        Dim b2016 As Boolean
        Dim b2015 As Boolean
        Dim b2014 As Boolean
        Dim b2013 As Boolean
        Dim b2012 As Boolean
        Dim b2011 As Boolean
        Dim b2010 As Boolean
        Dim b2009 As Boolean
        Dim b2008 As Boolean
        Dim b2007 As Boolean
        Dim b2006 As Boolean
        Dim b2005 As Boolean
        Dim b2004 As Boolean
        Dim b2003 As Boolean
        Dim b2002 As Boolean
        Dim b2001 As Boolean
        Dim b2000 As Boolean
    End Structure

    ''' <summary>
    ''' UPDATE_LOG has nine fields in the same order as the nine values CopyMDB_UpdateLog inserts
    ''' into WebUpdateLog.
    ''' </summary>
    Public Structure UPDATE_LOG
        Dim iXamYear As Integer 'テスト年度
        Dim iID As Integer
        Dim dDate As Date
        Dim sFileName As String
        Dim dUpdDate As Date
        Dim sText As String
        Dim iPriority As Integer
        Dim iVersion As Integer
        Dim iRelease As Integer
    End Structure

    ''' <summary>
    ''' Runs command-line queries through the command interpreter, captures their output and
    ''' searches it for the user or an administrators group. The result depends on
    ''' pb_enumWindowsPlatformID.
    ''' </summary>
    Public Function IsAdministratorsMember() As Boolean
        Dim sWhoami As String = ""
        Dim exec As Process = New Process()

        Select Case pb_enumWindowsPlatformID
            Case WindowsPlatformID.WINDOWS_XP

                ' ComSpec gives the command interpreter's path, and /c makes it run the piped
                ' command and then exit.
                exec.StartInfo.FileName = System.Environment.GetEnvironmentVariable("ComSpec")
                With exec
                    .StartInfo.UseShellExecute = False
                    .StartInfo.RedirectStandardOutput = True
                    .StartInfo.RedirectStandardInput = False
                    .StartInfo.CreateNoWindow = True
                    ' The interpreter expands %USERNAME%, and find /I keeps, without regard to
                    ' case, only the lines that contain it. No matching member gives empty output.
                    .StartInfo.Arguments = "/c net localgroup administrators | find /I ""%USERNAME%"""
                    .Start()

                    'コマンドの出力結果を読み取る 
                    sWhoami = .StandardOutput.ReadToEnd()

                    .WaitForExit()
                    .Close()
                End With

                With exec
                    ' The same Process object is started again after Close, so StartInfo is set up
                    ' anew.
                    .StartInfo.FileName = System.Environment.GetEnvironmentVariable("ComSpec")
                    .StartInfo.UseShellExecute = False
                    .StartInfo.RedirectStandardOutput = True
                    .StartInfo.RedirectStandardInput = False
                    .StartInfo.CreateNoWindow = True
                    ' The second query asks about a group named admins. Its output is appended, so
                    ' a match in either group counts.
                    .StartInfo.Arguments = "/c net localgroup admins | find /I ""%USERNAME%"""
                    .Start()

                    'コマンドの出力結果を読み取る 
                    sWhoami += .StandardOutput.ReadToEnd()

                    .WaitForExit()
                    .Close()
                End With

                Console.WriteLine(sWhoami)

                ' Case-insensitive whole-name test on each member line. Or does not short-circuit, so
                ' IsUserAnAdmin is always called as well; either one being true gives True.
                Return HasMemberLine(sWhoami, System.Environment.UserName) Or IsUserAnAdmin()
            Case Else
                exec.StartInfo.FileName = System.Environment.GetEnvironmentVariable("ComSpec")
                With exec
                    .StartInfo.UseShellExecute = False
                    .StartInfo.RedirectStandardOutput = True
                    .StartInfo.RedirectStandardInput = False
                    .StartInfo.CreateNoWindow = True
                    ' whoami /groups lists the token's groups, and find keeps only the lines
                    ' containing Administrator, in any case.
                    .StartInfo.Arguments = "/c whoami /groups | find /I ""Administrator"""
                    .Start()

                    'コマンドの出力結果を読み取る 
                    sWhoami = .StandardOutput.ReadToEnd()

                    .WaitForExit()
                    .Close()
                End With

                With exec
                    .StartInfo.FileName = System.Environment.GetEnvironmentVariable("ComSpec")
                    .StartInfo.UseShellExecute = False
                    .StartInfo.RedirectStandardOutput = True
                    .StartInfo.RedirectStandardInput = False
                    .StartInfo.CreateNoWindow = True
                    .StartInfo.Arguments = "/c whoami /groups | find /I ""Admins"""
                    .Start()

                    'コマンドの出力結果を読み取る 
                    sWhoami += .StandardOutput.ReadToEnd()

                    .WaitForExit()
                    .Close()
                End With

                ' The test below lower-cases both sides. A line such as "BUILTIN\Administrators
                ' ..." contains "administrators" and gives True, while empty output from both runs
                ' gives False.
                Console.WriteLine(sWhoami)
                'Administratorを含む文字列の検索
                Return 0 < InStr(sWhoami.ToLower, ("Administrators").ToLower) Or 0 < InStr(sWhoami.ToLower, "Admins".ToLower)
        End Select
    End Function

    ''' <summary>
    ''' Returns True when some line of sText, once trimmed and lower-cased, equals the user name or
    ''' ends with a backslash followed by it. That matches both bare and domain-qualified entries.
    ''' sUser must not be Nothing, because ToLower is called on it.
    ''' </summary>
    Private Function HasMemberLine(ByVal sText As String, ByVal sUser As String) As Boolean
        Dim sName As String = sUser.ToLower()
        ' Splitting on both CR and LF with RemoveEmptyEntries leaves no blank entries between the
        ' halves of a CRLF.
        For Each sRaw As String In sText.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            Dim sLine As String = sRaw.Trim().ToLower()
            If sLine = sName OrElse sLine.EndsWith("\" & sName) Then Return True
        Next
        Return False
    End Function


End Module
