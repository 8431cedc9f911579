' Handles clicks, hovers and selection changes on the main form's side panels. Most button
' handlers first move focus to txtDummy and let pending messages run before acting, and several
' forward to a menu item through PerformClick so that button and menu share one code path. The
' checked state of MenuESearchCommand is shared state: it decides whether the search panel is
' shown and which of four images the history button shows. The three category lists cascade from
' top to middle to small, with their contents and hints read from the BunruiIndex table; a single
' selection fills the next list, and anything else clears and disables it. Option Strict is off,
' so values read from data tables convert implicitly, as when a table cell is assigned to an
' Integer.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " フィールド "

#End Region


#Region " メソッド "

#Region " コントロールサイズ，状態変更 "

    ''' <summary>
    ''' (簡易表示)窓最大化イベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    '''     ClsToolTip.SetToolTipで設定するとclsTextBoxクラス内でアタッチした
    '''     マウス左クリックのイベント（画面すべてにTextBox見出しのToolTipを出すため）
    '''     の設定を無効にしてしまうためここに記載。
    ''' </remarks>
    Private Sub btnSizeKaniHyouji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSizeKaniHyouji.Click
        ' Focus moves off the clicked button to txtDummy, and DoEvents processes that focus change
        ' before the sound plays. The work itself is left to the MenuEMaxMin click handler, so the
        ' button and the menu run the same code.
        Me.ActiveControl = txtDummy
        Application.DoEvents()

        Call PlaySound("Type.wav")

        'メニューアイテム選択
        MenuEMaxMin.PerformClick()
    End Sub

    ' (簡易表示)ロックイベント
    Private Sub btnLockKaniHyouji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLockKaniHyouji.Click
        ' This is the same focus hand-off as on the other panel buttons, done before the lock
        ' state is toggled.
        Me.ActiveControl = txtDummy
        Application.DoEvents()

        Call PlaySound("Type.wav")

        With btnLockKaniHyouji
            ' ReadOnly is the only state kept. A read-only box becomes editable, with image 1, the
            ' unlock tip and a light yellow background, and an editable box becomes read-only,
            ' with image 0, the lock tip and white. Image, tooltip, colour and ReadOnly therefore
            ' always change together. For example, the first click on a locked box turns it yellow
            ' and editable, and a second click makes it white and read-only again.
            If rtxtKaniHyouji.ReadOnly Then
                .BackgroundImage = imgLockText.Images.Item(1)
                Call ToolTip1.SetToolTip(btnLockKaniHyouji, TIPS_BTNUNLOCK)

                rtxtKaniHyouji.BackColor = Color.LightYellow
                rtxtKaniHyouji.ReadOnly = False
            Else
                .BackgroundImage = imgLockText.Images.Item(0)
                Call ToolTip1.SetToolTip(btnLockKaniHyouji, TIPS_BTNLOCK)

                rtxtKaniHyouji.BackColor = Color.White
                rtxtKaniHyouji.ReadOnly = True
            End If
        End With
    End Sub


    ' (備考)ロックイベント
    Private Sub btnLockBikou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLockBikou.Click
        Me.ActiveControl = txtDummy
        Application.DoEvents()

        Call PlaySound("Type.wav")

        With btnLockBikou
            ' This is the same toggle as for the simple-display box, applied to txtBikou: image
            ' index 1 with light yellow marks the editable state, and index 0 with white marks the
            ' locked one.
            If txtBikou.ReadOnly Then
                .BackgroundImage = imgLockText.Images.Item(1)
                Call ToolTip1.SetToolTip(btnLockBikou, TIPS_BTNUNLOCK)

                txtBikou.BackColor = Color.LightYellow
                txtBikou.ReadOnly = False
            Else
                .BackgroundImage = imgLockText.Images.Item(0)
                Call ToolTip1.SetToolTip(btnLockBikou, TIPS_BTNLOCK)

                txtBikou.BackColor = Color.White
                txtBikou.ReadOnly = True
            End If
        End With

    End Sub
    ' @@@@@B-20050425追加 ここから =============================================
    Private Sub btnLockMemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLockMemo.Click
        Me.ActiveControl = txtDummy
        Application.DoEvents()

        Call PlaySound("Type.wav")

        With btnLockMemo
            ' This is the same ReadOnly toggle again, for txtMemo, using the same image indexes,
            ' tooltips and colours, so all three lock buttons look alike in each state.
            If txtMemo.ReadOnly Then
                .BackgroundImage = imgLockText.Images.Item(1)
                Call ToolTip1.SetToolTip(btnLockMemo, TIPS_BTNUNLOCK)

                txtMemo.BackColor = Color.LightYellow
                txtMemo.ReadOnly = False
            Else
                .BackgroundImage = imgLockText.Images.Item(0)
                Call ToolTip1.SetToolTip(btnLockMemo, TIPS_BTNLOCK)

                txtMemo.BackColor = Color.White
                txtMemo.ReadOnly = True
            End If
        End With
    End Sub
    ' @@@@@B-20050425追加 ===== ここまで ======================================

    Private Sub TabCtrPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabCtrPreview.Click
        '' フォーカスはダミーに移す
        Me.ActiveControl = txtDummy
        ' Clicking the preview tab only moves focus to txtDummy. DoEvents lets that focus change
        ' take effect at once.
        Application.DoEvents()

    End Sub

