' Loads this program's saved settings from the registry into the shared pb_ variables and the
' fields of strctMySubject. Machine-wide values under HKEY_LOCAL_MACHINE supply the proxy,
' install, temp and source folders, one data folder per year from 2006 to 2017, and the product
' INFO entries. Per-user options under HKEY_CURRENT_USER supply the year selections, test-making
' options and dialog switches. Every subkey after the proxy values is built from
' strctMySubject.sSubjectNameEN, so that field must be set before ReadRegistry runs. Missing
' values fall back to per-field defaults. The only write is the install date, and only when the
' stored date can't be parsed.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Module mdlCommon

    '***************************************************************************
    '*           レジストリの設定項目を読み込み
    '***************************************************************************
    Private Sub ReadRegistry()

        ' Scratch buffer reused by each read below; every read overwrites it, so it only holds
        ' meaning until the next assignment from it.
        Dim sMyData As String

        ' Any exception in the reads ends the whole routine at the handler below, so fields after
        ' the failing read keep whatever values they already had.
        Try

            '****************
            '   Public変数
            '****************
            sMyData = "" & CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017", "UseProxy", ""))
            ' The "" & prefix turns a Nothing result, which GetValue returns when the key itself
            ' is absent, into "", so ToLower never runs on Nothing. Only text equal to "true" in
            ' any case gives True; "TRUE" gives True, while "1" or "yes" give False.
            pb_bUseProxy = IIf(sMyData <> "", "true" = sMyData.ToLower(), False)
            ' Unlike sMyData, these CStr reads have no "" & prefix, so an absent key leaves
            ' Nothing here rather than "".
            pb_sProxyURL = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017", "ProxyURL", ""))
            ' The port stays a String; "80" is used only when the key exists but has no ProxyPort
            ' value.
            pb_sProxyPort = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017", "ProxyPort", "80"))

            '****************
            '   My変数
            '***************
            '// インストール先ディレクトリ
            strctMySubject.sInitInstallDir = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "InstallDir", ""))
            '// データベース格納ディレクトリ
            strctMySubject.sDatabaseDir = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "DatabaseDir", ""))
            '// 一時作業フォルダ
            strctMySubject.sInitTempDir = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "TempDir", ""))
            '// 一時ﾌｫﾙﾀﾞの存在するﾄﾞﾗｲﾌﾞを調べる
            strctMySubject.sInitTempDrive = Left(strctMySubject.sInitTempDir, 1)
            '//基本データディレクトリ(注意：このデータはバージョン番号によって異なる鉛直は、
            '//同じバージョンでしか使われません
            ReDim strctMySubject.sDataDir(17)
            ' The ReDim above makes slots 0 to 17. Only slots 6 to 17 are filled below, each from
            ' the DataDirNN value whose two digits match the index, so slots 0 to 5 stay Nothing.
            Dim sData As String
            '// 2006年度　v.1.00
            sData = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" _
                                        & strctMySubject.sSubjectNameEN, "DataDir06", ""))
            ' An empty value means no folder is set for that year, and the flag is left alone. A
            ' non-empty path that doesn't exist on disk sets pb_bRefNone2006 True. Flags are only
            ' ever set True here, never reset, so a True from earlier stays True.
            strctMySubject.sDataDir(6) = sData
            If sData <> "" Then
                If Directory.Exists(sData) = False Then
                    '// 存在しない場合
                    pb_bRefNone2006 = True
                End If
            End If
            '// 2007年度　v.1.00
            sData = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" _
                                    & strctMySubject.sSubjectNameEN, "DataDir07", ""))
            ' Same rule as for 2006: slot 7 gets the raw path even when the folder is missing, and
            ' only the flag records the absence.
            strctMySubject.sDataDir(7) = sData
            If sData <> "" Then
                If Directory.Exists(sData) = False Then
                    '// 存在しない場合
                    pb_bRefNone2007 = True
                End If
            End If
            '// 2008年度　v.1.00
            sData = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" _
                                        & strctMySubject.sSubjectNameEN, "DataDir08", ""))
            strctMySubject.sDataDir(8) = sData
            If sData <> "" Then
                If Directory.Exists(sData) = False Then
                    '// 存在しない場合
                    pb_bRefNone2008 = True
                End If
            End If
            '// 2009年度　v.1.00
            sData = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" _
                                        & strctMySubject.sSubjectNameEN, "DataDir09", ""))
            strctMySubject.sDataDir(9) = sData
            If sData <> "" Then
                If Directory.Exists(sData) = False Then
                    '// 存在しない場合
                    pb_bRefNone2009 = True
                End If
            End If
            '// 2010年度　v.1.00
            sData = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" _
                                        & strctMySubject.sSubjectNameEN, "DataDir10", ""))
            strctMySubject.sDataDir(10) = sData
            If sData <> "" Then
                If Directory.Exists(sData) = False Then
                    '// 存在しない場合
                    pb_bRefNone2010 = True
                End If
            End If
            '// 2011年度　v.1.00
            sData = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" _
                                        & strctMySubject.sSubjectNameEN, "DataDir11", ""))
            strctMySubject.sDataDir(11) = sData
            If sData <> "" Then
                If Directory.Exists(sData) = False Then
                    '// 存在しない場合
                    pb_bRefNone2011 = True
                End If
            End If
            '// 2012年度　v.1.00
            sData = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" _
                                        & strctMySubject.sSubjectNameEN, "DataDir12", ""))
            ' Same empty-versus-missing rule for 2012, storing the path in slot 12 and raising
            ' only pb_bRefNone2012.
            strctMySubject.sDataDir(12) = sData
            If sData <> "" Then
                If Directory.Exists(sData) = False Then
                    '// 存在しない場合
                    pb_bRefNone2012 = True
                End If
            End If
            '// 2013年度　v.2.00
            sData = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" _
                                        & strctMySubject.sSubjectNameEN, "DataDir13", ""))
            strctMySubject.sDataDir(13) = sData
            If sData <> "" Then
                If Directory.Exists(sData) = False Then
                    '// 存在しない場合
                    pb_bRefNone2013 = True
                End If
            End If
            '// 2014年度　v.1.00
            sData = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" _
                                        & strctMySubject.sSubjectNameEN, "DataDir14", ""))
            strctMySubject.sDataDir(14) = sData
            If sData <> "" Then
                If Directory.Exists(sData) = False Then
                    '// 存在しない場合
                    pb_bRefNone2014 = True
                End If
            End If
            '// 2015年度
            sData = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" _
                                        & strctMySubject.sSubjectNameEN, "DataDir15", ""))
            strctMySubject.sDataDir(15) = sData
            If sData <> "" Then
                If Directory.Exists(sData) = False Then
                    '// 存在しない場合
                    pb_bRefNone2015 = True
                End If
            End If
            '// 2016年度
            sData = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" _
                                        & strctMySubject.sSubjectNameEN, "DataDir16", ""))
            strctMySubject.sDataDir(16) = sData
            If sData <> "" Then
                If Directory.Exists(sData) = False Then
                    '// 存在しない場合
                    pb_bRefNone2016 = True
                End If
            End If
            '// 2017年度
            sData = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" _
                                        & strctMySubject.sSubjectNameEN, "DataDir17", ""))
            ' Slot 17 is the last index the ReDim allows; a further year would need both a larger
            ' ReDim and another block like this one.
            strctMySubject.sDataDir(17) = sData
            If sData <> "" Then
                If Directory.Exists(sData) = False Then
                    '// 存在しない場合
                    pb_bRefNone2017 = True
                End If
            End If
            '//　更新プログラムの存在するディレクトリ
            strctMySubject.sSourceDir = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "SourceDir", ""))
            '// 文書作成上のデフォルトテンプレート名
            strctMySubject.sDefTemplate = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "DefaultTemplate", "")
            '//　-2000問題、約分問題識別用
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "IndexSelect", "")
            ' An absent or empty IndexSelect value gives "Normal"; any other text is kept exactly
            ' as stored, with no check against a fixed list.
            strctMySubject.sZenbunKensakuPreView = IIf(sMyData <> "", sMyData, "Normal")
            '*****************************
            '//  作成対象区分の選択状況
            '****************************
            '  インストール区分
            '    プログラムをどのように動作するか
            '     1=Administratorとしてインストールする
            '     2=Administrator以外の一般ユーザーとしてインストールする
            '    一般ユーザーの場合はCU下にレジストリを記録します。
            '****************************
            '各レジストリから変数へ呼び出す
            strctMySubject.sInstallFlag = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "InstallFlag", "")
            '****************************
            '//  追加バージョン時の処理
            '内部的に問題が発生するので内部変数を0にロックする
            strctMySubject.b2000 = False
            ' Years 2000 to 2005 are forced to False and have no registry value read, so only the
            ' 2006 to 2017 selections below can be True.
            strctMySubject.b2001 = False
            strctMySubject.b2002 = False
            strctMySubject.b2003 = False
            strctMySubject.b2004 = False
            strctMySubject.b2005 = False
            ' From here on the Select values come from HKEY_CURRENT_USER, so each Windows user has
            ' an independent set of year selections.
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "Select06", "")
            ' Each year uses the same text test as UseProxy: "True" gives True, while an empty or
            ' missing value and any other text give False.
            strctMySubject.b2006 = IIf(sMyData <> "", "true" = sMyData.ToLower(), False)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "Select07", "")
            strctMySubject.b2007 = IIf(sMyData <> "", "true" = sMyData.ToLower(), False)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "Select08", "")
            strctMySubject.b2008 = IIf(sMyData <> "", "true" = sMyData.ToLower(), False)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "Select09", "")
            strctMySubject.b2009 = IIf(sMyData <> "", "true" = sMyData.ToLower(), False)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "Select10", "")
            strctMySubject.b2010 = IIf(sMyData <> "", "true" = sMyData.ToLower(), False)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "Select11", "")
            strctMySubject.b2011 = IIf(sMyData <> "", "true" = sMyData.ToLower(), False)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "Select12", "")
            strctMySubject.b2012 = IIf(sMyData <> "", "true" = sMyData.ToLower(), False)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "Select13", "")
            strctMySubject.b2013 = IIf(sMyData <> "", "true" = sMyData.ToLower(), False)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "Select14", "")
            strctMySubject.b2014 = IIf(sMyData <> "", "true" = sMyData.ToLower(), False)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "Select15", "")
            strctMySubject.b2015 = IIf(sMyData <> "", "true" = sMyData.ToLower(), False)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "Select16", "") ' XAM2017
            strctMySubject.b2016 = IIf(sMyData <> "", "true" = sMyData.ToLower(), False)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "Select17", "") ' XAM2017
            ' Select17 is the last selection read, matching the highest data slot, sDataDir(17).
            strctMySubject.b2017 = IIf(sMyData <> "", "true" = sMyData.ToLower(), False)
            '***************************
            '// テスト作成区分の読み取り
            '***************************
            '// テスト作成オプション(ユーザー設定用)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "TestMakeOption", "")
            ' Stored text is taken as-is; only an empty or missing value becomes "Auto".
            strctMySubject.sTestMakeOption = IIf(sMyData <> "", sMyData, "Auto")
            '// テスト作成履歴
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "TestMakeRecord", "")
            ' An empty or missing value becomes "yes"; the stored text is not checked against a
            ' fixed set.
            strctMySubject.sTestMakeHistory = IIf(sMyData <> "", sMyData, "yes")
            '// テスト作成時の問題順序(v.1.6)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "TestMondaiOrder", "")
            ' Val reads leading digits, so "2" gives 2, "3abc" gives 3, and text with no leading
            ' number gives 0, the same as an empty value.
            strctMySubject.iTestMakeOrder = IIf(sMyData <> "", Val(sMyData), 0)
            '// テスト出力情報
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "TestOutputInfo", "")
            '   文字数は8バイト必須
            strctMySubject.sTestOutPutInfo = IIf(sMyData <> "", sMyData, "11100000")
            '// 更新時ワードを起動するかどうか・・v.1.3
            strctMySubject.sInitWpApp = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "WpApp", "")
            '// WebUpdate更新時のオプション :
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "WebUpdateMode", "")
            ' An empty value gives mode 1, but "0" or non-numeric text gives 0 through Val, so 0
            ' and 1 can both come back.
            strctMySubject.iUpdateMode = IIf(sMyData <> "", Val(sMyData), 1)
            '// Webダウンロード時の設定値(データ)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "WebUpdateFile", "")
            ' The 8-character default applies only to an empty value; stored text of any length is
            ' used unchanged.
            strctMySubject.sUpdateFile = IIf(sMyData <> "", sMyData, "10011111")
            '// Webダウンロード時の設定値(年度)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "WebUpdateYear", "")
            ' IIf evaluates both branches, and PadLeft leaves strings of 13 or more characters
            ' unchanged, so the result always equals the padded form. For example, "101" becomes
            ' "0000000000101", and an empty value becomes 13 zeros.
            strctMySubject.sUpdateYear = IIf(sMyData <> "" And sMyData.Length = 13, sMyData, sMyData.PadLeft(13, "0"c))

            '****************
            '   変数
            '****************
            '// 会社名
            strctMySubject.sCompanyName = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN & "\INFO", "COMPANYNAME", ""))
            '// 製品名 -v.1.5-
            strctMySubject.sProductName = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN & "\INFO", "ProductName", ""))
            '// バージョン
            strctMySubject.sProductVersion = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN & "\INFO", "ProductVersion", ""))
            '// ユーザ名
            strctMySubject.sUserName = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN & "\INFO", "USERNAME", ""))
            '// レジストリキーの場所と登録されている名前(v.1.4)
            strctMySubject.sRegKey = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN & "\INFO", "REGKEY", ""))
            '// シリアルナンバー
            strctMySubject.sSerialKey = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN & "\INFO", "SerialNum", ""))
            '// ユーザのレベル
            '// standard = 標準 professional = プロ special = 特別
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "UserLevel", "")
            ' Any stored text is kept; an empty or missing value becomes "normal".
            strctMySubject.sUserLevel = IIf(sMyData <> "", sMyData, "normal")
            '// インストール終了時刻
            Dim sWrkTime As String
            ' The INSTDATE text is read raw, and parsing happens in the inner Try so a bad date
            ' doesn't reach the outer handler.
            sWrkTime = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN & "\INFO", "INSTDATE", ""))
            Try
                ' CDate follows the current culture's date format. An empty string or unparsable
                ' text throws, which sends control to the recovery below.
                strctMySubject.dtInstallDate = CDate(sWrkTime)
            Catch ex As Exception
                '// レジストリの【INFO】にINSTDATEがない場合、現在の日付を設定、登録
                strctMySubject.dtInstallDate = Now
                '// それでもない場合は、管理者権限モードでしか登録できない
                Call SetRegValueUAC(True, True, "", "", "")
                ' The current time, formatted with FORMAT_DATETIME, is written to INFO\INSTDATE,
                ' so a later run can parse it if that format suits CDate.
                Call SetRegValueUAC(False, True, "INFO", "INSTDATE", Format(strctMySubject.dtInstallDate, FORMAT_DATETIME))
                ' This third call's Boolean result is the only one checked; False shows the
                ' could-not-save warning, and the routine still goes on with dtInstallDate set to
                ' Now.
                If SetRegValueUAC(False, True, "", "", "") = False Then
                    MsgBox("設定内容を保存できませんでした", vbExclamation + vbOKOnly, MSGTTL_ERR)
                End If
                Call SetRegValueUAC(True, True, "", "", "")
            End Try
            '// ダイアログ設定ユーザー設定画面への表示
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "EnableRegDialog", "")
            ' Unlike the year selections, these two switches default to True when the value is
            ' empty or missing; only stored text other than "true" turns them off.
            strctMySubject.bEnableRegDialog = IIf(sMyData <> "", "true" = sMyData.ToLower(), True)
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "EnableNendoDialog", "")
            ' Stored text other than "true" in any case gives False; an empty or missing value
            ' gives True.
            strctMySubject.bEnableNendoDialog = IIf(sMyData <> "", "true" = sMyData.ToLower(), True)
            ' //アプリケーションが起動していない場合の通知ダイアログの表示有無の読込
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "ShowDialogDocOpened", "1")
            ' Only the exact text "1" gives True; "true" or "0" both give False.
            strctMySubject.bShowDialogDocOpened = "1" = sMyData
            ' //ごみ箱を空にする前に確認ダイアログを表示するかどうかの読込
            sMyData = "" & My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "ShowDialogTrayClear", "1")
            ' Same rule as ShowDialogDocOpened: only the exact text "1" gives True.
            strctMySubject.bShowDialogTrayClear = "1" = sMyData

        Catch ex As Exception
            ' In a VB Catch, Err.Number and Err.Description reflect the caught exception. The
            ' message is only shown, and the error is not rethrown, so callers can't tell a
            ' complete load from a partial one.
            MsgBox("(ReadRegistry)エラー：" & CStr(Err.Number) & vbNewLine & Err.Description)
        End Try

    End Sub

End Module
