' Validates and commits the option dialog when OK is pressed, and lets Cancel abandon it; the
' Closing handler refuses every close until one of the two buttons has set bFinished. For an admin
' user, OK first trims each yearly data folder box from 2017 down to 2000, checks the non-empty
' ones with IsExistDataDir, and then applies any proxy setting. For every user it then requires at
' least one search year and, when all targets use part-file updates, at least one file type. It
' next offers to align the year checkboxes with folders that differ from strctMySubject.sDataDir,
' calls PutReg and Set_SubjectCode, and closes only when pb_bConfigWriteSuccess is True. Any
' failed check shows a message, switches TabControl1 to the relevant page and leaves the form
' open.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Partial Public Class frmOption
    Inherits System.Windows.Forms.Form
    ' 終了処理が完了したかどうか

	' 閉じる直前
	Private Sub frmOption_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		' bFinished is set only by the OK and Cancel handlers here, so the title-bar close box and
		' any other close request are cancelled until one of those buttons has run; both buttons
		' set it before calling Me.Close so their own close is not blocked.
		If bFinished Then
			e.Cancel = False ' 閉じる
		Else
			e.Cancel = True ' 閉じない
		End If
	End Sub
	
	''' <summary>
	''' Checks run in a fixed order and each failure exits before PutReg, so PutReg is reached only
	''' when every check passes; the order matters because later steps read values that earlier ones
	''' changed, such as trimmed folder texts and chkUpdate boxes cleared for empty folders.
	''' </summary>
	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim uriProxy As System.Uri
		Dim exExcept As Exception
        Dim strTarget As String
        ' lTargetyear is the year number passed to IsExistDataDir together with the folder path;
        ' it is reassigned before each call.
        Dim lTargetyear As Long
		
		' Folder and proxy checks run only when sUserLevelWindows is "admin" in any letter case;
		' other users go straight to the year checks below, and their folder boxes are neither
		' trimmed nor checked.
		If strctMySubject.sUserLevelWindows.ToLower = "admin" Then
            '1データフォルダ設定が存在するかチェック
            strTarget = Trim(txtDir2017.Text)
            ' The trimmed value is written back into the box so later comparisons and PutReg see
            ' it without surrounding spaces; boxes already handled keep their trimmed text even if
            ' a later year fails.
            txtDir2017.Text = strTarget
            ' An empty box is allowed and skips the existence check, so a year can be left without
            ' a data folder.
            If (strTarget <> "") Then
                lTargetyear = 2017
                ' Years are checked from 2017 downwards and the method exits at the first missing
                ' folder, so each press reports only one error; for example, if both the 2016 and
                ' 2012 folders are missing, only 2016 is reported and 2012 is not checked yet.
                If (IsExistDataDir(lTargetyear, strTarget) = False) Then
                    ' Page 0 is shown before the message and the box is focused after it, so the
                    ' user lands on the rejected entry.
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2017.Focus()
                    Exit Sub
                End If
            End If

            ' Each following year repeats the same trim, write-back and existence check with its
            ' own box and year value.
            strTarget = Trim(txtDir2016.Text)
			txtDir2016.Text = strTarget
			If strTarget <> "" Then
                lTargetyear = 2016
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2016.Focus()
                    Exit Sub
                End If
            End If

            strTarget = Trim(txtDir2015.Text)
            txtDir2015.Text = strTarget
            If strTarget <> "" Then
                lTargetyear = 2015
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2015.Focus()
                    Exit Sub
                End If
            End If

            strTarget = Trim(txtDir2014.Text)
            txtDir2014.Text = strTarget
            If strTarget <> "" Then
                lTargetyear = 2014
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2014.Focus()
                    Exit Sub
                End If
            End If

            strTarget = Trim(txtDir2013.Text)
            txtDir2013.Text = strTarget
            If strTarget <> "" Then
                lTargetyear = 2013
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2013.Focus()
                    Exit Sub
                End If
            End If

            strTarget = Trim(txtDir2012.Text)
			txtDir2012.Text = strTarget
			If strTarget <> "" Then
                lTargetyear = 2012
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2012.Focus()
                    Exit Sub
                End If
            End If

            strTarget = Trim(txtDir2011.Text)
			txtDir2011.Text = strTarget
			If strTarget <> "" Then
                lTargetyear = 2011
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2011.Focus()
                    Exit Sub
                End If
            End If

            strTarget = Trim(txtDir2010.Text)
			txtDir2010.Text = strTarget
			' For 2010 down to 2004 only, an empty folder also clears that year's chkUpdate box;
			' the years 2017 to 2011 and 2003 to 2000 have no such else branch.
			If strTarget <> "" Then
                lTargetyear = 2010
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2010.Focus()
                    Exit Sub
                End If
            Else
                ' データフォルダが入力されていなければ，対象年度のチェックを外しておく
                chkUpdate2010.Checked = False
            End If

            strTarget = Trim(txtDir2009.Text)
			txtDir2009.Text = strTarget
			If strTarget <> "" Then
                lTargetyear = 2009
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2009.Focus()
                    Exit Sub
                End If
            Else
                ' データフォルダが入力されていなければ，対象年度のチェックを外しておく
                chkUpdate2009.Checked = False
            End If

            strTarget = Trim(txtDir2008.Text)
			txtDir2008.Text = strTarget
			If strTarget <> "" Then
                lTargetyear = 2008
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2008.Focus()
                    Exit Sub
                End If
            Else
                ' データフォルダが入力されていなければ，対象年度のチェックを外しておく
                chkUpdate2008.Checked = False
            End If

            strTarget = Trim(txtDir2007.Text)
			txtDir2007.Text = strTarget
			If strTarget <> "" Then
                lTargetyear = 2007
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2007.Focus()
                    Exit Sub
                End If
            Else
                ' データフォルダが入力されていなければ，対象年度のチェックを外しておく
                chkUpdate2007.Checked = False
            End If

            strTarget = Trim(txtDir2006.Text)
			txtDir2006.Text = strTarget
			If strTarget <> "" Then
                lTargetyear = 2006
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2006.Focus()
                    Exit Sub
                End If
            Else
                ' データフォルダが入力されていなければ，対象年度のチェックを外しておく
                chkUpdate2006.Checked = False
            End If

            strTarget = Trim(txtDir2005.Text)
			txtDir2005.Text = strTarget
			If strTarget <> "" Then
                lTargetyear = 2005
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2005.Focus()
                    Exit Sub
                End If
            Else
                ' Cleared in the same way as 2010 to 2006, so an empty 2005 folder also turns off
                ' its update target.
                chkUpdate2005.Checked = False
            End If

            strTarget = Trim(txtDir2004.Text)
			txtDir2004.Text = strTarget
			If strTarget <> "" Then
                lTargetyear = 2004
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2004.Focus()
                    Exit Sub
                End If
            Else
                ' 2004 is the last year with this clearing step; from 2003 down, an empty folder
                ' changes nothing else.
                chkUpdate2004.Checked = False
            End If

            strTarget = Trim(txtDir2003.Text)
			txtDir2003.Text = strTarget
			If strTarget <> "" Then
                lTargetyear = 2003
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2003.Focus()
                    Exit Sub
                End If
            End If

            strTarget = Trim(txtDir2002.Text)
			txtDir2002.Text = strTarget
			If strTarget <> "" Then
                lTargetyear = 2002
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2002.Focus()
                    Exit Sub
                End If
            End If

            strTarget = Trim(txtDir2001.Text)
			txtDir2001.Text = strTarget
			If strTarget <> "" Then
                lTargetyear = 2001
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2001.Focus()
                    Exit Sub
                End If
            End If

            strTarget = Trim(txtDir2000.Text)
			txtDir2000.Text = strTarget
			If strTarget <> "" Then
                lTargetyear = 2000
                If IsExistDataDir(lTargetyear, strTarget) = False Then
                    TabControl1.SelectedIndex = 0
                    MsgBox("設定したデータフォルダは存在しません。", MsgBoxStyle.Exclamation, "エラー")
                    txtDir2000.Focus()
                    Exit Sub
                End If
            End If
			
			' プロキシサーバー指定前チェック
			If chkUseProxy.Checked = True Then
				' A host box holding only spaces counts as empty and is rejected the same way as a
				' blank one.
				If Trim(txtProxyURL.Text) <> "" Then
					' 念のため
					Try
						' プロキシサーバー指定
						uriProxy = New System.Uri("http://" & Trim(txtProxyURL.Text) & ":" & nudProxyPort.Value.ToString)
						' Assigning GlobalProxySelection.Select makes this the default proxy for
						' the process at once, before the remaining checks, so it stays in effect
						' even if a later check exits.
						System.Net.GlobalProxySelection.Select = New System.Net.WebProxy(uriProxy)
					Catch exExcept
						' Any exception from building the URI or the proxy ends up here and leaves
						' the form open with focus on the host box.
						MsgBox("プロキシサーバーが正しく指定されていません。", MsgBoxStyle.Exclamation, "エラー")
						txtProxyURL.Focus()
						Exit Sub
					End Try
				Else
					' Reached when the proxy is enabled but the host box is blank after trimming.
					MsgBox("プロキシサーバーが正しく指定されていません。", MsgBoxStyle.Exclamation, "エラー")
					txtProxyURL.Focus()
					Exit Sub
				End If
			End If
		End If

        '2
        ' 検索対象とする年度は必ず選択されていれば，
        If chk2017.Checked = False And chk2016.Checked = False And chk2015.Checked = False And chk2014.Checked = False And chk2013.Checked = False And chk2012.Checked = False And chk2011.Checked = False _
            And chk2010.Checked = False And chk2009.Checked = False And chk2008.Checked = False And chk2007.Checked = False And chk2006.Checked = False And chk2005.Checked = False _
            And chk2004.Checked = False And chk2003.Checked = False And chk2002.Checked = False And chk2001.Checked = False And chk2000.Checked = False Then
            ' タブコントロールを検索対象とする年度のタブページ（タブインデックス：3）へ
            TabControl1.SelectedIndex = 3
            ' W上でエラーメッセージ表示
            MsgBox("検索対象とする年度が選択されていません。" & vbCrLf _
                        & "いずれかの年度にチェックを入れてください。", MsgBoxStyle.Exclamation, "エラー")
            ' This check applies to every user level because it sits outside the admin block;
            ' exiting here leaves tab 3 showing.
            Exit Sub
        End If

		' 更新方法に差分アップデートを選択し，かつWeb更新対象が全てならば，
		If rdoTargetAll.Checked = True And rdoUpdateFileParts.Checked = True Then
            ' アップデートファイルを必ず選択されていれば，
            If chkUpdateFileWord.Checked = False And chkUpdateFileIchitaro.Checked = False And chkUpdateFilePDF.Checked = False _
                And chkUpdateFileTXT.Checked = False And chkUpdateFileTXT0.Checked = False Then
                ' タブコントロールをWeb更新方法設定のタブページ（タブインデックス：4）へ
                TabControl1.SelectedIndex = 4
                ' W上でエラーメッセージ表示
                MsgBox("Webアップデート対象とするファイルが選択されていません。" & vbCrLf _
                            & "いずれかのファイルにチェックを入れてください。", MsgBoxStyle.Exclamation, "エラー")
                ' Only the combination of all targets with part-file updates needs a file type;
                ' with any other radio choice no file box has to be ticked.
                Exit Sub
            End If
        End If

        '3
        ' データフォルダ設定と検索対象年度の設定の整合性チェック
        ' 例：2004年度データフォルダが入力されているのに，年度未選択
        '     2008年度データフォルダが未入力なのに，年度選択
        ' ちょっと長いor-_-
        If ((VB.Trim(txtDir2017.Text.ToLower) = strctMySubject.sDataDir(17)) = False And chk2017.Checked = False) Or (VB.Trim(txtDir2016.Text.ToLower) = strctMySubject.sDataDir(16)) = False And chk2016.Checked = False Or ((VB.Trim(txtDir2015.Text.ToLower) = strctMySubject.sDataDir(15)) = False And chk2015.Checked = False) Or ((VB.Trim(txtDir2014.Text.ToLower) = strctMySubject.sDataDir(14)) = False And chk2014.Checked = False) Or ((VB.Trim(txtDir2013.Text.ToLower) = strctMySubject.sDataDir(13)) = False And chk2013.Checked = False) Or ((VB.Trim(txtDir2012.Text.ToLower) = strctMySubject.sDataDir(12)) = False And chk2012.Checked = False) Or ((VB.Trim(txtDir2011.Text.ToLower) = strctMySubject.sDataDir(11)) = False And chk2011.Checked = False) Or ((VB.Trim(txtDir2010.Text.ToLower) = strctMySubject.sDataDir(10)) = False And chk2010.Checked = False) Or ((VB.Trim(txtDir2009.Text.ToLower) = strctMySubject.sDataDir(9)) = False And chk2009.Checked = False) Or ((VB.Trim(txtDir2008.Text.ToLower) = strctMySubject.sDataDir(8)) = False And chk2008.Checked = False) Or ((VB.Trim(txtDir2007.Text.ToLower) = strctMySubject.sDataDir(7)) = False And chk2007.Checked = False) Or ((VB.Trim(txtDir2006.Text.ToLower) = strctMySubject.sDataDir(6)) = False And chk2006.Checked = False) Or ((VB.Trim(txtDir2005.Text.ToLower) = strctMySubject.sDataDir(5)) = False And chk2005.Checked = False) Or ((VB.Trim(txtDir2004.Text.ToLower) = strctMySubject.sDataDir(4)) = False And chk2004.Checked = False) Or ((VB.Trim(txtDir2003.Text.ToLower) = strctMySubject.sDataDir(3)) = False And chk2003.Checked = False) Or ((VB.Trim(txtDir2002.Text.ToLower) = strctMySubject.sDataDir(2)) = False And chk2002.Checked = False) Or ((VB.Trim(txtDir2001.Text.ToLower) = strctMySubject.sDataDir(1)) = False And chk2001.Checked = False) Or ((VB.Trim(txtDir2000.Text.ToLower) = strctMySubject.sDataDir(0)) = False And chk2000.Checked = False) Then
            ' The If above flags a year when its lower-cased, trimmed box text differs from the
            ' stored strctMySubject.sDataDir entry and its search checkbox is unticked; the index
            ' is the year minus 2000, so 2013 uses index 13. A changed folder whose year is
            ' already ticked does not trigger the prompt, and neither does an unchanged folder. In
            ' VB, And binds tighter than Or, so the unparenthesised 2016 term groups the same way
            ' as the others, and because neither operator short-circuits, every year is evaluated.
            TabControl1.SelectedIndex = 1
            'W上で同期処理を行うべきか尋ね
            If VB.MsgBoxResult.Yes = MsgBox("データフォルダと検索対象年度の設定の同期をとりますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") Then
                ' 同期をとる
                ' データフォルダ設定はあるが検索対象年度は未選択->【検索年度する】
                ' 各データフォルダ設定がなければ，それに対応する検索対象のチェックを外し，それ以外は
                ' チェックを入れる
                If (VB.Trim(txtDir2017.Text.ToLower) = strctMySubject.sDataDir(17)) = False Then
                    ' Once the user agrees, every year whose folder differs from the stored value
                    ' is reset, not only the ones that triggered the prompt: a non-empty box ticks
                    ' the year and an emptied one unticks it. For example, if 2008 was stored with
                    ' a folder, its box is now empty and chk2008 is ticked, 2008 alone raises no
                    ' prompt; but if another year does and the user answers Yes, chk2008 is
                    ' cleared.
                    chk2017.Checked = Not (VB.Trim(txtDir2017.Text) = "")
                End If
                ' The same rule applies to 2016 and each year below it, down to 2000 at index 0.
                If (VB.Trim(txtDir2016.Text.ToLower) = strctMySubject.sDataDir(16)) = False Then
                    chk2016.Checked = Not (VB.Trim(txtDir2016.Text) = "")
                End If
                If (VB.Trim(txtDir2015.Text.ToLower) = strctMySubject.sDataDir(15)) = False Then
                    chk2015.Checked = Not (VB.Trim(txtDir2015.Text) = "")
                End If
                If (VB.Trim(txtDir2014.Text.ToLower) = strctMySubject.sDataDir(14)) = False Then
                    chk2014.Checked = Not (VB.Trim(txtDir2014.Text) = "")
                End If
                If (VB.Trim(txtDir2013.Text.ToLower) = strctMySubject.sDataDir(13)) = False Then
                    chk2013.Checked = Not (VB.Trim(txtDir2013.Text) = "")
                End If
                If (VB.Trim(txtDir2012.Text.ToLower) = strctMySubject.sDataDir(12)) = False Then
                    chk2012.Checked = Not (VB.Trim(txtDir2012.Text) = "")
                End If
                If (VB.Trim(txtDir2011.Text.ToLower) = strctMySubject.sDataDir(11)) = False Then
                    chk2011.Checked = Not (VB.Trim(txtDir2011.Text) = "")
                End If
                If (VB.Trim(txtDir2010.Text.ToLower) = strctMySubject.sDataDir(10)) = False Then
                    chk2010.Checked = Not (VB.Trim(txtDir2010.Text) = "")
                End If
                If (VB.Trim(txtDir2009.Text.ToLower) = strctMySubject.sDataDir(9)) = False Then
                    chk2009.Checked = Not (VB.Trim(txtDir2009.Text) = "")
                End If
                If (VB.Trim(txtDir2008.Text.ToLower) = strctMySubject.sDataDir(8)) = False Then
                    chk2008.Checked = Not (VB.Trim(txtDir2008.Text) = "")
                End If
                If (VB.Trim(txtDir2007.Text.ToLower) = strctMySubject.sDataDir(7)) = False Then
                    chk2007.Checked = Not (VB.Trim(txtDir2007.Text) = "")
                End If
                If (VB.Trim(txtDir2006.Text.ToLower) = strctMySubject.sDataDir(6)) = False Then
                    chk2006.Checked = Not (VB.Trim(txtDir2006.Text) = "")
                End If
                If (VB.Trim(txtDir2005.Text.ToLower) = strctMySubject.sDataDir(5)) = False Then
                    chk2005.Checked = Not (VB.Trim(txtDir2005.Text) = "")
                End If
                If (VB.Trim(txtDir2004.Text.ToLower) = strctMySubject.sDataDir(4)) = False Then
                    chk2004.Checked = Not (VB.Trim(txtDir2004.Text) = "")
                End If
                If (VB.Trim(txtDir2003.Text.ToLower) = strctMySubject.sDataDir(3)) = False Then
                    chk2003.Checked = Not (VB.Trim(txtDir2003.Text) = "")
                End If
                If (VB.Trim(txtDir2002.Text.ToLower) = strctMySubject.sDataDir(2)) = False Then
                    chk2002.Checked = Not (VB.Trim(txtDir2002.Text) = "")
                End If
                If (VB.Trim(txtDir2001.Text.ToLower) = strctMySubject.sDataDir(1)) = False Then
                    chk2001.Checked = Not (VB.Trim(txtDir2001.Text) = "")
                End If
                If (VB.Trim(txtDir2000.Text.ToLower) = strctMySubject.sDataDir(0)) = False Then
                    chk2000.Checked = Not (VB.Trim(txtDir2000.Text) = "")
                End If
            Else
                ' 同期をとらない
                ' このまま次へ
            End If
		End If
		
		' Reached once every check above has passed; answering No to the prompt leaves the
		' checkboxes as they are and still continues here.
		PutReg()
        Set_SubjectCode()

		' When pb_bConfigWriteSuccess is False after these calls, the method ends without setting
		' bFinished, so the form stays open and the user can press OK again.
		If pb_bConfigWriteSuccess = True Then
			' Set before Close so that frmOption_Closing lets this close through.
			bFinished = True
			Me.Close()
			Exit Sub
		End If
	End Sub
	
	''' <summary>
	''' Cancel skips every check and closes at once, without writing back any of the entered values.
	''' </summary>
	Private Sub btnCan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCan.Click
        ' オプション設定フラグリセット
        pb_bChangeConfigFlag = False
        pb_bChangeConfigFlag2 = False
        ' Without this, the Closing handler would cancel the Close call below.
        bFinished = True
        Me.Close()
	End Sub
End Class
