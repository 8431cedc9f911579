' Loads the saved user settings into an options form and adds three helpers for distribution and
' preview. SetOption reads the shared strctMySubject record and the pb_ proxy fields, decodes flag
' strings character by character and sets the controls of the SET_OPTION structure it is given.
' For a missing test-preview option or user level it also writes a default back into
' strctMySubject, so code that reads those values later sees the default only after SetOption has
' run. GetFileNo looks up a file number and DaimonID for a DaimonNo through OLE DB, GetURL cuts
' the first web address out of a text line, and ViewOutputLayout draws a small placeholder page
' for one of four layouts in a RichTextBox.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Module mdlCommon

    '*ユーザー設定情報構造体
    Public pb_bUseProxy As Boolean  'プロキシ使用の有無
    ''' <summary>
    ''' Copied into the form's proxy controls by SetOption; its checkbox partner is pb_bUseProxy
    ''' above.
    ''' </summary>
    Public pb_sProxyURL As String   'プロキシサーバー名
    ''' <summary>
    ''' Kept as text and turned into a number only when shown: Val("8080") gives 8080, and text with
    ''' no leading digits gives 0.
    ''' </summary>
    Public pb_sProxyPort As String 'プロキシサーバーポート

    Private f As Integer
    '-------------------------------------------------------------------------------
    '   オプション設定
    '-------------------------------------------------------------------------------
    Sub SetOption(ByRef strctSetOpt As SET_OPTION)
        ' i indexes the paper-format list while it is searched for the saved template. b records
        ' which digit, "1" or "3", marks an enabled position in sUpdateFile.
        Dim i As Integer
        Dim b As Boolean
        ' This is the Catch variable; the error messages read Err.Number and Err.Description,
        ' which describe the same caught exception.
        Dim e As Exception
        '
        '
        Try
            'データフォルダー
            If Not (IsNothing(strctSetOpt.txtDir2017)) Then
                ' Index n of sDataDir belongs to year 2000+n, so index 17 fills the 2017 box and
                ' index 0 fills the 2000 box.
                strctSetOpt.txtDir2017.Text = strctMySubject.sDataDir(17)
                strctSetOpt.txtDir2016.Text = strctMySubject.sDataDir(16)
                strctSetOpt.txtDir2015.Text = strctMySubject.sDataDir(15)
                strctSetOpt.txtDir2014.Text = strctMySubject.sDataDir(14)
                strctSetOpt.txtDir2013.Text = strctMySubject.sDataDir(13)
                strctSetOpt.txtDir2012.Text = strctMySubject.sDataDir(12)
                strctSetOpt.txtDir2011.Text = strctMySubject.sDataDir(11)
                strctSetOpt.txtDir2010.Text = strctMySubject.sDataDir(10)
                strctSetOpt.txtDir2009.Text = strctMySubject.sDataDir(9)
                strctSetOpt.txtDir2008.Text = strctMySubject.sDataDir(8)
                strctSetOpt.txtDir2007.Text = strctMySubject.sDataDir(7)
                strctSetOpt.txtDir2006.Text = strctMySubject.sDataDir(6)
                strctSetOpt.txtDir2005.Text = strctMySubject.sDataDir(5)
                strctSetOpt.txtDir2004.Text = strctMySubject.sDataDir(4)
                strctSetOpt.txtDir2003.Text = strctMySubject.sDataDir(3)
                strctSetOpt.txtDir2002.Text = strctMySubject.sDataDir(2)
                strctSetOpt.txtDir2001.Text = strctMySubject.sDataDir(1)
                strctSetOpt.txtDir2000.Text = strctMySubject.sDataDir(0)
                'データ更新の有無
                strctSetOpt.chkUpdate2016.Checked = (strctMySubject.sUpdateYear.Substring(12, 1) = "1")
                ' Position k of sUpdateYear is the flag for year 2004+k: position 12 is 2016 and
                ' position 0 is 2004. The string needs at least 13 characters, or Substring throws
                ' and every remaining step of the method is skipped.
                strctSetOpt.chkUpdate2015.Checked = (strctMySubject.sUpdateYear.Substring(11, 1) = "1")
                strctSetOpt.chkUpdate2014.Checked = (strctMySubject.sUpdateYear.Substring(10, 1) = "1")
                strctSetOpt.chkUpdate2013.Checked = (strctMySubject.sUpdateYear.Substring(9, 1) = "1")
                strctSetOpt.chkUpdate2012.Checked = (strctMySubject.sUpdateYear.Substring(8, 1) = "1")
                strctSetOpt.chkUpdate2011.Checked = (strctMySubject.sUpdateYear.Substring(7, 1) = "1")
                strctSetOpt.chkUpdate2010.Checked = (strctMySubject.sUpdateYear.Substring(6, 1) = "1")
                strctSetOpt.chkUpdate2009.Checked = (strctMySubject.sUpdateYear.Substring(5, 1) = "1")
                strctSetOpt.chkUpdate2008.Checked = (strctMySubject.sUpdateYear.Substring(4, 1) = "1")
                strctSetOpt.chkUpdate2007.Checked = (strctMySubject.sUpdateYear.Substring(3, 1) = "1")
                strctSetOpt.chkUpdate2006.Checked = (strctMySubject.sUpdateYear.Substring(2, 1) = "1")
                strctSetOpt.chkUpdate2005.Checked = (strctMySubject.sUpdateYear.Substring(1, 1) = "1")
                strctSetOpt.chkUpdate2004.Checked = (strctMySubject.sUpdateYear.Substring(0, 1) = "1")
            End If
            '起動アプリケーション
            If Not (IsNothing(strctMySubject.sInitWpApp)) Then
                ' The comparison ignores case, so "Ichitaro" and "ICHITARO" also match.
                If strctMySubject.sInitWpApp.ToLower = "ichitaro" Then
                    strctSetOpt.rdoIchitaro.Checked = True
                Else
                    strctSetOpt.rdoWord.Checked = True
                End If
            Else
                strctSetOpt.rdoWord.Checked = True
            End If
            ' Whichever button the branch above checked, Word ends up checked here, and the two
            ' disables below keep the user from changing it.
            strctSetOpt.rdoWord.Checked = True  '当面、Wordしか実装されていない
            '
            strctSetOpt.rdoIchitaro.Enabled = False  '当面い選択不可
            strctSetOpt.rdoWord.Enabled = False      '当面W選択不可
            '問題プレビュー
            If Not (IsNothing(strctMySubject.sTestMakeOption)) Then
                ' The preview option is applied only when the form has the rdoAuto button. A value
                ' of "auto" in any letter case picks automatic, and any other value picks manual.
                If Not (IsNothing(strctSetOpt.rdoAuto)) Then
                    If strctMySubject.sTestMakeOption.ToLower = "auto" Then
                        strctSetOpt.rdoAuto.Checked = True
                    Else
                        strctSetOpt.rdoManual.Checked = True
                    End If
                End If
            Else
                ' Only the shared record gets the default here. The two radio buttons keep
                ' whatever state they had on entry.
                strctMySubject.sTestMakeOption = "auto" '設定がなければオートに設定
            End If
            '
            SetPaperSizeList(strctSetOpt.lboxSelectFormat, strctMySubject.sInitWpApp)
            ' Index 0 is the fallback when there is no saved template or it matches no entry. If
            ' SetPaperSizeList left the list empty, this assignment throws and the rest of the
            ' method is skipped.
            strctSetOpt.lboxSelectFormat.SelectedIndex = 0    'デフォルトは標準問題（第一選択）
            If Not (IsNothing(strctMySubject.sDefTemplate)) Then
                For i = 0 To strctSetOpt.lboxSelectFormat.Items.Count - 1
                    ' Option Strict Off lets the saved string be compared with the Object list
                    ' item. The first equal item wins and ends the search.
                    If (strctMySubject.sDefTemplate = strctSetOpt.lboxSelectFormat.Items(i)) Then
                        strctSetOpt.lboxSelectFormat.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
            '出力順
            If Not (IsNothing(strctMySubject.iTestMakeOrder)) Then
                ' Values 0, 1 and 2 each pick their own order button. Any other number, for
                ' example 3 or -1, falls to the answers-only button.
                If strctMySubject.iTestMakeOrder = 0 Then
                    strctSetOpt.rdoKougo.Checked = True
                ElseIf strctMySubject.iTestMakeOrder = 1 Then
                    strctSetOpt.rdoBetubetu.Checked = True
                ElseIf strctMySubject.iTestMakeOrder = 2 Then
                    strctSetOpt.rdoMondaiOnly.Checked = True
                Else
                    strctSetOpt.rdoKaitouOnly.Checked = True
                End If
            Else
                strctSetOpt.rdoKougo.Checked = True
            End If
            '履歴
            If Not (IsNothing(strctMySubject.sTestMakeHistory)) Then
                ' Only "yes" in any letter case turns history on. Another value turns it off, and
                ' no value at all turns it on.
                If strctMySubject.sTestMakeHistory.ToLower = "yes" Then
                    strctSetOpt.chkHistory.Checked = True
                Else
                    strctSetOpt.chkHistory.Checked = False
                End If
            Else
                strctSetOpt.chkHistory.Checked = True
            End If
            '出力オプション
            If Not (IsNothing(strctMySubject.sTestOutPutInfo)) Then
                'ファイルNo
                If strctMySubject.sTestOutPutInfo.Substring(0, 1) = "1" Then
                    ' The seven positions of sTestOutPutInfo are, in order: file number, fiscal
                    ' year, issue date, memo, condition, category and remarks. For example,
                    ' "1010000" checks only file number and issue date. The string must have at
                    ' least seven characters.
                    strctSetOpt.chkOPutFileNo.Checked = True
                Else
                    strctSetOpt.chkOPutFileNo.Checked = False
                End If
                '年度
                If strctMySubject.sTestOutPutInfo.Substring(1, 1) = "1" Then
                    strctSetOpt.chkOPutNendo.Checked = True
                Else
                    strctSetOpt.chkOPutNendo.Checked = False
                End If
                '発行次
                If strctMySubject.sTestOutPutInfo.Substring(2, 1) = "1" Then
                    strctSetOpt.chkOPutNittei.Checked = True
                Else
                    strctSetOpt.chkOPutNittei.Checked = False
                End If
                'メモ
                If strctMySubject.sTestOutPutInfo.Substring(3, 1) = "1" Then
                    strctSetOpt.chkOPutMemo.Checked = True
                Else
                    strctSetOpt.chkOPutMemo.Checked = False
                End If
                '条件
                If strctMySubject.sTestOutPutInfo.Substring(4, 1) = "1" Then
                    strctSetOpt.chkOPutJoken.Checked = True
                Else
                    strctSetOpt.chkOPutJoken.Checked = False
                End If
                '分類
                If strctMySubject.sTestOutPutInfo.Substring(5, 1) = "1" Then
                    strctSetOpt.chkOPutBunrui.Checked = True
                Else
                    strctSetOpt.chkOPutBunrui.Checked = False
                End If
                '備考
                If strctMySubject.sTestOutPutInfo.Substring(6, 1) = "1" Then
                    strctSetOpt.chkOPutBikou.Checked = True
                Else
                    strctSetOpt.chkOPutBikou.Checked = False
                End If
            End If
            'データ更新対象年度
            If Not IsNothing(strctMySubject.b2017) Or
            Not IsNothing(strctMySubject.b2016) Or
            Not IsNothing(strctMySubject.b2015) Or
            Not IsNothing(strctMySubject.b2014) Or
            Not IsNothing(strctMySubject.b2013) Or
            Not IsNothing(strctMySubject.b2012) Or
            Not IsNothing(strctMySubject.b2011) Or
            Not IsNothing(strctMySubject.b2010) Or
            Not IsNothing(strctMySubject.b2009) Or
            Not IsNothing(strctMySubject.b2008) Or
            Not IsNothing(strctMySubject.b2007) Or
            Not IsNothing(strctMySubject.b2006) Or
            Not IsNothing(strctMySubject.b2005) Or
            Not IsNothing(strctMySubject.b2004) Or
            Not IsNothing(strctMySubject.b2003) Or
            Not IsNothing(strctMySubject.b2002) Or
            Not IsNothing(strctMySubject.b2001) Or
            Not IsNothing(strctMySubject.b2000) Then
                ' Each year flag is copied straight into the checkbox of the same year, from 2017
                ' down to 2000.
                If (strctMySubject.b2017) Then
                    strctSetOpt.chk2017.Checked = True
                Else
                    strctSetOpt.chk2017.Checked = False
                End If
                If (strctMySubject.b2016) Then
                    strctSetOpt.chk2016.Checked = True
                Else
                    strctSetOpt.chk2016.Checked = False
                End If
                If (strctMySubject.b2015) Then
                    strctSetOpt.chk2015.Checked = True
                Else
                    strctSetOpt.chk2015.Checked = False
                End If
                If (strctMySubject.b2014) Then
                    strctSetOpt.chk2014.Checked = True
                Else
                    strctSetOpt.chk2014.Checked = False
                End If
                If (strctMySubject.b2013) Then
                    strctSetOpt.chk2013.Checked = True
                Else
                    strctSetOpt.chk2013.Checked = False
                End If
                If (strctMySubject.b2012) Then
                    strctSetOpt.chk2012.Checked = True
                Else
                    strctSetOpt.chk2012.Checked = False
                End If
                If (strctMySubject.b2011) Then
                    strctSetOpt.chk2011.Checked = True
                Else
                    strctSetOpt.chk2011.Checked = False
                End If
                If (strctMySubject.b2010) Then
                    strctSetOpt.chk2010.Checked = True
                Else
                    strctSetOpt.chk2010.Checked = False
                End If
                If (strctMySubject.b2009) Then
                    strctSetOpt.chk2009.Checked = True
                Else
                    strctSetOpt.chk2009.Checked = False
                End If
                If (strctMySubject.b2008) Then
                    strctSetOpt.chk2008.Checked = True
                Else
                    strctSetOpt.chk2008.Checked = False
                End If
                If (strctMySubject.b2007) Then
                    strctSetOpt.chk2007.Checked = True
                Else
                    strctSetOpt.chk2007.Checked = False
                End If
                If (strctMySubject.b2006) Then
                    strctSetOpt.chk2006.Checked = True
                Else
                    strctSetOpt.chk2006.Checked = False
                End If
                If (strctMySubject.b2005) Then
                    strctSetOpt.chk2005.Checked = True
                Else
                    strctSetOpt.chk2005.Checked = False
                End If
                If (strctMySubject.b2004) Then
                    strctSetOpt.chk2004.Checked = True
                Else
                    strctSetOpt.chk2004.Checked = False
                End If
                If (strctMySubject.b2003) Then
                    strctSetOpt.chk2003.Checked = True
                Else
                    strctSetOpt.chk2003.Checked = False
                End If
                If (strctMySubject.b2002) Then
                    strctSetOpt.chk2002.Checked = True
                Else
                    strctSetOpt.chk2002.Checked = False
                End If
                If (strctMySubject.b2001) Then
                    strctSetOpt.chk2001.Checked = True
                Else
                    strctSetOpt.chk2001.Checked = False
                End If
                If (strctMySubject.b2000) Then
                    strctSetOpt.chk2000.Checked = True
                Else
                    strctSetOpt.chk2000.Checked = False
                End If
            End If
            '全文検索プレビュー
            If Not (IsNothing(strctMySubject.sZenbunKensakuPreView)) Then
                ' "normal" in any letter case turns the full-text-search preview on, and any other
                ' value turns it off. With no value, both buttons stay as they were.
                If strctMySubject.sZenbunKensakuPreView.ToLower = "normal" Then
                    strctSetOpt.rdoPreDspON.Checked = True
                Else
                    strctSetOpt.rdoPreDspOFF.Checked = True
                End If
            End If
            'データ更新モード
            If Not (IsNothing(strctMySubject.iUpdateMode)) Then
                ' Values 0, 1 and 2 mean automatic updating daily, weekly or monthly. Any value
                ' above 2, for example 3, means manual, and then no period button is set here. A
                ' negative value selects automatic but sets no period.
                If 2 < strctMySubject.iUpdateMode Then
                    strctSetOpt.rdoUpdateManual.Checked = True
                Else
                    strctSetOpt.rdoUpdateAuto.Checked = True
                End If
                If strctMySubject.iUpdateMode = 0 Then
                    strctSetOpt.rdoUpdateDay.Checked = True
                ElseIf strctMySubject.iUpdateMode = 1 Then
                    strctSetOpt.rdoUpdateWeek.Checked = True
                ElseIf strctMySubject.iUpdateMode = 2 Then
                    strctSetOpt.rdoUpdateMonth.Checked = True
                End If
            End If
            'アップデートファイル
            If Not (IsNothing(strctMySubject.sUpdateFile)) Then
                ' Removing every "2" makes the string shorter only if it held a "2", and the same
                ' holds for "3". If either digit is present, b is False: the enabled digit becomes
                ' "3" and the target is "not all". Otherwise the enabled digit is "1". For
                ' example, "10010000" checks All and Word with target all, while "13000100" checks
                ' only Parts, with target not all.
                If (strctMySubject.sUpdateFile.Replace("2", "").Length < strctMySubject.sUpdateFile.Length) Or
                (strctMySubject.sUpdateFile.Replace("3", "").Length < strctMySubject.sUpdateFile.Length) Then
                    b = False
                Else
                    b = True
                End If
                ' IIf returns an Object, and the comparison with the one-character substring is
                ' resolved late under Option Strict Off. sUpdateFile needs at least eight
                ' characters for positions 0 to 7.
                strctSetOpt.rdoUpdateFileAll.Checked = (strctMySubject.sUpdateFile.Substring(0, 1) = IIf(b, "1", "3"))
                strctSetOpt.rdoUpdateFileParts.Checked = (strctMySubject.sUpdateFile.Substring(1, 1) = IIf(b, "1", "3"))
                strctSetOpt.rdoUpdateFileManual.Checked = (strctMySubject.sUpdateFile.Substring(2, 1) = IIf(b, "1", "3"))
                strctSetOpt.chkUpdateFileWord.Checked = (strctMySubject.sUpdateFile.Substring(3, 1) = IIf(b, "1", "3"))
                strctSetOpt.chkUpdateFileIchitaro.Checked = (strctMySubject.sUpdateFile.Substring(4, 1) = IIf(b, "1", "3"))
                strctSetOpt.chkUpdateFilePDF.Checked = (strctMySubject.sUpdateFile.Substring(5, 1) = IIf(b, "1", "3"))
                strctSetOpt.chkUpdateFileTXT.Checked = (strctMySubject.sUpdateFile.Substring(6, 1) = IIf(b, "1", "3"))
                strctSetOpt.chkUpdateFileTXT0.Checked = (strctMySubject.sUpdateFile.Substring(7, 1) = IIf(b, "1", "3"))
                'データ収集対象
                strctSetOpt.rdoTargetAll.Checked = b
                ' The two target buttons always take opposite states, both taken from the same b
                ' flag.
                strctSetOpt.rdoTargetNotAll.Checked = Not (b)
            End If
            'システム設定
            'プロキシサーバー
            strctSetOpt.chkUseProxy.Checked = pb_bUseProxy  'プロキシ使用の有無
            strctSetOpt.txtProxyURL.Text = pb_sProxyURL     'プロキシサーバー名
            ' If the number from Val lies outside the Minimum and Maximum of the up-down control,
            ' the assignment throws and the user-level default below is never written.
            strctSetOpt.nudProxyPort.Value = Val(pb_sProxyPort) 'プロキシサーバーポート
            'ユーザーレベル
            If IsNothing(strctMySubject.sUserLevel) Then
                'デフォルト値の設定
                strctMySubject.sUserLevel = "normal"
            End If
        Catch e
            ' An error in any step leaves every later control as it was. Nothing is retried and
            ' the method returns normally after the message.
            MessageBox.Show(
                "(SetOption)エラー番号：" & CStr(Err.Number) & vbCrLf &
                Err.Description,
                MSGTTL_ERR)
        End Try
    End Sub
    '===============================================================================
    '   配布関連
    '===============================================================================
    '-------------------------------------------------------------------------------
    '   文字列ＤＢ検索コマンド作成
    '-------------------------------------------------------------------------------
    Function GetFileNo(ByVal sDaimonNo As String, ByRef sFileNo As String, ByRef iDaimonID As Integer) As String
        ' txtFilter first holds the SQL text and is then reused as the result. An empty string
        ' means a row was found, the Japanese text means no row matched, and on an exception the
        ' error description is returned. sFileNo and iDaimonID are assigned only when a row
        ' exists.
        Dim txtFilter As String
        ' The connection is never opened explicitly. OleDbDataAdapter.Fill opens a closed
        ' connection and closes it again, so the Close call below finds it already closed.
        Dim cnMyConnect As New OleDbConnection  'データベース接続オブジェクト
        Dim dsFileNo As DataSet             'データセットオブジェクト
        Dim tbl As DataTable                'テーブル
        Dim rw As DataRow                   'テーブル行
        Dim iCount As Integer               'データ数
        Dim e As Exception
        '
        dsFileNo = New DataSet("DS_FILENO")
        Try
            cnMyConnect.ConnectionString = CreateDBConnStr()
            txtFilter = "SELECT "
            txtFilter &= "FileIndex.FileNo,MainIndex.DaimonID "
            txtFilter &= "FROM FileIndex,MainIndex "
            ' OLE DB binds "?" placeholders by position, not by name, so the single parameter
            ' added below fills this slot.
            txtFilter &= "WHERE MainIndex.DaimonNo=?"
            txtFilter &= "  AND MainIndex.FileID=FileIndex.FileID"
            'データセットの作成
            Dim da As New OleDbDataAdapter(txtFilter, cnMyConnect)
            ' A Nothing DaimonNo is replaced with an empty string before it is bound.
            da.SelectCommand.Parameters.AddWithValue("@DaimonNo", If(sDaimonNo, ""))
            ' The result rows go into a table named by DT_MAININDEX, and the same name is used to
            ' read them back.
            da.Fill(dsFileNo, DT_MAININDEX)
            tbl = dsFileNo.Tables(DT_MAININDEX)
            iCount = tbl.Rows.Count
            If 0 < iCount Then
                ' Only the first row is used when several match. The query has no ORDER BY, so the
                ' database decides which row comes first.
                rw = tbl.Rows(0)

                ' A DBNull in either column makes CStr or CInt throw, and the error text is
                ' returned. If the exception is raised later, for example by the Substring below,
                ' sFileNo and iDaimonID have already been written.
                sFileNo = CStr(rw.Item(0))
                iDaimonID = CInt(rw.Item(1))
                ' For file numbers that begin with one of these letters, the first six characters
                ' are kept and the DaimonID is added as one character. IDs 0–9 become digits and
                ' IDs from 10 become letters from "A". For example, "T12345xx" with ID 11 becomes
                ' "T12345B". A file number shorter than six characters makes Substring throw.
                If sFileNo.Substring(0, 1) = "T" Or sFileNo.Substring(0, 1) = "S" Or
                sFileNo.Substring(0, 1) = "R" Or sFileNo.Substring(0, 1) = "Q" Or
                sFileNo.Substring(0, 1) = "P" Or sFileNo.Substring(0, 1) = "N" Or
                sFileNo.Substring(0, 1) = "M" Or sFileNo.Substring(0, 1) = "L" Or
                sFileNo.Substring(0, 1) = "K" Or sFileNo.Substring(0, 1) = "J" Or
                sFileNo.Substring(0, 1) = "H" Or sFileNo.Substring(0, 1) = "G" Or
                sFileNo.Substring(0, 1) = "F" Or sFileNo.Substring(0, 1) = "E" Then
                    Dim strDainNo As String
                    If iDaimonID < 10 Then
                        strDainNo = CStr(iDaimonID)
                    Else
                        ' Chr(65 + (11 - 10)) gives Chr(66), which is "B". The letter sequence
                        ' starts at "A" for ID 10.
                        strDainNo = CStr(Chr(65 + (iDaimonID - 10)))
                    End If
                    sFileNo = sFileNo.Substring(0, 6) & strDainNo
                End If
                txtFilter = ""
            Else
                txtFilter = "該当するデータがありません"
            End If
            'データベースを閉じる
            cnMyConnect.Close()
            ' Assigning the function name sets the return value without leaving the function.
            GetFileNo = txtFilter
        Catch e
            GetFileNo = Err.Description
        End Try
    End Function
    '-------------------------------------------------------------------------------
    '   リストからURLを拾い出す
    '-------------------------------------------------------------------------------
    Function GetURL(ByVal sItem As String) As String
        ' Starting from "" means the Finally block returns an empty string whenever nothing was
        ' found or an exception occurred, for example when sItem is Nothing.
        Dim sRtn As String = ""
        Dim iStart, iEnd, iPoint As Integer
        Dim e As Exception
        '
        'sItemの中からhttp://を探す
        Try
            iPoint = sItem.IndexOf("http://")
            If (iPoint = -1) Then
                iPoint = sItem.IndexOf("https://")
                If (iPoint = -1) Then
                    ' The Finally block still runs after this Return and sets the result to sRtn,
                    ' which is also "".
                    GetURL = ""
                    Return ""
                End If
            End If
            iStart = iPoint
            'http://の位置から空白を探す
            iEnd = sItem.IndexOf(" ", iPoint)
            'iEndがー1なら以降のすべてがURL
            If (iEnd = -1) Then
                ' When no space follows, the address runs to the end of the string.
                iEnd = sItem.Length
                'iStart以降のすべてがURL
                sRtn = sItem.Substring(iStart, iEnd - iStart)
            Else
                sRtn = sItem.Substring(iStart, iEnd - iStart)
            End If
        Catch e
            MessageBox.Show(
                "(GetURL)エラー番号：" & CStr(Err.Number) & vbCrLf &
                Err.Description,
                MSGTTL_ERR)
        Finally
            GetURL = sRtn
        End Try
    End Function
    '-------------------------------------------------------------------------------
    '   プレビュー用白紙版 用紙レイアウト表示  ※このデータはレイアウトデータから作成可能だが、
    '　プレビューする機会は多く包括的なデータであるため、プログラムでのハードコードとした★二行目
    '-------------------------------------------------------------------------------
    Sub ViewOutputLayout(ByRef rchLayout As RichTextBox, ByRef iLayout As Integer)
        ' A 4-point font shrinks the spaces and placeholder rows so that only the headings stay at
        ' normal size.
        Dim myFont As New Font("ＭＳ Ｐゴシック", 4)
        '
        With rchLayout
            ' Drawing is suspended and input disabled while the text is rebuilt and restyled, then
            ' both are restored at the end.
            .SuspendLayout()
            .Enabled = False
            .Clear()
            .ForeColor = Color.FromName("WindowText")
            .BackColor = Color.White
            ' Layout 1 lists all problems and then all answers, 2 pairs each problem with its
            ' answer, 3 shows problems only and 4 shows answers only. Any other value leaves the
            ' box empty.
            Select Case iLayout
                Case 1
                    .Text = " 【問題１】 " & vbCrLf &
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf &
                    " 【問題２】 " & vbCrLf &
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf &
                    " 【解答１】 " & vbCrLf &
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf &
                    " 【解答２】 " & vbCrLf &
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 "
                    ' Find selects the first occurrence of the heading, so the colour set next
                    ' applies to that heading only. Item 1 is blue and item 2 is red.
                    .Find("【問題１】")
                    .SelectionColor = Color.Blue
                    .Find("【問題２】")
                    .SelectionColor = Color.Red
                    .Find("【解答１】")
                    .SelectionColor = Color.Blue
                    .Find("【解答２】")
                    .SelectionColor = Color.Red
                    ' RichTextBox stores each vbCrLf as one line break. Each heading line is
                    ' therefore 7 characters plus a break and each placeholder row 19 plus a
                    ' break, so one pair takes 28 positions. Select(0,1) covers the first leading
                    ' space. Each Select(6+28k, 23) starts at a heading's trailing space and
                    ' covers the break, the placeholder row, the next break and the next heading's
                    ' leading space, so that heading keeps its normal size.
                    .Select(0, 1)
                    .SelectionFont = myFont
                    .Select(6, 23)
                    .SelectionFont = myFont
                    .Select(34, 23)
                    .SelectionFont = myFont
                    .Select(62, 23)
                    .SelectionFont = myFont
                    .Select(90, 23)
                    .SelectionFont = myFont
                Case 2
                    .Text = " 【問題１】 " & vbCrLf &
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf &
                    " 【解答１】 " & vbCrLf &
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf &
                    " 【問題２】 " & vbCrLf &
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf &
                    " 【解答２】 " & vbCrLf &
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 "
                    .Find("【問題１】")
                    .SelectionColor = Color.Blue
                    .Find("【解答１】")
                    .SelectionColor = Color.Blue
                    .Find("【問題２】")
                    .SelectionColor = Color.Red
                    .Find("【解答２】")
                    .SelectionColor = Color.Red
                    .Select(0, 1)
                    .SelectionFont = myFont
                    .Select(6, 23)
                    .SelectionFont = myFont
                    .Select(34, 23)
                    .SelectionFont = myFont
                    .Select(62, 23)
                    .SelectionFont = myFont
                    .Select(90, 23)
                    .SelectionFont = myFont
                Case 3
                    .Text = " 【問題１】 " & vbCrLf &
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf &
                    " 【問題２】 " & vbCrLf &
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 "
                    .Find("【問題１】")
                    .SelectionColor = Color.Blue
                    .Find("【問題２】")
                    .SelectionColor = Color.Red
                    ' With only two pairs in this layout, the small font is applied at positions
                    ' 0, 6 and 34.
                    .Select(0, 1)
                    .SelectionFont = myFont
                    .Select(6, 23)
                    .SelectionFont = myFont
                    .Select(34, 23)
                    .SelectionFont = myFont
                Case 4
                    .Text = " 【解答１】 " & vbCrLf &
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 " & vbCrLf &
                    " 【解答２】 " & vbCrLf &
                    " 〓 〓 〓 〓 〓 〓 〓 〓 〓 "
                    .Find("【解答１】")
                    .SelectionColor = Color.Blue
                    .Find("【解答２】")
                    .SelectionColor = Color.Red
                    .Select(0, 1)
                    .SelectionFont = myFont
                    .Select(6, 23)
                    .SelectionFont = myFont
                    .Select(34, 23)
                    .SelectionFont = myFont
            End Select
            ' Clears the last selection and puts the caret at the start, so no styled range stays
            ' highlighted.
            .Select(0, 0)
            .Enabled = True
            .ResumeLayout()
        End With
    End Sub
End Module