#End Region '  コントロールサイズ，状態変更

#Region " HISTORY　CONTROL "

    ''' <summary>
    ''' HistoryControl　クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PanelHistoryControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelHistoryControl.Click

        ' Clicking anywhere on the panel toggles the search panel just as the button inside it
        ' does, but without the button's focus hand-off.
        Call ControlHistory()

    End Sub

    ''' <summary>
    ''' HistorControl　エンター
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PanelHistoryControl_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelHistoryControl.MouseEnter

        ' The hover image depends on the search panel state: 1 while the panel is shown
        ' (MenuESearchCommand checked) and 3 while it is hidden. The MouseLeave handlers put back
        ' 0 or 2, the same resting images that ControlHistory sets.
        If MenuESearchCommand.Checked Then
            ' 天地
            btnHistoryControl.ImageIndex = 1
        Else
            ' 前後
            btnHistoryControl.ImageIndex = 3
        End If

    End Sub


    ''' <summary>
    ''' HistoryControl　リーブ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PanelHistoryControl_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelHistoryControl.MouseLeave

        ' Leaving puts back the resting image for the current state: 0 when the panel is shown and
        ' 2 when it is hidden.
        If MenuESearchCommand.Checked Then
            ' 天地
            btnHistoryControl.ImageIndex = 0
        Else
            ' 前後
            btnHistoryControl.ImageIndex = 2
        End If

    End Sub


    ''' <summary>
    ''' btnHistoryControl　クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnHistoryControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistoryControl.Click

        '' フォーカスはダミーに移す
        Me.ActiveControl = txtDummy
        ' This is the focus hand-off used by the other panel buttons, done before the toggle.
        Application.DoEvents()

        Call ControlHistory()

    End Sub

    ''' <summary>
    ''' btnHistoryControl　エンター
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnHistoryControl_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHistoryControl.MouseEnter

        ' The button repeats the panel's hover rule, so the image is the same whether the pointer
        ' is over the panel or over the button.
        If MenuESearchCommand.Checked Then
            ' 天地
            btnHistoryControl.ImageIndex = 1
        Else
            ' 前後
            btnHistoryControl.ImageIndex = 3
        End If

    End Sub

    ''' <summary>
    ''' btnHistoryControl　リーブ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnHistoryControl_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHistoryControl.MouseLeave

        ' This matches the panel's MouseLeave handler, so moving from panel to button and back
        ' never leaves a hover image behind.
        If MenuESearchCommand.Checked Then
            ' 天地
            btnHistoryControl.ImageIndex = 0
        Else
            ' 前後
            btnHistoryControl.ImageIndex = 2
        End If

    End Sub

    ''' <summary>
    ''' HISTORY　CONTROL
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlHistory()
        ' MenuESearchCommand.Checked is read and then flipped, so each call reverses the previous
        ' state. The image set here is the resting image for the new state, so a click while
        ' hovering shows 2 or 0 until the pointer leaves and enters again. For example, if the
        ' panel is shown and the menu checked, a click hides PanelLeftBaseMid, sets image 2 and
        ' unchecks the menu, and the next hover then picks image 3.
        If MenuESearchCommand.Checked Then
            PanelLeftBaseMid.Visible = False
            btnHistoryControl.ImageIndex = 2
            ' HINT
            Call ToolTip1.SetToolTip(btnHistoryControl, TIPS_SRCHHIDE)
            ' The hint is set on both the button and its panel, so it appears wherever the pointer
            ' is over the control.
            Call ToolTip1.SetToolTip(PanelHistoryControl, TIPS_SRCHHIDE)

            MenuESearchCommand.Checked = False

        Else
            PanelLeftBaseMid.Visible = True
            btnHistoryControl.ImageIndex = 0
            ' HINT
            Call ToolTip1.SetToolTip(btnHistoryControl, TIPS_SRCHSHOW)
            Call ToolTip1.SetToolTip(PanelHistoryControl, TIPS_SRCHSHOW)

            MenuESearchCommand.Checked = True
        End If

    End Sub
