' Saves the program's settings to the Windows registry and decides whether the user's license
' registration holds. IsUserRegistDone checks the stored registration and serial keys against
' mdlKeygen.Generate, then sets pb_nWebUpdateInfo either to the registered marker or to the trial
' days left. WriteRegistry reads the options form controls passed in SET_OPTION. It first writes
' the data folders and proxy settings through SetRegValueUAC, but only for an admin-level Windows
' user. It then writes the per-user settings through SetRegValue, which stores one string value at
' a time under HKEY_CURRENT_USER. pb_bConfigWriteSuccess carries the outcome of WriteRegistry back
' to its callers.
Option Strict Off
Option Explicit On

Imports System.Drawing.Font
Imports System.Drawing.SystemFonts
Imports System.Drawing.FontFamily
Imports System.Drawing.Graphics
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports DataGridExLib.DataGridEx

Partial Module mdlCommon

    ''' <summary>
    ''' Module-wide flag that reports whether the last WriteRegistry run wrote everything. It is
    ''' reset at the start of each run and is meaningful only after the run returns.
    ''' </summary>
    Public pb_bConfigWriteSuccess As Boolean

    ''' <summary>
    ''' Shared license state set by IsUserRegistDone: -1 means registered, 0 means the trial period
    ''' has run out, and a positive value is the number of trial days left.
    ''' </summary>
    Public pb_nWebUpdateInfo As Integer

    '一般のメッセージタイトル(大きいもの)用

    Public Function IsUserRegistDone() As Boolean

        ' The function starts as unregistered, and the middle block raises it only when both keys
        ' are non-blank and match.
        IsUserRegistDone = False

        'ライセンスキーが記録されたかどうかチェック
        If Trim(strctMySubject.sRegKey) = "" Then
        ElseIf Trim(strctMySubject.sSerialKey) = "" Then
            'なにもしない
        Else
            ' A blank registration key or blank serial key skips this check entirely, so the
            ' result stays False without clearing anything.
            If mdlKeygen.Generate(strctMySubject.sSerialKey) <> strctMySubject.sRegKey Then
                ' A stored key that does not match the key generated from the serial is treated as
                ' invalid and passed to WriteRegistInfo as an empty string.
                WriteRegistInfo("")
            Else
                '正常に記録されているときライセンス認証成功
                IsUserRegistDone = True
            End If
        End If

        'インストール後30日のスパンを取得する
        If IsUserRegistDone = True Then
            ' -1 is the only negative value ever assigned, so it alone marks the license as valid
            ' in the final comparison.
            pb_nWebUpdateInfo = -1
        Else
            ' Days from now until 30 days after the install date. For example, an install 10 days
            ' ago gives about 20, and an install 45 days ago gives a negative number.
            pb_nWebUpdateInfo = DateDiff(DateInterval.Day, Now, DateAdd(DateInterval.Day, 30, strctMySubject.dtInstallDate))
            ' Clamps an expired trial to 0 so it stays apart from the -1 that marks a registered
            ' license.
            If pb_nWebUpdateInfo <= 0 Then pb_nWebUpdateInfo = 0
        End If

        '0未満のときライセンス認証済み
        IsUserRegistDone = (pb_nWebUpdateInfo < 0)

    End Function

    ''' <summary>
    ''' Copies the state of the options form controls into the registry. The machine-level block
    ''' runs first and can end the Sub early. The per-user block follows, and any exception stops
    ''' the remaining writes.
    ''' </summary>
    Public Sub WriteRegistry(ByRef strctSetOpt As SET_OPTION)

        Dim sWkInfo As String
        Dim objWkApp As Object
        Dim bRetc As Boolean
        Dim sSelDir As String

        Try

            ' Starts as True and is set False by a missing data folder or a failed machine-level
            ' save. Callers read it after this Sub returns.
            pb_bConfigWriteSuccess = True

            ' The data folder and proxy block runs only when the 2017 folder text box exists and
            ' the Windows user level is "admin". Otherwise the code goes straight to the per-user
            ' settings.
            If IsNothing(strctSetOpt.txtDir2017) = False And strctMySubject.sUserLevelWindows.ToLower = "admin" Then

                '一構造ユーザ認証キーを記録する。
                SetRegValueUAC(True, True, "", "", "")


                'データフォルダーの設定処理(修正日2017/08/22)

                'データフォルダーの確認
                sSelDir = Trim(strctSetOpt.txtDir2017.Text)
                ' Each year follows the same pattern. A folder that exists is saved, a non-blank
                ' folder that is missing shows an error and leaves that year's value unwritten,
                ' and a blank entry stores an empty value.
                If IsExistDataDir(2017, sSelDir) = True Then
                    SetRegValueUAC(False, True, "", "DataDir17", sSelDir)
                Else
                    If Trim(sSelDir) <> "" Then
                        MessageBox.Show("設定したデータフォルダは存在しません。(2017年度)", MSGTTL_ERR)
                        ' The loop carries on to the remaining years after this failure, so
                        ' several error messages can appear in one save.
                        pb_bConfigWriteSuccess = False
                    Else
                        SetRegValueUAC(False, True, "", "DataDir17", "")
                    End If
                End If

                ' The years repeat down to 2006. The value name uses the last two digits of the
                ' year, so 2016 becomes DataDir16.
                sSelDir = Trim(strctSetOpt.txtDir2016.Text)
                If IsExistDataDir(2016, sSelDir) = True Then
                    SetRegValueUAC(False, True, "", "DataDir16", sSelDir)
                Else
                    If Trim(sSelDir) <> "" Then
                        MessageBox.Show("設定したデータフォルダは存在しません。(2016年度)", MSGTTL_ERR)
                        pb_bConfigWriteSuccess = False
                    Else
                        SetRegValueUAC(False, True, "", "DataDir16", "")
                    End If
                End If

                sSelDir = Trim(strctSetOpt.txtDir2015.Text)
                If IsExistDataDir(2015, sSelDir) = True Then
                    SetRegValueUAC(False, True, "", "DataDir15", sSelDir)
                Else
                    If Trim(sSelDir) <> "" Then
                        MessageBox.Show("設定したデータフォルダは存在しません。(2015年度)", MSGTTL_ERR)
                        pb_bConfigWriteSuccess = False
                    Else
                        SetRegValueUAC(False, True, "", "DataDir15", "")
                    End If
                End If

                sSelDir = Trim(strctSetOpt.txtDir2014.Text)
                If IsExistDataDir(2014, sSelDir) = True Then
                    SetRegValueUAC(False, True, "", "DataDir14", sSelDir)
                Else
                    If Trim(sSelDir) <> "" Then
                        MessageBox.Show("設定したデータフォルダは存在しません。(2014年度)", MSGTTL_ERR)
                        pb_bConfigWriteSuccess = False
                    Else
                        SetRegValueUAC(False, True, "", "DataDir14", "")
                    End If
                End If

                sSelDir = Trim(strctSetOpt.txtDir2013.Text)
                If IsExistDataDir(2013, sSelDir) = True Then
                    SetRegValueUAC(False, True, "", "DataDir13", sSelDir)
                Else
                    If Trim(sSelDir) <> "" Then
                        MessageBox.Show("設定したデータフォルダは存在しません。(2013年度)", MSGTTL_ERR)
                        pb_bConfigWriteSuccess = False
                    Else
                        SetRegValueUAC(False, True, "", "DataDir13", "")
                    End If
                End If

                sSelDir = Trim(strctSetOpt.txtDir2012.Text)
                If IsExistDataDir(2012, sSelDir) = True Then
                    SetRegValueUAC(False, True, "", "DataDir12", sSelDir)
                Else
                    If Trim(sSelDir) <> "" Then
                        MessageBox.Show("設定したデータフォルダは存在しません。(2012年度)", MSGTTL_ERR)
                        pb_bConfigWriteSuccess = False
                    Else
                        SetRegValueUAC(False, True, "", "DataDir12", "")
                    End If
                End If

                sSelDir = Trim(strctSetOpt.txtDir2011.Text)
                If IsExistDataDir(2011, sSelDir) = True Then
                    SetRegValueUAC(False, True, "", "DataDir11", sSelDir)
                Else
                    If Trim(sSelDir) <> "" Then
                        MessageBox.Show("設定したデータフォルダは存在しません。(2011年度)", MSGTTL_ERR)
                        pb_bConfigWriteSuccess = False
                    Else
                        SetRegValueUAC(False, True, "", "DataDir11", "")
                    End If
                End If

                sSelDir = Trim(strctSetOpt.txtDir2010.Text)
                If IsExistDataDir(2010, sSelDir) = True Then
                    SetRegValueUAC(False, True, "", "DataDir10", sSelDir)
                Else
                    If Trim(sSelDir) <> "" Then
                        MessageBox.Show("設定したデータフォルダは存在しません。(2010年度)", MSGTTL_ERR)
                        pb_bConfigWriteSuccess = False
                    Else
                        SetRegValueUAC(False, True, "", "DataDir10", "")
                    End If
                End If

                sSelDir = Trim(strctSetOpt.txtDir2009.Text)
                If IsExistDataDir(2009, sSelDir) = True Then
                    SetRegValueUAC(False, True, "", "DataDir09", sSelDir)
                Else
                    If Trim(sSelDir) <> "" Then
                        MessageBox.Show("設定したデータフォルダは存在しません。(2009年度)", MSGTTL_ERR)
                        pb_bConfigWriteSuccess = False
                    Else
                        SetRegValueUAC(False, True, "", "DataDir09", "")
                    End If
                End If

                sSelDir = Trim(strctSetOpt.txtDir2008.Text)
                If IsExistDataDir(2008, sSelDir) = True Then
                    SetRegValueUAC(False, True, "", "DataDir08", sSelDir)
                Else
                    If Trim(sSelDir) <> "" Then
                        MessageBox.Show("設定したデータフォルダは存在しません。(2008年度)", MSGTTL_ERR)
                        pb_bConfigWriteSuccess = False
                    Else
                        SetRegValueUAC(False, True, "", "DataDir08", "")
                    End If
                End If

                sSelDir = Trim(strctSetOpt.txtDir2007.Text)
                If IsExistDataDir(2007, sSelDir) = True Then
                    SetRegValueUAC(False, True, "", "DataDir07", sSelDir)
                Else
                    If Trim(sSelDir) <> "" Then
                        MessageBox.Show("設定したデータフォルダは存在しません。(2007年度)", MSGTTL_ERR)
                        pb_bConfigWriteSuccess = False
                    Else
                        SetRegValueUAC(False, True, "", "DataDir07", "")
                    End If
                End If

                sSelDir = Trim(strctSetOpt.txtDir2006.Text)
                If IsExistDataDir(2006, sSelDir) = True Then
                    SetRegValueUAC(False, True, "", "DataDir06", sSelDir)
                Else
                    If Trim(sSelDir) <> "" Then
                        MessageBox.Show("設定したデータフォルダは存在しません。(2006年度)", MSGTTL_ERR)
                        pb_bConfigWriteSuccess = False
                    Else
                        SetRegValueUAC(False, True, "", "DataDir06", "")
                    End If
                End If

                ' The proxy settings are stored as the strings "true"/"false", the trimmed URL
                ' text, and the port spinner's value turned into text.
                SetRegValueUAC(False, False, "", "UseProxy", IIf(strctSetOpt.chkUseProxy.Checked, "true", "false"))
                SetRegValueUAC(False, False, "", "ProxyURL", Trim(strctSetOpt.txtProxyURL.Text))
                SetRegValueUAC(False, False, "", "ProxyPort", strctSetOpt.nudProxyPort.Value.ToString)

                ' Only this call's result decides whether the machine-level save counts as failed.
                ' The earlier SetRegValueUAC calls in this block ignore their results.
                bRetc = SetRegValueUAC(False, True, "", "", "")

                If bRetc = False Then
                    MsgBox("設定内容を保存できませんでした", MsgBoxStyle.Exclamation, MSGTTL_ERR)
                    pb_bConfigWriteSuccess = False

                End If

                ' This call is made with the same arguments as the one at the start of the block.
                ' It runs even when bRetc is False, because the early exit comes after it.
                SetRegValueUAC(True, True, "", "", "")

                ' On failure the Sub ends here, so none of the per-user settings below are written
                ' on this run.
                If bRetc = False Then Exit Sub

            End If

            '初期画面テンプレート
            SetRegValue("DefaultTemplate", strctSetOpt.lboxSelectFormat.SelectedItem)

            '初期画面印刷枚数
            SetRegValue("IndexSelect", IIf(strctSetOpt.rdoPreDspON.Checked = True, "Normal", "Small"))

            '年度選択
            SetRegValue("Select06", IIf(strctSetOpt.chk2006.Checked = True, "true", "false"))
            ' Each year from 2006 to 2017 has its own SelectNN value, holding "true" or "false"
            ' from the matching checkbox.
            SetRegValue("Select07", IIf(strctSetOpt.chk2007.Checked = True, "true", "false"))
            SetRegValue("Select08", IIf(strctSetOpt.chk2008.Checked = True, "true", "false"))
            SetRegValue("Select09", IIf(strctSetOpt.chk2009.Checked = True, "true", "false"))
            SetRegValue("Select10", IIf(strctSetOpt.chk2010.Checked = True, "true", "false"))
            SetRegValue("Select11", IIf(strctSetOpt.chk2011.Checked = True, "true", "false"))
            SetRegValue("Select12", IIf(strctSetOpt.chk2012.Checked = True, "true", "false"))
            SetRegValue("Select13", IIf(strctSetOpt.chk2013.Checked = True, "true", "false"))
            SetRegValue("Select14", IIf(strctSetOpt.chk2014.Checked = True, "true", "false"))
            SetRegValue("Select15", IIf(strctSetOpt.chk2015.Checked = True, "true", "false"))
            SetRegValue("Select16", IIf(strctSetOpt.chk2016.Checked = True, "true", "false"))
            SetRegValue("Select17", IIf(strctSetOpt.chk2017.Checked = True, "true", "false"))

            '試験作成方法
            If IsNothing(strctSetOpt.rdoAuto) = False Then
                SetRegValue("TestMakeOption", IIf(strctSetOpt.rdoAuto.Checked = True, "Auto", "Manual"))
            Else
                ' When the Auto radio button is absent from the form, the value already held in
                ' strctMySubject is written back unchanged.
                SetRegValue("TestMakeOption", strctMySubject.sTestMakeOption)
            End If
            SetRegValue("TestMakeRecord", IIf(strctSetOpt.chkHistory.Checked = True, "yes", "no"))

            '問題印刷順番
            Dim sWkMondaiOrder As String
            ' The radio buttons are checked in this order. If none of the first three is checked,
            ' the order defaults to "3".
            If strctSetOpt.rdoKougo.Checked = True Then
                sWkMondaiOrder = "0"
            ElseIf strctSetOpt.rdoBetubetu.Checked = True Then
                sWkMondaiOrder = "1"
            ElseIf strctSetOpt.rdoMondaiOnly.Checked = True Then
                sWkMondaiOrder = "2"
            Else
                sWkMondaiOrder = "3"
            End If
            SetRegValue("TestMondaiOrder", sWkMondaiOrder)

            '試験出力項目
            sWkMondaiOrder = IIf(strctSetOpt.chkOPutFileNo.Checked = True, "1", "0")
            ' The flags build an 8-character string of 0s and 1s in the order file number, year,
            ' schedule, memo, condition, category, remarks. For example, checking only file number
            ' and memo gives "10010000".
            sWkMondaiOrder = sWkMondaiOrder & IIf(strctSetOpt.chkOPutNendo.Checked = True, "1", "0")
            sWkMondaiOrder = sWkMondaiOrder & IIf(strctSetOpt.chkOPutNittei.Checked = True, "1", "0")
            sWkMondaiOrder = sWkMondaiOrder & IIf(strctSetOpt.chkOPutMemo.Checked = True, "1", "0")
            sWkMondaiOrder = sWkMondaiOrder & IIf(strctSetOpt.chkOPutJoken.Checked = True, "1", "0")
            sWkMondaiOrder = sWkMondaiOrder & IIf(strctSetOpt.chkOPutBunrui.Checked = True, "1", "0")
            sWkMondaiOrder = sWkMondaiOrder & IIf(strctSetOpt.chkOPutBikou.Checked = True, "1", "0")
            ' The eighth position is always written as "0".
            sWkMondaiOrder = sWkMondaiOrder & "0"
            SetRegValue("TestOutputInfo", sWkMondaiOrder)

            'Wordの場合
            objWkApp = Nothing
            ' Creating the COM object checks that the chosen word processor can start. A failure
            ' only shows a message, and the choice is still saved.
            If strctSetOpt.rdoWord.Checked = True Then
                sWkInfo = "Word"
                Try
                    objWkApp = CreateObject("Word.Application", "")
                    objWkApp.Visible = False
                Catch ex As System.Exception
                    MessageBox.Show("MS-Wordが正常にインストールされていません。", MSGTTL_ERR, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try

                Try
                    ' Quit is inside its own Try because objWkApp is still Nothing when creation
                    ' failed, and that exception is ignored here.
                    objWkApp.Application.Quit()
                Catch ex As System.Exception
                    '上記終了しない限り
                End Try
                ' The reference is dropped after quitting so the Word instance is not held by this
                ' module.
                objWkApp = Nothing

            Else    'Ichitaroの場合
                sWkInfo = "Ichitaro"
                Try
                    objWkApp = CreateObject("JXW.Application", "")
                Catch ex As System.Exception
                    MessageBox.Show("一太郎が正常にインストールされていません。", MSGTTL_ERR, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
                Try
                    ' Same pattern as the Word branch, except that Quit is called directly on the
                    ' object instead of through .Application.
                    objWkApp.Quit()
                Catch ex As System.Exception
                    '上記終了しない限り
                End Try

            End If
            ' The value is "Word" or "Ichitaro" and depends only on the radio button, not on
            ' whether the COM check passed.
            SetRegValue("WpApp", sWkInfo)

            '自動更新モード
            If strctSetOpt.rdoUpdateManual.Checked = True Then
                ' Update mode codes: 0 is daily, 1 is weekly, 2 is monthly and 3 is manual.
                sWkInfo = "3"
            ElseIf strctSetOpt.rdoUpdateDay.Checked = True Then
                sWkInfo = "0"
            ElseIf strctSetOpt.rdoUpdateWeek.Checked = True Then
                sWkInfo = "1"
            ElseIf strctSetOpt.rdoUpdateMonth.Checked = True Then
                sWkInfo = "2"
            End If
            SetRegValue("WebUpdateMode", sWkInfo)

            '更新ファイル
            sWkInfo = IIf(strctSetOpt.rdoUpdateFileAll.Checked = True, "1", "0")
            ' The string has eight flag positions in the order all, parts, manual, Word, Ichitaro,
            ' PDF, TXT, TXT0.
            sWkInfo = sWkInfo & IIf(strctSetOpt.rdoUpdateFileParts.Checked = True, "1", "0")
            sWkInfo = sWkInfo & IIf(strctSetOpt.rdoUpdateFileManual.Checked = True, "1", "0")
            sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdateFileWord.Checked = True, "1", "0")
            sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdateFileIchitaro.Checked = True, "1", "0")
            sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdateFilePDF.Checked = True, "1", "0")
            sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdateFileTXT.Checked = True, "1", "0")
            sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdateFileTXT0.Checked = True, "1", "0") '修正日2017/06/23 txtの更新有無を追加
            ' The set of codes switches from 0/1 to 2/3. Replacing 0 before 1 is safe because
            ' neither step creates digits the other acts on. For example, "10010000" becomes
            ' "32232222".
            If strctSetOpt.rdoTargetNotAll.Checked = True Then
                sWkInfo = sWkInfo.Replace("0", "2")
                sWkInfo = sWkInfo.Replace("1", "3")
            End If
            SetRegValue("WebUpdateFile", sWkInfo)

            '更新する資料
            If IsNothing(strctSetOpt.chkUpdate2004) = False Then
                ' The string has 13 flag positions, one for each year from 2004 to 2016, in
                ' ascending order.
                sWkInfo = IIf(strctSetOpt.chkUpdate2004.Checked = True, "1", "0")
                sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdate2005.Checked = True, "1", "0")
                sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdate2006.Checked = True, "1", "0")
                sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdate2007.Checked = True, "1", "0")
                sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdate2008.Checked = True, "1", "0")
                sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdate2009.Checked = True, "1", "0")
                sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdate2010.Checked = True, "1", "0")
                sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdate2011.Checked = True, "1", "0")
                sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdate2012.Checked = True, "1", "0")
                sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdate2013.Checked = True, "1", "0")
                sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdate2014.Checked = True, "1", "0")
                sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdate2015.Checked = True, "1", "0")
                sWkInfo = sWkInfo & IIf(strctSetOpt.chkUpdate2016.Checked = True, "1", "0")
            Else
                ' When the 2004 checkbox is absent, all 13 positions are written as "0".
                sWkInfo = ""
                sWkInfo = sWkInfo.PadLeft(13, "0"c)
            End If
            SetRegValue("WebUpdateYear", sWkInfo)

            'ユーザレベル
            SetRegValue("UserLevel", strctMySubject.sUserLevel)

        Catch ex As System.Exception

            ' Any exception skips the remaining writes. It leaves pb_bConfigWriteSuccess as it was
            ' at that point, so a save that was partly written can still report success.
            MsgBox("(WriteRegistry)エラー：" & Err.Number & vbCrLf & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Writes one string value under a subkey of HKEY_CURRENT_USER named after
    ''' strctMySubject.sSubjectNameEN. CreateSubKey opens the key if it already exists. The function
    ''' returns False only when an exception occurs, and the callers in WriteRegistry ignore its
    ''' result.
    ''' </summary>
    Public Function SetRegValue(ByVal sName As String, ByVal sValue As String) As Boolean

        Dim RegKey As Microsoft.Win32.RegistryKey = Nothing

        ' It starts as True and is changed only by the Catch block.
        SetRegValue = True

        Try
            'キーの作製（キーが存在する場合はそのキーを返す）
            RegKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN)

            '書き込み処理
            RegKey.SetValue(sName, sValue)

            'キーを閉じる
            RegKey.Close()

        Catch ex As System.Exception
            ' The key is closed in Finally when SetValue throws.
            SetRegValue = False

        Finally
            ' This close also runs after the successful path's own Close. Calling Close on a key
            ' that is already closed does nothing.
            If RegKey IsNot Nothing Then RegKey.Close()
        End Try

    End Function

End Module
