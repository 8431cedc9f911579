' Collects HKLM registry values in a module-level buffer and writes them in one batch through a
' separate helper executable, which is started with an elevation request unless the platform is
' XP. Callers reset the buffer, add each key/name/value with bReset False, flush with bReset False
' and no strings, then reset again, as WriteRegistInfo does. The flush hands the buffer to the
' helper as a Shift_JIS temp file and judges success by the helper's exit code. The other two
' writers go through SetRegValue and return an empty string on success or the error number and
' description.
Option Strict Off
Option Explicit On
Imports DataGridExLib
Partial Module mdlCommon

    ''' <summary>
    ''' Read only by the flush step, where any value other than WINDOWS_XP, including one never set,
    ''' makes the helper start with the RunAs verb.
    ''' </summary>
    Public pb_enumWindowsPlatformID As WindowsPlatformID
    ''' <summary>
    ''' Flat buffer of triplets: a key path, then a name, then a value, so three entries give a
    ''' length of 3 and six give 6.
    ''' </summary>
    Private pv_sSetValueHKLM() As String
    ''' <summary>
    ''' Started from strctMySubject.sInitInstallDir with the temp file path as its only argument.
    ''' </summary>
    Public Const REG_TOOL As String = "XamRegTool.exe"

    '//-------------------------------------------------------------------------
    '// レジストリを書き込む（UACを考慮）
    '//-------------------------------------------------------------------------
    '[ret]   Boolean：True 成功, False 失敗
    '[in]  bReset：書き込み用の変数を初期化するときは、True
    '[in]  bSubject：教科名（英語設定を利用）を利用する場合はTrue
    '[in]  sKey：書き込むデータ：キー
    '[in]  sName:書き込むデータ：名称（Name属性）
    '[in]  sValue：書き込むデータ：値
    '//-------------------------------------------------------------------------
    Private Function SetRegValueUAC(Optional ByVal bReset As Boolean = True, Optional ByVal bSubject As Boolean = True, _
                                    Optional ByVal sKey As String = "", Optional ByVal sName As String = "", _
                                    Optional ByVal sValue As String = "") As Boolean
        Dim bRet As Boolean = True

        Try

            '//-------------------------------------------------------------------------
            '// 初期化
            '//-------------------------------------------------------------------------
            If True = bReset Then
                pv_sSetValueHKLM = Nothing
                Return bRet
            End If

            '//-------------------------------------------------------------------------
            '// 書き込み
            '//-------------------------------------------------------------------------
            If "" = sKey And "" = sName And "" = sValue Then

                Dim sFile As String
                ' GetTempFileName creates the file and returns a unique path, which the buffer
                ' then overwrites.
                sFile = System.IO.Path.GetTempFileName

                Dim Proc As New System.Diagnostics.Process
                Dim nExitCode As Integer = -1

                Try
                    '一時保存ファイルに結果を出力する
                    System.IO.File.WriteAllLines(sFile, pv_sSetValueHKLM, System.Text.Encoding.GetEncoding("Shift_JIS"))

                    With Proc

                        .StartInfo.FileName = strctMySubject.sInitInstallDir & IsAppendSeparator(strctMySubject.sInitInstallDir) & REG_TOOL
                        ' The path is wrapped in quotes so that a temp path containing spaces
                        ' stays a single argument.
                        .StartInfo.Arguments = """" & sFile & """"

                        'XP以外の場合、管理者権限を要求する(ヴァージョン情報の取得失敗を想定）
                        If WindowsPlatformID.WINDOWS_XP <> pb_enumWindowsPlatformID Then
                            .StartInfo.Verb = "RunAs"
                        End If

                        ' WaitForExit blocks the caller until the helper ends, so ExitCode is read
                        ' only once it is final.
                        .Start()
                        .WaitForExit()
                        nExitCode = .ExitCode
                        .Close()

                    End With

                    ' Mono keeps each registry key it has read in memory, where Windows reads the
                    ' registry anew: forget the keys of HKLM (written only through the helper) so
                    ' that what the helper wrote is read back.
                    Dim tKeys As Type = GetType(Microsoft.Win32.Registry).Assembly.GetType("Microsoft.Win32.KeyHandler")
                    ' Where the runtime has no such type, tKeys is Nothing and this cache step is
                    ' skipped.
                    If tKeys IsNot Nothing Then
                        ' MachineStore gives the path prefix of HKLM keys, used to pick which
                        ' cached handlers to drop.
                        Dim sMachine As String = tKeys.GetProperty("MachineStore", Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(Nothing, Nothing)
                        ' The table's keys are copied into a new ArrayList first, so Drop may
                        ' change the table while the loop runs.
                        For Each sDir As String In New ArrayList(CType(tKeys.GetField("dir_to_handler", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing), Hashtable).Keys)
                            If sDir.StartsWith(sMachine) Then tKeys.GetMethod("Drop", {GetType(String)}).Invoke(Nothing, {sDir})
                        Next
                    End If
                Catch ex As Exception
                    pv_sSetValueHKLM = Nothing

                    bRet = False
                    ' Error number 5 is taken as the user declining the elevation prompt: the code
                    ' continues to the temp file deletion, and since nExitCode is still -1 the
                    ' call ends up returning False.
                    If Err.Number = 5 Then
                        '[uac] キャンセル
                        Proc.Close()
                    Else
                        ' Any other failure shows the error number and description and returns
                        ' False at once.
                        MessageBox.Show("mdlCommon:SetRegValueUAC：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return bRet
                    End If

                End Try

                '一時ファイルを削除
                Try
                    My.Computer.FileSystem.DeleteFile(sFile)
                Catch ex As Exception
                End Try


                '変数を初期化
                pv_sSetValueHKLM = Nothing

                ' An exit code of 0 means success; a helper that never ran leaves -1, which gives
                ' False.
                If 0 <> nExitCode Then
                    bRet = False
                    Return bRet
                End If

                Return bRet

            End If

            Dim nIndex As Integer

            ' The first add gives indices 0 to 2; the next finds UBound 2, so nIndex is 3 and the
            ' array grows to 0 to 5 with the old triplet kept.
            If pv_sSetValueHKLM Is Nothing Then
                nIndex = 0
                ReDim pv_sSetValueHKLM(nIndex + 2)
            Else
                nIndex = UBound(pv_sSetValueHKLM) + 1
                ReDim Preserve pv_sSetValueHKLM(nIndex + 2)
            End If

            ' With bSubject True and sKey "INFO" this gives "LANRILOR\XAM2017\" & sSubjectNameEN &
            ' "\INFO". sKey is empty only on the flush call, which returns earlier, so the last
            ' part is always added here.
            pv_sSetValueHKLM(nIndex + 0) = "LANRILOR\XAM2017" & IIf(True = bSubject, "\" & strctMySubject.sSubjectNameEN, "") & IIf("" = sKey, "", "\" & sKey)
            pv_sSetValueHKLM(nIndex + 1) = sName
            pv_sSetValueHKLM(nIndex + 2) = sValue

        Catch ex As Exception
            ' An error while adding returns False but leaves the buffer as it was.
            bRet = False
        End Try

        Return bRet

    End Function


    '//-------------------------------------------------------------------------
    '// フォルダ情報をレジストリに記録
    '//-------------------------------------------------------------------------
    Public Function WriteRegistInfo(ByVal sKey As String) As String

        ' The serial number only gates the write: it must be non-blank, but it is not stored.
        Dim sSerialNo As String = strctMySubject.sSerialKey

        Try
            ' An empty result is the success value; the checks below set a message instead.
            WriteRegistInfo = ""

            If "" = Trim(sSerialNo) Then
                WriteRegistInfo = "シリアルNo.が入力されていません。"
                Exit Function
            End If

            If "" = Trim(sKey) Then
                WriteRegistInfo = "キーが入力されていません。"
                Exit Function
            End If

            '//-------------------------------------------------------------------------
            '// 初期化
            '//-------------------------------------------------------------------------
            SetRegValueUAC()

            '//-------------------------------------------------------------------------
            '// INFOの設定
            '//-------------------------------------------------------------------------
            SetRegValueUAC(False, True, "INFO", "REGKEY", sKey)


            '//-------------------------------------------------------------------------
            '// 書き込み
            '//-------------------------------------------------------------------------
            If False = SetRegValueUAC(False, True) Then
                ' A failed flush is reported only through this message box, and the function still
                ' returns an empty string.
                MsgBox("設定内容を保存できませんでした", MsgBoxStyle.Exclamation, MSGTTL_ERR)
            End If

            '//-------------------------------------------------------------------------
            '// 初期化
            '//-------------------------------------------------------------------------
            SetRegValueUAC()

        Catch ex As Exception
            ' Any exception is returned as its error number and description.
            WriteRegistInfo = Err.Number & ":" & Err.Description
        End Try

    End Function

    Public Function WriteRegistToDo() As String
        Try
            ' The result stays empty unless SetRegValue throws.
            WriteRegistToDo = ""
            '// To Do機能の無効化フラグをセットする
            SetRegValue("EnableRegDialog", "false")
        Catch ex As Exception
            WriteRegistToDo = Err.Number & ":" & Err.Description
        End Try
    End Function

    Public Function WriteRegistSearchNendo(ByRef bEnabled As Boolean) As String
        Try
            WriteRegistSearchNendo = ""
            ' bEnabled is turned into the strings "true" or "false" before being written.
            SetRegValue("EnableNendoDialog", IIf(bEnabled = True, "true", "false"))
        Catch ex As Exception
            WriteRegistSearchNendo = Err.Number & ":" & Err.Description
        End Try
    End Function

End Module