#End Region  ' HISTORY　CONTROL

#Region " 分類コンボ関連 "

    ''' <summary>
    ''' (分類異動履歴ー大分類)ドロップダウンリストクリックイベント
    ''' </summary>
    Private Sub lboxJKDaibunrui_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lboxJKDaibunrui.Click

        ' A hint is shown only when exactly one item is selected. With no item or several items
        ' selected, the tooltip text is emptied and the tooltip hidden, so no hint from an earlier
        ' selection stays on the list.
        Dim strSQL As String
        Dim strHint As String

        '大分類リストボックスの選択がない場合、現在のToolTipクリア
        If lboxJKDaibunrui.SelectedItem Is Nothing Then
            With ToolTipBunrui
                Call .SetToolTip(lboxJKDaibunrui, "")
                Call .Hide(lboxJKDaibunrui)
            End With
            Exit Sub
        Else
            '大分類が複数選択されている場合、現在のToolTipクリア
            If 1 <> lboxJKDaibunrui.SelectedIndices.Count Then
                With ToolTipBunrui
                    Call .SetToolTip(lboxJKDaibunrui, "")
                    Call .Hide(lboxJKDaibunrui)
                End With
                Exit Sub
            End If

            '選択されている分類のヒントを取得
            strSQL = "SELECT Hint "
            strSQL = strSQL & "FROM BunruiIndex "
            ' Single quotes in the item text are doubled so that the name fits inside the SQL
            ' string literal; for example, A'B is sent as 'A''B'. Only the first row is read, so
            ' the name is expected to match at least one BunruiIndex row.
            strSQL = strSQL & "WHERE BunruiName2 = '" & Replace(CStr(lboxJKDaibunrui.SelectedItem), "'", "''") & "'"
            ' Appending an empty string turns a null Hint into an empty string, which the test
            ' below treats like a blank hint.
            strHint = GetDataTable(strSQL).Rows(0).Item(0) & ""
            ' An empty hint clears the tooltip, so no earlier hint stays on the list.
            If strHint <> "" Then
                Call ToolTipBunrui.SetToolTip(lboxJKDaibunrui, strHint)
            Else
                With ToolTipBunrui
                    Call .SetToolTip(lboxJKDaibunrui, "")
                    Call .Hide(lboxJKDaibunrui)
                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' (分類異動履歴ー大分類)ドロップダウンリストリーブイベント
    ''' </summary>
    Private Sub lboxJKDaibunrui_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lboxJKDaibunrui.MouseLeave
        ' Leaving the list always empties and hides its tooltip, so a hint shown after a click
        ' goes away with the pointer.
        With ToolTipBunrui
            Call .SetToolTip(lboxJKDaibunrui, "")
            Call .Hide(lboxJKDaibunrui)
        End With
    End Sub

    ''' <summary>
    ''' (分類異動履歴ー大分類)ドロップダウンリスト選択項目変更イベント
    ''' </summary>
    Private Sub lboxJKDaibunrui_SelectedIndexChanged( _
    ByVal sender As Object, ByVal e As System.EventArgs) Handles lboxJKDaibunrui.SelectedIndexChanged

        Dim i As Integer
        Dim strSQL As String

        ' Both lower lists are emptied first, so whichever path is taken below, no middle or small
        ' categories from the previous top-level choice remain.
        Call lboxJKCyubunrui.Items.Clear()
        Call lboxJKSyoubunrui.Items.Clear()

        '選択されている大分類の数に応じて操作を決定
        i = lboxJKDaibunrui.SelectedIndices.Count
        ' Zero or several selections disable both lower lists and stop here. The lists are enabled
        ' again only when exactly one top-level category is selected. For example, selecting two
        ' items leaves both lower lists empty and disabled.
        If i <> 1 Then  '選択が単数以外の場合
            lboxJKCyubunrui.Enabled = False
            lboxJKSyoubunrui.Enabled = False
            Exit Sub
        Else    '単数の場合
            lboxJKCyubunrui.Enabled = True
            lboxJKSyoubunrui.Enabled = True
        End If


        '選択されている大分類のコードを取得
        strSQL = "SELECT DaiBunruiCode "
        strSQL = strSQL & "FROM BunruiIndex "
        strSQL = strSQL & "WHERE BunruiName2 = '" & Replace(CStr(lboxJKDaibunrui.SelectedItem), "'", "''") & "'"
        ' The code comes from the first row with the selected name and is converted implicitly to
        ' Integer. It is then placed unquoted in the next query.
        Dim daiCode As Integer = GetDataTable(strSQL).Rows(0).Item(0)

        '選択されている大分類に属する中分類を取得
        strSQL = "SELECT BunruiName2 "
        strSQL = strSQL & "FROM BunruiIndex "
        ' Middle categories are the rows with Lebel 2 under that top-level code, in BunruiCode
        ' order. SetCmbWord receives this query together with the middle list. The small list
        ' stays empty until one middle item is selected.
        strSQL = strSQL & "WHERE Lebel=2 "
        strSQL = strSQL & "AND DaiBunruiCode = " & daiCode
        strSQL = strSQL & " ORDER BY BunruiCode"

        Call SetCmbWord(strSQL, lboxJKCyubunrui)

    End Sub

    ''' <summary>
    ''' (分類異動履歴ー中分類)ドロップダウンリストクリックイベント
    ''' </summary>
    Private Sub lboxJKCyubunrui_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lboxJKCyubunrui.Click

        ' The single-selection rule is the same as for the top-level list, but here a blank hint
        ' leaves the tooltip text unchanged; the MouseLeave handler is what clears it.
        Dim strSQL As String
        Dim strHint As String

        '中分類リストボックスの選択がない場合、現在のToolTipクリア
        If lboxJKCyubunrui.SelectedItem Is Nothing Then
            With ToolTipBunrui
                Call .SetToolTip(lboxJKCyubunrui, "")
                Call .Hide(lboxJKCyubunrui)
            End With
            Exit Sub
        Else
            '中分類が複数選択されている場合、現在のToolTipクリア
            If 1 <> lboxJKCyubunrui.SelectedIndices.Count Then
                With ToolTipBunrui
                    Call .SetToolTip(lboxJKCyubunrui, "")
                    Call .Hide(lboxJKCyubunrui)
                End With
                Exit Sub
            End If

            '選択されている分類のヒントを取得
            strSQL = "SELECT Hint "
            strSQL = strSQL & "FROM BunruiIndex "
            strSQL = strSQL & "WHERE BunruiName2 = '" & Replace(CStr(lboxJKCyubunrui.SelectedItem), "'", "''") & "'"
            ' A null Hint becomes an empty string, and that skips SetToolTip.
            strHint = GetDataTable(strSQL).Rows(0).Item(0) & ""
            If strHint <> "" Then
                Call ToolTipBunrui.SetToolTip(lboxJKCyubunrui, strHint)
            End If
        End If

    End Sub

    ''' <summary>
    ''' (分類異動履歴ー中分類)ドロップダウンリストリーブイベント
    ''' </summary>
    Private Sub lboxJKCyubunrui_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lboxJKCyubunrui.MouseLeave
        ' This clears the hint when the pointer leaves, in the same way as for the top-level list.
        With ToolTipBunrui
            Call .SetToolTip(lboxJKCyubunrui, "")
            Call .Hide(lboxJKCyubunrui)
        End With
    End Sub

    ''' <summary>
    ''' (分類異動履歴ー中分類)ドロップダウンリスト選択項目変更イベント
    ''' </summary>
    Private Sub lboxJKCyubunrui_SelectedIndexChanged( _
        ByVal sender As Object, ByVal e As System.EventArgs) Handles lboxJKCyubunrui.SelectedIndexChanged
        Dim i As Integer
        Dim strSQL As String

        ' Only the small list depends on the middle list, so it is the only list cleared here.
        Call lboxJKSyoubunrui.Items.Clear()

        '選択されている中分類の数に応じて操作を決定
        i = lboxJKCyubunrui.SelectedIndices.Count
        ' If not exactly one middle category is selected, the small list is disabled and stays
        ' empty.
        If i <> 1 Then  '選択が単数以外の場合
            lboxJKSyoubunrui.Enabled = False
            Exit Sub
        Else    '単数の場合
            lboxJKSyoubunrui.Enabled = True
        End If


        '選択されている中分類のコードを取得
        strSQL = "SELECT ChuBunruiCode "
        strSQL = strSQL & "FROM BunruiIndex "
        strSQL = strSQL & "WHERE BunruiName2 = '" & Replace(CStr(lboxJKCyubunrui.SelectedItem), "'", "''") & "'"
        ' The middle code comes from the first row named like the selection. Small categories are
        ' the Lebel 1 rows that carry that ChuBunruiCode, again sorted by BunruiCode.
        Dim ChuCode As Integer = GetDataTable(strSQL).Rows(0).Item(0)

        '選択されている中分類に属する小分類を取得
        strSQL = "SELECT BunruiName2 "
        strSQL = strSQL & "FROM BunruiIndex "
        strSQL = strSQL & "WHERE Lebel=1 "
        strSQL = strSQL & "AND ChuBunruiCode = " & ChuCode
        strSQL = strSQL & " ORDER BY BunruiCode"

        Call SetCmbWord(strSQL, lboxJKSyoubunrui)

    End Sub

    ''' <summary>
    ''' (分類異動履歴ー小分類)ドロップダウンリストクリックイベント
    ''' </summary>
    Private Sub lboxJKSyoubunrui_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lboxJKSyoubunrui.Click

        ' This works like the middle list's click handler, applied to the small list. A blank hint
        ' leaves any current tooltip in place until MouseLeave clears it.
        Dim strSQL As String
        Dim strHint As String

        '小分類リストボックスの選択がない場合、現在のToolTipクリア
        If lboxJKSyoubunrui.SelectedItem Is Nothing Then
            With ToolTipBunrui
                Call .SetToolTip(lboxJKSyoubunrui, "")
                Call .Hide(lboxJKSyoubunrui)
            End With
            Exit Sub
        Else
            '小分類が複数選択されている場合、現在のToolTipクリア
            If 1 <> lboxJKSyoubunrui.SelectedIndices.Count Then
                With ToolTipBunrui
                    Call .SetToolTip(lboxJKSyoubunrui, "")
                    Call .Hide(lboxJKSyoubunrui)
                End With
                Exit Sub
            End If

            '選択されている分類のヒントを取得
            strSQL = "SELECT Hint "
            strSQL = strSQL & "FROM BunruiIndex "
            strSQL = strSQL & "WHERE BunruiName2 = '" & Replace(CStr(lboxJKSyoubunrui.SelectedItem), "'", "''") & "'"
            strHint = GetDataTable(strSQL).Rows(0).Item(0) & ""
            If strHint <> "" Then
                Call ToolTipBunrui.SetToolTip(lboxJKSyoubunrui, strHint)
            End If
        End If

    End Sub

    ''' <summary>
    ''' (分類異動履歴ー小分類)ドロップダウンリストリーブイベント
    ''' </summary>
    Private Sub lboxJKSyoubunrui_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lboxJKSyoubunrui.MouseLeave
        ' The small list's hint is cleared on leave, like those of the other two lists.
        With ToolTipBunrui
            Call .SetToolTip(lboxJKSyoubunrui, "")
            Call .Hide(lboxJKSyoubunrui)
        End With
    End Sub

