Partial Module mdlCommon


    '*******************************************************************************
    '　機能：デフォルトのデータフォルダを設定する
    '　引数：typObject	a SET_OPTION type variable by reference
    '*******************************************************************************
    Function GetOldXamDataDir(ByRef typObject As SET_OPTION) As Boolean
        ' True is the result on every path that ends without an exception, including the early
        ' exits for a missing user level, for no older edition found and for a No answer. Only the
        ' Catch sets False, so True does not mean that any folder was carried over or any box
        ' ticked.
        GetOldXamDataDir = True

        ' Reused for every DataDir read. A missing key gives Nothing, which the <> "" tests below
        ' treat like an empty string, so that read is skipped.
        Dim sDataDir As String = ""
        '.管理者以外は、ログオンユーザーレベルのデータフォルダのみ取得

        Try

            ' Leaving here returns True with nothing read from the registry and no box ticked.
            ' Only sUserLevel is tested; sUserLevelWindows, used next, is not.
            If IsNothing(strctMySubject.sUserLevel) Then Exit Function

            ' Holds the list of older editions found, in ascending year order. The first edition
            ' found is written in full as XamYYYY, and each later one adds /YYYY. Example: with
            ' XAM2002, XAM2005 and XAM2010 present for this subject, the list becomes
            ' Xam2002/2005/2010. An edition counts as present when InstallDir under
            ' HKLM\SOFTWARE\LANRILOR\XAMyyyy\ plus the subject's English name is not empty. A
            ' missing value returns the "" default, and a missing key returns Nothing, which VB's
            ' string comparison also treats as equal to "". IIf evaluates both of its branches
            ' every time, which has no side effect here only because both branches are constants.
            ' The checks must stay in year order, or the Xam prefix would attach to the wrong
            ' edition.
            Dim sPackage_Ver As String
            ' The year that a DataDir value stands for, passed to IsExistDataDir. DataDirNN maps
            ' to 2000 + NN, so DataDir07 is checked as 2007. It is assigned again before every
            ' check, so no value carries over from the previous one.
            Dim lLblIdx As Long
            ' ToLower makes the test case-insensitive, so Admin or ADMIN also take this branch.
            ' The guard above tests sUserLevel, while this line reads sUserLevelWindows. If
            ' sUserLevelWindows is Nothing, ToLower throws, and control goes to the Catch, which
            ' shows the error box and returns False. Registry paths under HKLM\SOFTWARE are read
            ' through the process's registry view. On 64-bit Windows, a 32-bit build and a 64-bit
            ' build of this program therefore read different keys under the same path.
            If strctMySubject.sUserLevelWindows.ToLower = "admin" Then
                '.管理者の場合
                sPackage_Ver = ""

                'Xam2002
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2002\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2002", "/2002"))
                'Xam2003
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2003\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2003", "/2003"))
                'Xam2004
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2004\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2004", "/2004"))
                'Xam2005
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2005\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2005", "/2005"))
                'Xam2006
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2006\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2006", "/2006"))
                'Xam2007
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2007\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2007", "/2007"))
                'Xam2008
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2008\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2008", "/2008"))
                'Xam2009
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2009\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2009", "/2009"))
                'Xam2010
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2010\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2010", "/2010"))
                'Xam2011
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2011\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2011", "/2011"))
                'Xam2012
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2012", "/2012"))
                'Xam2013
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2013", "/2013"))
                'Xam2014
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2014", "/2014"))
                'Xam2015
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2015", "/2015"))
                'Xam2016
                sPackage_Ver = sPackage_Ver & _
                        IIf("" = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "InstallDir", ""), "", _
                                                IIf("" = sPackage_Ver, "Xam2016", "/2016"))

                ' No older edition was found for this subject. The function leaves before the
                ' prompt and before SetRegValueUAC is called at all, so no registry flag is raised
                ' and nothing is saved.
                If "" = sPackage_Ver Then Exit Function

                ' Only an explicit No stops the carry-over, and it leaves with True before
                ' anything is written. YesNo offers no Cancel, so the other possible answer is
                ' Yes. The copy below does not consult sPackage_Ver. It reads DataDir values from
                ' every edition key from XAM2002 to XAM2016. An edition whose InstallDir is empty
                ' but which still holds DataDir values is therefore also carried over, even though
                ' it was not named in the message.
                If DialogResult.No = MessageBox.Show(sPackage_Ver & _
                                        "の問題データフォルダ設定を継承しますか？", _
                                        PROJECT_NAME & strctMySubject.sSubjectNameJP & "　メッセージ", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then Exit Function

                'レジストリ操作：データフォルダ登録フラグを上げる
                SetRegValueUAC(True)

                'Xam2002 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2002\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2002 holds DataDir00 to DataDir02. Each edition XAMyyyy holds DataDir00 up to
                ' the value numbered for its own year, so the admin branch makes 3 + 4 + ... + 17
                ' = 150 reads across XAM2002 to XAM2016. The order within each step is fixed:
                ' read, skip if empty, check the folder, and only then pass the path to
                ' SetRegValueUAC, set the flag and tick the box.
                If sDataDir <> "" Then
                    ' The year comes from the value name: DataDir00 gives 2000 + 0 = 2000. Years
                    ' 2000, 2001 and 2002 are the only ones with a step in all fifteen editions of
                    ' this branch. b2000 therefore has up to fifteen chances to become True, and
                    ' this is the first.
                    lLblIdx = 2000
                    ' A folder that fails IsExistDataDir is skipped without a message. Nothing is
                    ' passed to SetRegValueUAC, and the flag and box keep their previous state,
                    ' which may already be True from an earlier edition.
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' The path is written under the same value name it was read from, so
                        ' DataDir00 of any edition lands on DataDir00. Editions are processed from
                        ' oldest to newest. When several editions hold DataDir00 with an existing
                        ' folder, SetRegValueUAC is called once for each of them, the newest
                        ' edition's path last.
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        ' Flags and boxes are only ever set to True in this function, never
                        ' cleared. A year found valid in any edition stays ticked even when a
                        ' later edition's folder for the same year fails the check.
                        strctMySubject.b2000 = True
                        ' typObject is a SET_OPTION whose chk controls are changed directly here.
                        ' This function must therefore run on the thread that created those
                        ' Windows Forms controls.
                        typObject.chk2000.Checked = True
                    End If
                End If

                ' sDataDir is a String, but Registry.GetValue returns Object, so this line relies
                ' on implicit conversion. A string value is taken as is. A DWORD or QWORD value
                ' becomes its decimal text and is then handled as a path. A multi-string value
                ' arrives as a String array, which cannot convert and throws, so control goes to
                ' the Catch and the steps already done are kept.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2002\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                ' The test compares text, so a value that exists but holds an empty string is
                ' skipped exactly like an absent one. A value holding only spaces is not empty, so
                ' it goes on to IsExistDataDir.
                If sDataDir <> "" Then
                    ' 2001 = 2000 + 1. The year is typed here as a number, and the value name is
                    ' typed two lines down as literal text. Nothing in the code links the two, so
                    ' they must be changed together. The same pair recurs in every edition that
                    ' holds DataDir01.
                    lLblIdx = 2001
                    ' IsExistDataDir receives both the year and the path, and its Boolean result
                    ' alone decides whether the next three statements run. An exception raised
                    ' inside it ends the whole function through the Catch. The reads for the
                    ' remaining values and editions are then never made.
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' When XAM2002's DataDir01 passes, this is the first call under DataDir01.
                        ' Up to fourteen later editions can each call again under the same name.
                        ' Across the branch, the calls for one value name follow edition order,
                        ' oldest first.
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        ' The structure flag is set before the box. If the next statement throws,
                        ' b2001 is already True while chk2001 is not, and the Catch returns False
                        ' with the two out of step.
                        strctMySubject.b2001 = True
                        ' Windows Forms raises CheckedChanged only when Checked actually changes
                        ' value. The first step that ticks an unticked chk2001 therefore triggers
                        ' any handler attached to it, and later editions setting it True again
                        ' raise nothing. Such a handler runs synchronously here, before the next
                        ' registry read.
                        typObject.chk2001.Checked = True
                    End If
                End If

                ' DataDir02 is the highest value name the oldest edition holds, matching its own
                ' year 2002. This is read 3 of the 150 made in the admin branch.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2002\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    ' 2002 = 2000 + 2, the newest year that XAM2002 can set.
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' When XAM2002's DataDir02 passes, this is the first call under DataDir02.
                        ' Worked case: XAM2002 and XAM2010 both pass for DataDir02, and every
                        ' edition between them is empty or fails. Exactly two calls are made, the
                        ' XAM2002 path first and the XAM2010 path second.
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        ' A tick from the oldest edition is never withdrawn. If chk2002 is set
                        ' here, it is still set when the branch ends 147 reads later.
                        typObject.chk2002.Checked = True
                    End If
                End If
                'Xam2002 <<<

                'Xam2003 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2003\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2003 holds four values, DataDir00 to DataDir03, for a running total of 7
                ' reads. Its first three repeat the names, flags and boxes of the XAM2002 reads
                ' above. A year already ticked from XAM2002 is set True again, and SetRegValueUAC
                ' is called again with this edition's path.
                If sDataDir <> "" Then
                    ' Second check of year 2000, now with XAM2003's path. IsExistDataDir can
                    ' accept one edition's path and reject another's for the same year. A
                    ' rejection here leaves any True from XAM2002 in place.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' XAM2003's path is sent under the same name that XAM2002's path may
                        ' already have been sent under. The two paths are not compared with each
                        ' other, so an identical path is simply sent a second time.
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                ' Read 5 of 150. Registry.GetValue opens the key from the full path string on
                ' every call, and nothing in this function keeps a key open between reads. Each of
                ' the 150 reads therefore opens its key again.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2003\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' Worked case for DataDir01: XAM2002 passes with folder A and XAM2003
                        ' passes with folder B. Calls go out with A and then with B under
                        ' DataDir01. b2001 and chk2001 are set True both times; the second time
                        ' changes nothing.
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2003\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' Second possible call under DataDir02, after XAM2002's. Every edition
                        ' from here on sends its own DataDir02 path when it passes, regardless of
                        ' what an older edition sent.
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                ' DataDir03 is the newest value of XAM2003. Year 2003 can be reached from here and
                ' from every later edition up to XAM2016, 14 editions in all.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2003\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    ' 2003 = 2000 + 3. No earlier step in this branch touches year 2003, so b2003
                    ' and chk2003 can change for the first time only here.
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' The value name DataDir03 is written here for the first time in the
                        ' function. XAM2002 has no step for it.
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        ' If XAM2003's own DataDir03 fails, chk2003 can still be ticked later by
                        ' XAM2004 or any newer edition in this branch.
                        typObject.chk2003.Checked = True
                    End If
                End If
                'Xam2003 <<<

                'Xam2004 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2004\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2004 holds five values, DataDir00 to DataDir04, for a running total of 12
                ' reads. Only DataDir04 adds a year not offered by an older edition.
                If sDataDir <> "" Then
                    ' Third check of year 2000, read 8 of 150. In one call of the function, the
                    ' year 2000 check can run up to fifteen times, once per edition.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' The result of this per-value call is not examined. Only the closing
                        ' SetRegValueUAC(False) after XAM2016 has its result tested, so a
                        ' per-value call that reports failure goes unnoticed here.
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                ' Between matching steps of different editions, only the XAMyyyy segment of the
                ' key string changes. The subject segment and the value-name literal are the same
                ' as in the XAM2002 and XAM2003 steps for DataDir01.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2004\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2004\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' The third argument is the empty string in every per-value call of this
                        ' function. Only the value name and the path differ from call to call.
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2004\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' Second possible call under DataDir03, after XAM2003's.
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        typObject.chk2003.Checked = True
                    End If
                End If

                ' DataDir04 is the newest value of XAM2004 and maps to year 2004, b2004 and
                ' chk2004. Any of 13 editions, XAM2004 to XAM2016, can tick it.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2004\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir04", "")
                If sDataDir <> "" Then
                    ' 2004 = 2000 + 4. Up to this step, no code in the function sets b2004.
                    lLblIdx = 2004
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir04", sDataDir)
                        strctMySubject.b2004 = True
                        ' Ticks are never cleared, so chk2004 set here stays ticked through the
                        ' remaining 138 reads of the branch.
                        typObject.chk2004.Checked = True
                    End If
                End If
                'Xam2004 <<<

                'Xam2005 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2005\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2005 holds six values, DataDir00 to DataDir05, for a running total of 18
                ' reads. The earlier five repeat targets already covered by XAM2002 to XAM2004.
                If sDataDir <> "" Then
                    ' Read 13 of 150, the first of XAM2005's six. Every edition block restarts at
                    ' DataDir00. The years passed to IsExistDataDir therefore drop back to 2000 at
                    ' the start of each block and rise by one per step.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2005\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2005\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    ' Year 2002 is checked for the fourth time, after XAM2002, XAM2003 and
                    ' XAM2004. Worked count: any year Y up to 2002 has 15 checks in this branch,
                    ' and any later year has 2016 - Y + 1, so 2005 has 12 and 2016 has 1.
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2005\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' Third possible call under DataDir03, after those of XAM2003 and XAM2004.
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        typObject.chk2003.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2005\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir04", "")
                If sDataDir <> "" Then
                    lLblIdx = 2004
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' Second possible call under DataDir04, after XAM2004's.
                        SetRegValueUAC(False, True, "", "DataDir04", sDataDir)
                        strctMySubject.b2004 = True
                        typObject.chk2004.Checked = True
                    End If
                End If

                ' DataDir05 is the newest value of XAM2005 and maps to year 2005. A passing folder
                ' here is written as DataDir05, whichever edition it came from.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2005\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir05", "")
                If sDataDir <> "" Then
                    ' 2005 = 2000 + 5. Twelve editions, XAM2005 to XAM2016, hold a step for this
                    ' year, and this is the first of them.
                    lLblIdx = 2005
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir05", sDataDir)
                        strctMySubject.b2005 = True
                        ' Worked case: XAM2005's DataDir05 passes, XAM2006's is empty and
                        ' XAM2007's fails. Only one call is made under DataDir05, with the XAM2005
                        ' path. b2005 and chk2005 are True from this step to the end of the
                        ' branch.
                        typObject.chk2005.Checked = True
                    End If
                End If
                'Xam2005 <<<

                'Xam2006 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2006\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2006 holds seven values, DataDir00 to DataDir06, for a running total of 25
                ' reads. The pattern of value name, year, flag and box is the same as in every
                ' other edition.
                If sDataDir <> "" Then
                    ' Read 19 of 150, the first of XAM2006's seven, and the fifth check of year
                    ' 2000.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2006\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    ' 2001 for the fifth time. The step differs from the XAM2002 one only in the
                    ' edition segment of the key string.
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2006\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2006\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    ' Read 22 of 150. Year 2003 is checked for the fourth time, after XAM2003,
                    ' XAM2004 and XAM2005.
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        typObject.chk2003.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2006\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir04", "")
                If sDataDir <> "" Then
                    lLblIdx = 2004
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir04", sDataDir)
                        strctMySubject.b2004 = True
                        typObject.chk2004.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2006\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir05", "")
                If sDataDir <> "" Then
                    ' Second of the twelve possible checks for year 2005.
                    lLblIdx = 2005
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir05", sDataDir)
                        strctMySubject.b2005 = True
                        typObject.chk2005.Checked = True
                    End If
                End If

                ' DataDir06 is the newest value of XAM2006 and maps to year 2006, b2006 and
                ' chk2006.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2006\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir06", "")
                If sDataDir <> "" Then
                    ' 2006 = 2000 + 6. Eleven editions, XAM2006 to XAM2016, hold a step for this
                    ' year.
                    lLblIdx = 2006
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' First possible call under DataDir06. No earlier edition in this branch
                        ' sends a DataDir06 path.
                        SetRegValueUAC(False, True, "", "DataDir06", sDataDir)
                        strctMySubject.b2006 = True
                        ' If no edition from XAM2006 to XAM2016 yields a passing DataDir06 path,
                        ' chk2006 keeps whatever state it had when the function was entered.
                        ' Nothing here sets it to False.
                        typObject.chk2006.Checked = True
                    End If
                End If
                'Xam2006 <<<

                'Xam2007 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2007\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2007 holds eight values, DataDir00 to DataDir07, for a running total of 33
                ' reads. From here on, each edition repeats all older years before adding its own.
                If sDataDir <> "" Then
                    ' Read 26 of 150, the first of XAM2007's eight, and the sixth check of year
                    ' 2000.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2007\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2007\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2007\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    ' Year 2003 is checked for the fifth time (2007 - 2003 + 1 = 5).
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        typObject.chk2003.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2007\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir04", "")
                If sDataDir <> "" Then
                    lLblIdx = 2004
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir04", sDataDir)
                        strctMySubject.b2004 = True
                        typObject.chk2004.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2007\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir05", "")
                If sDataDir <> "" Then
                    lLblIdx = 2005
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir05", sDataDir)
                        strctMySubject.b2005 = True
                        typObject.chk2005.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2007\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir06", "")
                If sDataDir <> "" Then
                    ' 2006 for the second of its eleven possible checks.
                    lLblIdx = 2006
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir06", sDataDir)
                        strctMySubject.b2006 = True
                        typObject.chk2006.Checked = True
                    End If
                End If

                ' DataDir07 is the newest value of XAM2007 and maps to year 2007. Editions XAM2007
                ' to XAM2016 can all tick it.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2007\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir07", "")
                If sDataDir <> "" Then
                    ' 2007 = 2000 + 7, the first of the ten checks of this year.
                    lLblIdx = 2007
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' First possible call under DataDir07.
                        SetRegValueUAC(False, True, "", "DataDir07", sDataDir)
                        strctMySubject.b2007 = True
                        typObject.chk2007.Checked = True
                    End If
                End If
                'Xam2007 <<<

                'Xam2008 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2008\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2008 holds nine values, DataDir00 to DataDir08, for a running total of 42
                ' reads.
                If sDataDir <> "" Then
                    ' Read 34 of 150, the first of XAM2008's nine, and the seventh check of year
                    ' 2000.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2008\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2008\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    ' Year 2002 is checked for the seventh time, one check per edition from
                    ' XAM2002 to XAM2008.
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2008\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        typObject.chk2003.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2008\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir04", "")
                If sDataDir <> "" Then
                    lLblIdx = 2004
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir04", sDataDir)
                        strctMySubject.b2004 = True
                        typObject.chk2004.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2008\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir05", "")
                If sDataDir <> "" Then
                    lLblIdx = 2005
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir05", sDataDir)
                        strctMySubject.b2005 = True
                        typObject.chk2005.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2008\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir06", "")
                If sDataDir <> "" Then
                    lLblIdx = 2006
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir06", sDataDir)
                        strctMySubject.b2006 = True
                        typObject.chk2006.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2008\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir07", "")
                If sDataDir <> "" Then
                    ' 2007 for the second of its ten possible checks.
                    lLblIdx = 2007
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir07", sDataDir)
                        strctMySubject.b2007 = True
                        typObject.chk2007.Checked = True
                    End If
                End If

                ' DataDir08 is the newest value of XAM2008 and maps to year 2008, b2008 and
                ' chk2008.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2008\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir08", "")
                If sDataDir <> "" Then
                    ' 2008 = 2000 + 8, the first of nine checks, one per edition from XAM2008 to
                    ' XAM2016.
                    lLblIdx = 2008
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir08", sDataDir)
                        strctMySubject.b2008 = True
                        ' Worked case: only XAM2012 holds a DataDir08 path that passes. The 2008
                        ' steps of XAM2008 to XAM2011 then do nothing, and chk2008 is ticked from
                        ' XAM2012. The last call under DataDir08 carries that path unless XAM2013,
                        ' XAM2014, XAM2015 or XAM2016 also pass.
                        typObject.chk2008.Checked = True
                    End If
                End If
                'Xam2008 <<<

                'Xam2009 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2009\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2009 holds ten values, DataDir00 to DataDir09, for a running total of 52
                ' reads.
                If sDataDir <> "" Then
                    ' Read 43 of 150, the first of XAM2009's ten, and the eighth check of year
                    ' 2000.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                ' If sSubjectNameEN is Nothing, the & operator treats it as an empty string. The
                ' key string then ends with the backslash after XAM2009, with no subject segment.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2009\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2009\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                ' Read 46 of 150 (43 + 3). Year 2003 is checked for the sixth time (2009 - 2003 +
                ' 1 = 7 counting this edition, so this is the seventh of fourteen).
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2009\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        typObject.chk2003.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2009\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir04", "")
                If sDataDir <> "" Then
                    lLblIdx = 2004
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir04", sDataDir)
                        strctMySubject.b2004 = True
                        typObject.chk2004.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2009\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir05", "")
                If sDataDir <> "" Then
                    lLblIdx = 2005
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir05", sDataDir)
                        strctMySubject.b2005 = True
                        typObject.chk2005.Checked = True
                    End If
                End If

                ' DataDir06 gives 2006. In XAM2009 this is the fourth of its eleven possible
                ' checks (2009 - 2006 + 1 = 4).
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2009\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir06", "")
                If sDataDir <> "" Then
                    lLblIdx = 2006
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir06", sDataDir)
                        strctMySubject.b2006 = True
                        typObject.chk2006.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2009\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir07", "")
                If sDataDir <> "" Then
                    lLblIdx = 2007
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir07", sDataDir)
                        strctMySubject.b2007 = True
                        typObject.chk2007.Checked = True
                    End If
                End If

                ' Read 51 of 150 (43 + 8). Year 2008 is checked for the second of its nine times.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2009\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir08", "")
                If sDataDir <> "" Then
                    lLblIdx = 2008
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir08", sDataDir)
                        strctMySubject.b2008 = True
                        typObject.chk2008.Checked = True
                    End If
                End If

                ' DataDir09 is the newest value of XAM2009 and maps to year 2009. It is the last
                ' value name with a leading zero. From DataDir10 on, the two digits are read
                ' directly as the year offset.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2009\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir09", "")
                If sDataDir <> "" Then
                    ' 2009 = 2000 + 9. Eight editions, XAM2009 to XAM2016, hold a step for this
                    ' year.
                    lLblIdx = 2009
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' First possible call under DataDir09.
                        SetRegValueUAC(False, True, "", "DataDir09", sDataDir)
                        strctMySubject.b2009 = True
                        typObject.chk2009.Checked = True
                    End If
                End If
                'Xam2009 <<<

                'Xam2010 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2010\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2010 holds eleven values, DataDir00 to DataDir10, for a running total of 63
                ' reads.
                If sDataDir <> "" Then
                    ' Read 53 of 150, the first of XAM2010's eleven, and the ninth check of year
                    ' 2000.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                ' Registry.GetValue throws when the process may not read the key, and that
                ' exception ends the branch through the Catch. A key that simply does not exist
                ' gives Nothing instead and is skipped.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2010\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2010\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2010\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        typObject.chk2003.Checked = True
                    End If
                End If

                ' 2004 for the seventh of its thirteen possible checks (2010 - 2004 + 1 = 7).
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2010\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir04", "")
                If sDataDir <> "" Then
                    lLblIdx = 2004
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir04", sDataDir)
                        strctMySubject.b2004 = True
                        typObject.chk2004.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2010\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir05", "")
                If sDataDir <> "" Then
                    lLblIdx = 2005
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir05", sDataDir)
                        strctMySubject.b2005 = True
                        typObject.chk2005.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2010\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir06", "")
                If sDataDir <> "" Then
                    lLblIdx = 2006
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir06", sDataDir)
                        strctMySubject.b2006 = True
                        typObject.chk2006.Checked = True
                    End If
                End If

                ' 2007 for the fourth of its ten possible checks.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2010\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir07", "")
                If sDataDir <> "" Then
                    lLblIdx = 2007
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir07", sDataDir)
                        strctMySubject.b2007 = True
                        typObject.chk2007.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2010\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir08", "")
                If sDataDir <> "" Then
                    lLblIdx = 2008
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir08", sDataDir)
                        strctMySubject.b2008 = True
                        typObject.chk2008.Checked = True
                    End If
                End If

                ' Read 62 of 150 (53 + 9). Year 2009 is checked for the second of its eight times.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2010\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir09", "")
                If sDataDir <> "" Then
                    lLblIdx = 2009
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir09", sDataDir)
                        strctMySubject.b2009 = True
                        typObject.chk2009.Checked = True
                    End If
                End If

                ' DataDir10 first appears in XAM2010 and maps to year 2010, b2010 and chk2010.
                ' Editions XAM2010 to XAM2016, seven in all, can tick it.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2010\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir10", "")
                If sDataDir <> "" Then
                    ' 2010 = 2000 + 10, the first of the seven checks of this year.
                    lLblIdx = 2010
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' First possible call under DataDir10.
                        SetRegValueUAC(False, True, "", "DataDir10", sDataDir)
                        strctMySubject.b2010 = True
                        typObject.chk2010.Checked = True
                    End If
                End If
                'Xam2010 <<<

                'Xam2011 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2011\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2011 holds twelve values, DataDir00 to DataDir11, for a running total of 75
                ' reads.
                If sDataDir <> "" Then
                    ' Read 64 of 150, the first of XAM2011's twelve, and the tenth check of year
                    ' 2000.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2011\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2011\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2011\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        typObject.chk2003.Checked = True
                    End If
                End If

                ' 2004 for the eighth of its thirteen possible checks.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2011\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir04", "")
                If sDataDir <> "" Then
                    lLblIdx = 2004
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir04", sDataDir)
                        strctMySubject.b2004 = True
                        typObject.chk2004.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2011\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir05", "")
                If sDataDir <> "" Then
                    lLblIdx = 2005
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir05", sDataDir)
                        strctMySubject.b2005 = True
                        typObject.chk2005.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2011\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir06", "")
                If sDataDir <> "" Then
                    lLblIdx = 2006
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir06", sDataDir)
                        strctMySubject.b2006 = True
                        typObject.chk2006.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2011\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir07", "")
                If sDataDir <> "" Then
                    lLblIdx = 2007
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir07", sDataDir)
                        strctMySubject.b2007 = True
                        typObject.chk2007.Checked = True
                    End If
                End If

                ' 2008 for the fourth of its nine possible checks.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2011\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir08", "")
                If sDataDir <> "" Then
                    lLblIdx = 2008
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir08", sDataDir)
                        strctMySubject.b2008 = True
                        typObject.chk2008.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2011\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir09", "")
                If sDataDir <> "" Then
                    lLblIdx = 2009
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' The value name here, DataDir09, must match lLblIdx 2009, b2009 and
                        ' chk2009 two lines around it. A mismatch, such as DataDir09 with b2008,
                        ' would still compile and would tick the wrong year without any message.
                        SetRegValueUAC(False, True, "", "DataDir09", sDataDir)
                        strctMySubject.b2009 = True
                        typObject.chk2009.Checked = True
                    End If
                End If

                ' Read 74 of 150 (64 + 10). Year 2010 is checked for the second of its seven
                ' times.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2011\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir10", "")
                If sDataDir <> "" Then
                    lLblIdx = 2010
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir10", sDataDir)
                        strctMySubject.b2010 = True
                        typObject.chk2010.Checked = True
                    End If
                End If

                ' DataDir11 is the newest value of XAM2011 and maps to year 2011.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2011\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir11", "")
                If sDataDir <> "" Then
                    ' 2011 = 2000 + 11. Six editions, XAM2011 to XAM2016, hold a step for this
                    ' year.
                    lLblIdx = 2011
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir11", sDataDir)
                        strctMySubject.b2011 = True
                        ' chk2011 set here stays ticked for the last 75 reads of the branch.
                        typObject.chk2011.Checked = True
                    End If
                End If
                'Xam2011 <<<

                'Xam2012 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2012 holds thirteen values, DataDir00 to DataDir12, for a running total of 88
                ' reads.
                If sDataDir <> "" Then
                    ' Read 76 of 150, the first of XAM2012's thirteen, and the eleventh check of
                    ' year 2000.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        typObject.chk2003.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir04", "")
                If sDataDir <> "" Then
                    lLblIdx = 2004
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir04", sDataDir)
                        strctMySubject.b2004 = True
                        typObject.chk2004.Checked = True
                    End If
                End If

                ' 2005 for the eighth of its twelve possible checks (2012 - 2005 + 1 = 8).
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir05", "")
                If sDataDir <> "" Then
                    lLblIdx = 2005
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir05", sDataDir)
                        strctMySubject.b2005 = True
                        typObject.chk2005.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir06", "")
                If sDataDir <> "" Then
                    lLblIdx = 2006
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir06", sDataDir)
                        strctMySubject.b2006 = True
                        typObject.chk2006.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir07", "")
                If sDataDir <> "" Then
                    lLblIdx = 2007
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir07", sDataDir)
                        strctMySubject.b2007 = True
                        typObject.chk2007.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir08", "")
                If sDataDir <> "" Then
                    lLblIdx = 2008
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir08", sDataDir)
                        strctMySubject.b2008 = True
                        typObject.chk2008.Checked = True
                    End If
                End If

                ' 2009 for the fourth of its eight possible checks.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir09", "")
                If sDataDir <> "" Then
                    lLblIdx = 2009
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir09", sDataDir)
                        strctMySubject.b2009 = True
                        typObject.chk2009.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir10", "")
                If sDataDir <> "" Then
                    lLblIdx = 2010
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir10", sDataDir)
                        strctMySubject.b2010 = True
                        typObject.chk2010.Checked = True
                    End If
                End If

                ' Read 87 of 150 (76 + 11). Year 2011 is checked for the second of its six times.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir11", "")
                If sDataDir <> "" Then
                    lLblIdx = 2011
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir11", sDataDir)
                        strctMySubject.b2011 = True
                        typObject.chk2011.Checked = True
                    End If
                End If

                ' DataDir12 is the newest value of XAM2012 and maps to year 2012, b2012 and
                ' chk2012.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2012\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir12", "")
                If sDataDir <> "" Then
                    ' 2012 = 2000 + 12. Five editions, XAM2012 to XAM2016, hold a step for this
                    ' year.
                    lLblIdx = 2012
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' First possible call under DataDir12. At most five calls under this name
                        ' can occur in one run of the branch.
                        SetRegValueUAC(False, True, "", "DataDir12", sDataDir)
                        strctMySubject.b2012 = True
                        typObject.chk2012.Checked = True
                    End If
                End If
                'Xam2012 <<<

                'Xam2013 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2013 holds fourteen values, DataDir00 to DataDir13, for a running total of
                ' 102 reads.
                If sDataDir <> "" Then
                    ' Read 89 of 150, the first of XAM2013's fourteen, and the twelfth check of
                    ' year 2000.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        typObject.chk2003.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir04", "")
                If sDataDir <> "" Then
                    lLblIdx = 2004
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir04", sDataDir)
                        strctMySubject.b2004 = True
                        typObject.chk2004.Checked = True
                    End If
                End If

                ' 2005 for the ninth of its twelve possible checks.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir05", "")
                If sDataDir <> "" Then
                    lLblIdx = 2005
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir05", sDataDir)
                        strctMySubject.b2005 = True
                        typObject.chk2005.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir06", "")
                If sDataDir <> "" Then
                    lLblIdx = 2006
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir06", sDataDir)
                        strctMySubject.b2006 = True
                        typObject.chk2006.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir07", "")
                If sDataDir <> "" Then
                    lLblIdx = 2007
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir07", sDataDir)
                        strctMySubject.b2007 = True
                        typObject.chk2007.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir08", "")
                If sDataDir <> "" Then
                    lLblIdx = 2008
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir08", sDataDir)
                        strctMySubject.b2008 = True
                        typObject.chk2008.Checked = True
                    End If
                End If

                ' 2009 for the fifth of its eight possible checks.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir09", "")
                If sDataDir <> "" Then
                    lLblIdx = 2009
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir09", sDataDir)
                        strctMySubject.b2009 = True
                        typObject.chk2009.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir10", "")
                If sDataDir <> "" Then
                    lLblIdx = 2010
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir10", sDataDir)
                        strctMySubject.b2010 = True
                        typObject.chk2010.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir11", "")
                If sDataDir <> "" Then
                    lLblIdx = 2011
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir11", sDataDir)
                        strctMySubject.b2011 = True
                        typObject.chk2011.Checked = True
                    End If
                End If

                ' Read 101 of 150 (89 + 12). Year 2012 is checked for the second of its five
                ' times.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir12", "")
                If sDataDir <> "" Then
                    lLblIdx = 2012
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir12", sDataDir)
                        strctMySubject.b2012 = True
                        typObject.chk2012.Checked = True
                    End If
                End If

                ' DataDir13 is the newest value of XAM2013 and maps to year 2013. Only XAM2013 to
                ' XAM2016 can tick it in this branch.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2013\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir13", "")
                If sDataDir <> "" Then
                    ' 2013 = 2000 + 13, the first of the four checks of this year.
                    lLblIdx = 2013
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir13", sDataDir)
                        strctMySubject.b2013 = True
                        typObject.chk2013.Checked = True
                    End If
                End If
                'Xam2013 <<<

                'Xam2014 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2014 holds fifteen values, DataDir00 to DataDir14, for a running total of 117
                ' reads.
                If sDataDir <> "" Then
                    ' Read 103 of 150, the first of XAM2014's fifteen, and the thirteenth check of
                    ' year 2000.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        typObject.chk2003.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir04", "")
                If sDataDir <> "" Then
                    lLblIdx = 2004
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir04", sDataDir)
                        strctMySubject.b2004 = True
                        typObject.chk2004.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir05", "")
                If sDataDir <> "" Then
                    lLblIdx = 2005
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir05", sDataDir)
                        strctMySubject.b2005 = True
                        typObject.chk2005.Checked = True
                    End If
                End If

                ' 2006 for the ninth of its eleven possible checks.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir06", "")
                If sDataDir <> "" Then
                    lLblIdx = 2006
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir06", sDataDir)
                        strctMySubject.b2006 = True
                        typObject.chk2006.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir07", "")
                If sDataDir <> "" Then
                    lLblIdx = 2007
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir07", sDataDir)
                        strctMySubject.b2007 = True
                        typObject.chk2007.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir08", "")
                If sDataDir <> "" Then
                    lLblIdx = 2008
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir08", sDataDir)
                        strctMySubject.b2008 = True
                        typObject.chk2008.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir09", "")
                If sDataDir <> "" Then
                    lLblIdx = 2009
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir09", sDataDir)
                        strctMySubject.b2009 = True
                        typObject.chk2009.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir10", "")
                If sDataDir <> "" Then
                    lLblIdx = 2010
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir10", sDataDir)
                        strctMySubject.b2010 = True
                        typObject.chk2010.Checked = True
                    End If
                End If

                ' 2011 for the fourth of its six possible checks.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir11", "")
                If sDataDir <> "" Then
                    lLblIdx = 2011
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir11", sDataDir)
                        strctMySubject.b2011 = True
                        typObject.chk2011.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir12", "")
                If sDataDir <> "" Then
                    lLblIdx = 2012
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir12", sDataDir)
                        strctMySubject.b2012 = True
                        typObject.chk2012.Checked = True
                    End If
                End If

                ' Read 116 of 150 (103 + 13). Year 2013 is checked for the second of its four
                ' times.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir13", "")
                If sDataDir <> "" Then
                    lLblIdx = 2013
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir13", sDataDir)
                        strctMySubject.b2013 = True
                        typObject.chk2013.Checked = True
                    End If
                End If

                ' DataDir14 is the newest value of XAM2014 and maps to year 2014, b2014 and
                ' chk2014.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2014\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir14", "")
                If sDataDir <> "" Then
                    ' 2014 = 2000 + 14. Only XAM2014, XAM2015 and XAM2016 hold a step for this
                    ' year.
                    lLblIdx = 2014
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir14", sDataDir)
                        strctMySubject.b2014 = True
                        typObject.chk2014.Checked = True
                    End If
                End If
                'Xam2014 <<<

                'Xam2015 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2015 holds sixteen values, DataDir00 to DataDir15, for a running total of 133
                ' reads.
                If sDataDir <> "" Then
                    ' Read 118 of 150, the first of XAM2015's sixteen, and the fourteenth check of
                    ' year 2000.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        typObject.chk2003.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir04", "")
                If sDataDir <> "" Then
                    lLblIdx = 2004
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir04", sDataDir)
                        strctMySubject.b2004 = True
                        typObject.chk2004.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir05", "")
                If sDataDir <> "" Then
                    lLblIdx = 2005
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir05", sDataDir)
                        strctMySubject.b2005 = True
                        typObject.chk2005.Checked = True
                    End If
                End If

                ' 2006 for the tenth of its eleven possible checks.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir06", "")
                If sDataDir <> "" Then
                    lLblIdx = 2006
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir06", sDataDir)
                        strctMySubject.b2006 = True
                        typObject.chk2006.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir07", "")
                If sDataDir <> "" Then
                    lLblIdx = 2007
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir07", sDataDir)
                        strctMySubject.b2007 = True
                        typObject.chk2007.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir08", "")
                If sDataDir <> "" Then
                    lLblIdx = 2008
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir08", sDataDir)
                        strctMySubject.b2008 = True
                        typObject.chk2008.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir09", "")
                If sDataDir <> "" Then
                    lLblIdx = 2009
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir09", sDataDir)
                        strctMySubject.b2009 = True
                        typObject.chk2009.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir10", "")
                If sDataDir <> "" Then
                    lLblIdx = 2010
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir10", sDataDir)
                        strctMySubject.b2010 = True
                        typObject.chk2010.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir11", "")
                If sDataDir <> "" Then
                    lLblIdx = 2011
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir11", sDataDir)
                        strctMySubject.b2011 = True
                        typObject.chk2011.Checked = True
                    End If
                End If

                ' 2012 for the fourth of its five possible checks.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir12", "")
                If sDataDir <> "" Then
                    lLblIdx = 2012
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir12", sDataDir)
                        strctMySubject.b2012 = True
                        typObject.chk2012.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir13", "")
                If sDataDir <> "" Then
                    lLblIdx = 2013
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir13", sDataDir)
                        strctMySubject.b2013 = True
                        typObject.chk2013.Checked = True
                    End If
                End If

                ' Read 132 of 150 (118 + 14). Year 2014 is checked for the second of its three
                ' times.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir14", "")
                If sDataDir <> "" Then
                    lLblIdx = 2014
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir14", sDataDir)
                        strctMySubject.b2014 = True
                        typObject.chk2014.Checked = True
                    End If
                End If

                ' DataDir15 is the newest value of XAM2015 and maps to year 2015. Only XAM2015 and
                ' XAM2016 offer it here.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2015\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir15", "")
                If sDataDir <> "" Then
                    ' 2015 = 2000 + 15, the first of the two checks of this year.
                    lLblIdx = 2015
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir15", sDataDir)
                        strctMySubject.b2015 = True
                        typObject.chk2015.Checked = True
                    End If
                End If
                'Xam2015 <<<

                'Xam2016 >>>
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir00", "")
                ' XAM2016 is the last edition read in the admin branch. It holds seventeen values,
                ' DataDir00 to DataDir16, bringing the total to 150 reads. Because it is processed
                ' last, its paths are the final ones passed to SetRegValueUAC for every year it
                ' holds.
                If sDataDir <> "" Then
                    ' Read 134 of 150, and the fifteenth and last check of year 2000.
                    lLblIdx = 2000
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' If this folder fails, the final DataDir00 path sent is the one from the
                        ' newest older edition whose folder passed. That need not be XAM2015's
                        ' path.
                        SetRegValueUAC(False, True, "", "DataDir00", sDataDir)
                        strctMySubject.b2000 = True
                        typObject.chk2000.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir01", "")
                If sDataDir <> "" Then
                    lLblIdx = 2001
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir01", sDataDir)
                        strctMySubject.b2001 = True
                        typObject.chk2001.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir02", "")
                If sDataDir <> "" Then
                    lLblIdx = 2002
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir02", sDataDir)
                        strctMySubject.b2002 = True
                        typObject.chk2002.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir03", "")
                If sDataDir <> "" Then
                    lLblIdx = 2003
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir03", sDataDir)
                        strctMySubject.b2003 = True
                        typObject.chk2003.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir04", "")
                If sDataDir <> "" Then
                    lLblIdx = 2004
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir04", sDataDir)
                        strctMySubject.b2004 = True
                        typObject.chk2004.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir05", "")
                If sDataDir <> "" Then
                    lLblIdx = 2005
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir05", sDataDir)
                        strctMySubject.b2005 = True
                        typObject.chk2005.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir06", "")
                If sDataDir <> "" Then
                    lLblIdx = 2006
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir06", sDataDir)
                        strctMySubject.b2006 = True
                        typObject.chk2006.Checked = True
                    End If
                End If

                ' 2007 for the tenth and last of its possible checks. After this step, b2007 and
                ' chk2007 cannot change again in the admin branch.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir07", "")
                If sDataDir <> "" Then
                    lLblIdx = 2007
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir07", sDataDir)
                        strctMySubject.b2007 = True
                        typObject.chk2007.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir08", "")
                If sDataDir <> "" Then
                    lLblIdx = 2008
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir08", sDataDir)
                        strctMySubject.b2008 = True
                        typObject.chk2008.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir09", "")
                If sDataDir <> "" Then
                    lLblIdx = 2009
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir09", sDataDir)
                        strctMySubject.b2009 = True
                        typObject.chk2009.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir10", "")
                If sDataDir <> "" Then
                    lLblIdx = 2010
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir10", sDataDir)
                        strctMySubject.b2010 = True
                        typObject.chk2010.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir11", "")
                If sDataDir <> "" Then
                    lLblIdx = 2011
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir11", sDataDir)
                        strctMySubject.b2011 = True
                        typObject.chk2011.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir12", "")
                If sDataDir <> "" Then
                    lLblIdx = 2012
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir12", sDataDir)
                        strctMySubject.b2012 = True
                        typObject.chk2012.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir13", "")
                If sDataDir <> "" Then
                    lLblIdx = 2013
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir13", sDataDir)
                        strctMySubject.b2013 = True
                        typObject.chk2013.Checked = True
                    End If
                End If

                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir14", "")
                If sDataDir <> "" Then
                    lLblIdx = 2014
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir14", sDataDir)
                        strctMySubject.b2014 = True
                        typObject.chk2014.Checked = True
                    End If
                End If

                ' Read 149 of 150 (134 + 15). Year 2015 is checked for the second and last time.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir15", "")
                If sDataDir <> "" Then
                    lLblIdx = 2015
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        SetRegValueUAC(False, True, "", "DataDir15", sDataDir)
                        strctMySubject.b2015 = True
                        typObject.chk2015.Checked = True
                    End If
                End If

                ' DataDir16 is offered by XAM2016 alone in this branch and maps to year 2016. Year
                ' 2017 has no step here: b2017 and chk2017 are reached only from the non-admin
                ' XAM2017 block.
                sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2016\" & _
                                                    strctMySubject.sSubjectNameEN, "DataDir16", "")
                If sDataDir <> "" Then
                    ' 2016 = 2000 + 16, the only check of this year in the admin branch.
                    lLblIdx = 2016
                    If IsExistDataDir(lLblIdx, sDataDir) = True Then
                        ' This is the only call under DataDir16, and the last per-value call
                        ' before the save.
                        SetRegValueUAC(False, True, "", "DataDir16", sDataDir)
                        strctMySubject.b2016 = True
                        ' Last per-value step of the branch. All up to 150 per-value calls have
                        ' been made by this point, and the save follows.
                        typObject.chk2016.Checked = True
                    End If
                End If
                'Xam2016 <<<

                If SetRegValueUAC(False) = False Then
                    ' The save is the SetRegValueUAC(False) call in the If condition above. When
                    ' it returns False, this box is the only effect. Flags and ticks already set
                    ' are not rolled back, the closing SetRegValueUAC(True) still runs, and the
                    ' function still returns True.
                    MsgBox("設定内容を保存できませんでした", _
                            MsgBoxStyle.Exclamation, MSGTTL_ERR)
                End If

                '管理者権限解除
                SetRegValueUAC(True)

                ' Admins always leave here, so the XAM2017 block below runs only for non-admin
                ' users. Admins never read XAM2017, and non-admins never read XAM2002 to XAM2016.
                ' Whatever the save returned, this exit returns True.
                Exit Function
            End If


            'Xam2017 >>>
            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir00", "")
            ' Non-admin path. It reads only XAM2017, values DataDir00 to DataDir17, 18 reads for
            ' years 2000 to 2017. There is no prompt and no SetRegValueUAC call, so nothing is
            ' written to the registry. The only effect is the flags and boxes for folders that
            ' pass IsExistDataDir. The key is read from HKLM, the same hive the admin branch uses.
            If sDataDir <> "" Then
                ' The comparison with "admin" is exact after lowering. A level such as
                ' Administrator becomes "administrator", which does not match, so that user takes
                ' this path and not the admin branch. 2000 = 2000 + 0, as in the admin steps.
                lLblIdx = 2000
                ' The check uses the same year-and-path call as the admin branch. Here, its result
                ' only drives the flag and the box.
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    ' Unlike the admin steps, a folder that passes is not written back under its
                    ' value name. The flag and the tick are the whole effect, and both stay True
                    ' once set.
                    strctMySubject.b2000 = True
                    ' For a non-admin, the box is the only visible result. A tick here can stand
                    ' for a folder that this function never writes back to the registry.
                    typObject.chk2000.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir01", "")
            ' Same rule as above for DataDir01: 2001, b2001 and chk2001. An empty or missing value
            ' leaves the previous state of the flag and box unchanged.
            If sDataDir <> "" Then
                ' 2001 = 2000 + 1, read 2 of the 18 in this path.
                lLblIdx = 2001
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2001 = True
                    typObject.chk2001.Checked = True
                End If
            End If

            ' Only XAM2017 is read in this path, so each year from 2000 to 2017 has exactly one
            ' step and one chance per call.
            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir02", "")
            If sDataDir <> "" Then
                lLblIdx = 2002
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2002 = True
                    typObject.chk2002.Checked = True
                End If
            End If

            ' Read 4 of 18. DataDir03 gives 2003.
            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir03", "")
            If sDataDir <> "" Then
                lLblIdx = 2003
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2003 = True
                    typObject.chk2003.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir04", "")
            If sDataDir <> "" Then
                ' 2004 = 2000 + 4, read 5 of 18.
                lLblIdx = 2004
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2004 = True
                    typObject.chk2004.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir05", "")
            If sDataDir <> "" Then
                lLblIdx = 2005
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2005 = True
                    typObject.chk2005.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir06", "")
            If sDataDir <> "" Then
                ' 2006 = 2000 + 6, read 7 of 18.
                lLblIdx = 2006
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2006 = True
                    typObject.chk2006.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir07", "")
            If sDataDir <> "" Then
                lLblIdx = 2007
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2007 = True
                    typObject.chk2007.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir08", "")
            If sDataDir <> "" Then
                ' 2008 = 2000 + 8, read 9 of 18.
                lLblIdx = 2008
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2008 = True
                    typObject.chk2008.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir09", "")
            ' DataDir09 maps to 2009. The value names up to DataDir09 carry a leading zero, so the
            ' name cannot be built from the year by plain number-to-text conversion without
            ' padding.
            If sDataDir <> "" Then
                lLblIdx = 2009
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2009 = True
                    typObject.chk2009.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir10", "")
            ' DataDir10 maps to 2010, b2010 and chk2010.
            If sDataDir <> "" Then
                lLblIdx = 2010
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2010 = True
                    typObject.chk2010.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir11", "")
            If sDataDir <> "" Then
                ' 2011 = 2000 + 11, read 12 of 18.
                lLblIdx = 2011
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2011 = True
                    typObject.chk2011.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir12", "")
            If sDataDir <> "" Then
                ' 2012 = 2000 + 12, read 13 of 18.
                lLblIdx = 2012
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2012 = True
                    typObject.chk2012.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir13", "")
            If sDataDir <> "" Then
                lLblIdx = 2013
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2013 = True
                    typObject.chk2013.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir14", "")
            If sDataDir <> "" Then
                ' 2014 = 2000 + 14, read 15 of 18.
                lLblIdx = 2014
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2014 = True
                    typObject.chk2014.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir15", "")
            If sDataDir <> "" Then
                lLblIdx = 2015
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2015 = True
                    typObject.chk2015.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir16", "")
            If sDataDir <> "" Then
                ' 2016 = 2000 + 16, read 17 of 18. In the admin branch this year came only from
                ' XAM2016; here it comes only from XAM2017.
                lLblIdx = 2016
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2016 = True
                    typObject.chk2016.Checked = True
                End If
            End If

            sDataDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & _
                                                strctMySubject.sSubjectNameEN, "DataDir17", "")
            If sDataDir <> "" Then
                ' DataDir17 and year 2017 appear only in this block. It is the one place where
                ' b2017 and chk2017 can be set, and only for a non-admin user.
                lLblIdx = 2017
                ' 2017 = 2000 + 17, read 18 of 18. This is the last registry read of the non-admin
                ' path.
                If IsExistDataDir(lLblIdx, sDataDir) = True Then
                    strctMySubject.b2017 = True
                    ' After this, control leaves the Try without an error, and the function
                    ' returns the True set at its start.
                    typObject.chk2017.Checked = True
                End If
            End If
            'Xam2017 <<<
        Catch ex As Exception
            ' Err.Number and Err.Description are filled from the caught exception. Work already
            ' done is not undone: flags and boxes set before the failure stay set. In the admin
            ' branch, an exception after the first SetRegValueUAC(True) skips both the final save
            ' and the closing SetRegValueUAC(True). The SetRegValueUAC(False, True, ...) calls
            ' made before the failure are left without that save.
            MsgBox("(GetOldXamDataDir)エラー：" & Err.Number & vbCrLf & Err.Description)
            ' Assigning to the function name stores the result without leaving. Control continues
            ' through End Try to End Function, which returns False. The modal message box above
            ' has already been closed by the time the caller receives that False.
            GetOldXamDataDir = False
        End Try
    End Function


End Module