#End Region '  分類コンボ関連

#Region " 問題内容・難易度・解答 "

    ''' <summary>
    ''' (分類異動履歴ー問題内容の状態)ラベルクリックイベント
    ''' </summary>
    Private Sub lblJKMondaiNaiyouNot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblJKMondaiNaiyouNot.Click
        ' Clicking the label flips the check box beside it, so the label acts as a larger click
        ' target for the same setting.
        chkJKMondaiNaiyouNot.Checked = Not chkJKMondaiNaiyouNot.Checked
    End Sub

    ''' <summary>
    ''' (分類異動履歴ー難易度の状態)ラベルクリックイベント
    ''' </summary>
    Private Sub lblJKNanidoNot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblJKNanidoNot.Click
        ' This is the same label-to-check-box toggle, for the difficulty setting.
        chkJKNanidoNot.Checked = Not chkJKNanidoNot.Checked
    End Sub

    ''' <summary>
    ''' (分類異動履歴ー解答の状態)ラベルクリックイベント
    ''' </summary>
    Private Sub lblJKKaitouNot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblJKKaitouNot.Click
        ' This is the same label-to-check-box toggle, for the answer setting.
        chkJKKaitouNot.Checked = Not chkJKKaitouNot.Checked
    End Sub

#End Region  ' 問題内容・難易度・解答

#Region " PANEL EVENT "
    '処理履歴入力ボタン押下によるイベント処理
    Private Sub btnInpHistry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInpHistry.Click
        ' The menu item's click handler does the work. The button only adds a sound and forwards
        ' the click, so both entry points run the same code.
        Call PlaySound("Click4.wav")
        MenuTHistoryInp.PerformClick()

    End Sub

    '処理履歴出力メニューの押下とボタン押下による処理
    Private Sub btnExpHistry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpHistry.Click
        ' This forwards to MenuTHistoryExp in the same way, with no extra steps before or after.
        Call PlaySound("Click4.wav")
        MenuTHistoryExp.PerformClick()

    End Sub


    '検索結果出力メニューの押下とボタン押下による処理
    Private Sub btnExpResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpResult.Click
        ' Unlike the two history buttons, this one does more after the menu action returns.
        Call PlaySound("Click4.wav")
        MenuTResultExp.PerformClick()
        'フォーカスデータグリッドの移動がないため手動実行
        '背景色などの不整合を起こすためリスト出力後 フォーカスグリッド再設定
        grdResultActive()
    End Sub
#End Region  'PANEL

#Region " 検索結果グリッド制御関連 "

    ''' <summary>
    ''' 複数の行が選択されているか確認する
    ''' </summary>
    '''<remarks>フォーカスが最後の選択されている行にある前提</remarks>
    Private Function IsMultiSelectedResult() As Boolean
        ' Returns True as soon as two selected rows are found. For each selected row, the inner
        ' loop scans the rows after it. For example, with five rows and rows 1 and 3 selected, row
        ' 1 is found, the inner scan reaches row 3, and the function returns True. With one
        ' selected row or none, both loops run to the end and the result is False.
        Dim selRow As Object
        Dim rowCount As Integer
        Dim selCol As Object
        Dim iRowIndex As Integer
        Dim iColIndex As Integer

        IsMultiSelectedResult = False

        Try
            With dgResult
                .SuspendLayout()

                ' The current cell is saved here and written back on both return paths, so the
                ' check leaves the grid's current cell where it was.
                selRow = .CurrentCell.RowNumber
                selCol = .CurrentCell.ColumnNumber

                ' The row count comes from the binding manager for the grid's data source and
                ' member, so it is the number of rows in the bound list.
                rowCount = .BindingContext(.DataSource, .DataMember).Count

                'はじめから最後の行まで
                For iRowIndex = 0 To rowCount - 1
                    If .IsSelected(iRowIndex) Then
                        For iColIndex = iRowIndex + 1 To rowCount - 1
                            If .IsSelected(iColIndex) Then
                                .CurrentCell = New DataGridCell(selRow, selCol)
                                .ResumeLayout()
                                IsMultiSelectedResult = True
                                Exit Function
                            End If
                        Next iColIndex
                    End If
                Next iRowIndex

                'フォーカスへ戻す
                .CurrentCell = New DataGridCell(selRow, selCol)
                .ResumeLayout()
            End With

        Catch ex As Exception
            ' On an error, the message shows the Err number and description, which VB fills from
            ' the caught exception, and the function returns the False set at the start.
            MessageBox.Show("(IsMultiSelectedResult)" & _
                "エラー番号：" & Err.Number & vbNewLine & _
                Err.Description, "エラー")
        End Try

    End Function

    ''' <summary>
    ''' Applies the same two-selected-rows test as IsMultiSelectedResult to dgWel, with the same
    ''' restoring of the current cell and the same False result on an error.
    ''' </summary>
    Private Function IsMultiSelectedTray() As Boolean
        Dim selRow As Object
        Dim rowCount As Integer
        Dim selCol As Object
        Dim iRowIndex As Integer
        Dim iColIndex As Integer

        IsMultiSelectedTray = False

        Try
            With dgWel
                .SuspendLayout()

                selRow = .CurrentCell.RowNumber
                selCol = .CurrentCell.ColumnNumber

                rowCount = .BindingContext(.DataSource, .DataMember).Count

                'はじめから最後の行まで
                For iRowIndex = 0 To rowCount - 1
                    If .IsSelected(iRowIndex) Then
                        For iColIndex = iRowIndex + 1 To rowCount - 1
                            If .IsSelected(iColIndex) Then
                                .CurrentCell = New DataGridCell(selRow, selCol)
                                .ResumeLayout()
                                IsMultiSelectedTray = True
                                Exit Function
                            End If
                        Next iColIndex
                    End If
                Next iRowIndex

                'フォーカスへ戻す
                .CurrentCell = New DataGridCell(selRow, selCol)
                .ResumeLayout()
            End With

        Catch ex As Exception
            MessageBox.Show("(IsMultiSelectedTray)" & _
                "エラー番号：" & Err.Number & vbNewLine & _
                Err.Description, "エラー")
        End Try

    End Function

    '指定された行以外で行が選択されているか確認する
    '引数  iRowIndex 対象行
    '戻り値(Boolean) True:他の行も選択されている状態
    Private Function IsOtherSelectedResult(ByVal iRowIndex As Integer) As Boolean
        ' Checks every row except iRowIndex, in two ranges around it. For example, with iRowIndex
        ' 2 and five rows, rows 0 and 1 are checked, then rows 3 and 4; with iRowIndex 0 the first
        ' range is empty. True means some other row is selected, whether or not iRowIndex itself
        ' is selected.
        Dim selRow As Object
        Dim rowCount As Integer
        Dim selCol As Object
        Dim index As Integer

        IsOtherSelectedResult = False

        Try
            With dgResult
                .SuspendLayout()

                selRow = .CurrentCell.RowNumber
                selCol = .CurrentCell.ColumnNumber

                rowCount = .BindingContext(.DataSource, .DataMember).Count

                'はじめから現在の行まで
                For index = 0 To iRowIndex - 1
                    If .IsSelected(index) Then
                        .CurrentCell = New DataGridCell(selRow, selCol)
                        .ResumeLayout()
                        IsOtherSelectedResult = True
                        Exit Function
                    End If
                Next index

                '現在の行から最後の行まで
                For index = iRowIndex + 1 To rowCount - 1
                    If .IsSelected(index) Then
                        .CurrentCell = New DataGridCell(selRow, selCol)
                        .ResumeLayout()
                        IsOtherSelectedResult = True
                        Exit Function
                    End If
                Next index

                'フォーカスへ戻す
                .CurrentCell = New DataGridCell(selRow, selCol)
                .ResumeLayout()
            End With

        Catch ex As Exception
            MessageBox.Show("(IsOtherSelectedResult)" & _
                "エラー番号：" & Err.Number & vbNewLine & _
                Err.Description, "エラー")
        End Try

    End Function


    ''' <summary>
    ''' Applies the same test as IsOtherSelectedResult to dgWel, returning True on the first other
    ''' selected row and restoring the current cell either way.
    ''' </summary>
    Private Function IsOtherSelectedTray(ByVal iRowIndex As Integer) As Boolean
        Dim selRow As Object
        Dim rowCount As Integer
        Dim selCol As Object
        Dim index As Integer

        IsOtherSelectedTray = False

        Try
            With dgWel
                .SuspendLayout()

                selRow = .CurrentCell.RowNumber
                selCol = .CurrentCell.ColumnNumber

                rowCount = .BindingContext(.DataSource, .DataMember).Count

                'はじめから現在の行まで
                For index = 0 To iRowIndex - 1
                    If .IsSelected(index) Then
                        .CurrentCell = New DataGridCell(selRow, selCol)
                        .ResumeLayout()
                        IsOtherSelectedTray = True
                        Exit Function
                    End If
                Next index

                '現在の行から最後の行まで
                For index = iRowIndex + 1 To rowCount - 1
                    If .IsSelected(index) Then
                        .CurrentCell = New DataGridCell(selRow, selCol)
                        .ResumeLayout()
                        IsOtherSelectedTray = True
                        Exit Function
                    End If
                Next index

                'フォーカスへ戻す
                .CurrentCell = New DataGridCell(selRow, selCol)
                .ResumeLayout()
            End With

        Catch ex As Exception
            MessageBox.Show("(IsOtherSelectedTray)" & _
                "エラー番号：" & Err.Number & vbNewLine & _
                Err.Description, "エラー")
        End Try

    End Function

    '指定された行以外の行を非選択にする
    '引数  iRowIndex 対象行
    Private Sub UnselectedResult(ByVal iRowIndex As Integer)
        ' Clears the selection on every row except iRowIndex, using the same two ranges as
        ' IsOtherSelectedResult, so the target row keeps whatever selection state it had. The
        ' current cell is written back at the end, as in the other grid helpers.
        Dim selRow As Object
        Dim rowCount As Integer
        Dim selCol As Object
        Dim index As Integer

        Try
            With dgResult
                .SuspendLayout()

                selRow = .CurrentCell.RowNumber
                selCol = .CurrentCell.ColumnNumber

                rowCount = .BindingContext(.DataSource, .DataMember).Count

                'はじめから現在の行まで
                For index = 0 To iRowIndex - 1
                    .UnSelect(index)
                Next index

                '現在の行から最後の行まで
                For index = iRowIndex + 1 To rowCount - 1
                    .UnSelect(index)
                Next index

                'フォーカスへ戻す
                .CurrentCell = New DataGridCell(selRow, selCol)
                .ResumeLayout()
            End With

        Catch ex As Exception
            ' Errors are reported in the same format as the other grid helpers; since this is a
            ' Sub, nothing tells the caller that the step failed.
            MessageBox.Show("(UnselectedResult)" & _
                "エラー番号：" & Err.Number & vbNewLine & _
                Err.Description, "エラー")
        End Try

    End Sub

#End Region '  検索結果グリッド制御関連

#End Region

End Class
