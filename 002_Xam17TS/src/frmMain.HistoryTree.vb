' Handles the history tree tvHistory, whose paths have three levels separated by "\": a root, a
' level-1 node whose label can be renamed, and level-2 leaves whose text is a "|"-separated
' record. MouseDown stores the clicked node and its path in pv_TvnSelectedNode and pv_sTvFullPath.
' The context menu, label editing, deletion, dragging and tray loading all read that shared state
' afterward, so a MouseDown must come first. GetNodeLevel, GetNodeItem and SetHisFromNode turn a
' full path into a level, a segment or a HISTORYINDEX. Loading copies leaf records into dgWel's
' table, and deleting removes index entries through Del_TestLogIndex before pruning or rebuilding
' the tree.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Management
Imports System.Collections.Generic
Imports DataGridExLib.clsDataGridEx

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " 履歴のトレビュー処理関連 ---------------- "


    ''' <summary>
    ''' Records the node under the pointer for every later menu action and sets which menu items
    ''' apply: nothing is enabled on empty space, level-1 nodes allow renaming, tray loading and
    ''' deletion, and levels 0 and 2 allow only tray loading and deletion.
    ''' </summary>
    Private Sub tvHistory_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvHistory.MouseDown
        Try
            pv_TvnSelectedNode = tvHistory.GetNodeAt(e.X, e.Y)

            If IsNothing(pv_TvnSelectedNode) Then
                conMenuTrVw_NameChg.Enabled = False
                conMenuTrVw_Kakunou.Enabled = False
                conMenuTrVw_DeleteNode.Enabled = False
            Else
                pv_sTvFullPath = pv_TvnSelectedNode.FullPath

                ' GetNodeLevel reads pv_sTvFullPath, assigned just above, so this call must stay
                ' after that assignment.
                Dim tmpLevel As Integer = GetNodeLevel(pv_sTvFullPath)
                If tmpLevel = 1 Then
                    ' LabelEdit is turned on for level-1 nodes and off for the others, so in-place
                    ' editing follows the node last clicked.
                    tvHistory.LabelEdit = True
                    conMenuTrVw_NameChg.Enabled = True
                    conMenuTrVw_Kakunou.Enabled = True
                    conMenuTrVw_DeleteNode.Enabled = True
                Else
                    tvHistory.LabelEdit = False
                    conMenuTrVw_NameChg.Enabled = False
                    conMenuTrVw_Kakunou.Enabled = True
                    conMenuTrVw_DeleteNode.Enabled = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("frmMain:tvHistory_MouseDown：" & Err.Number & vbCrLf & Err.Description, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Keeps the node being edited so AfterLabelEdit can read its path; a node with empty text
    ''' leaves the previously stored node in place.
    ''' </summary>
    Private Sub tvHistory_BeforeLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvHistory.BeforeLabelEdit
        If e.Node.Text <> "" Then
            pv_TvnBeforeEditNode = e.Node
        End If
    End Sub


    ''' <summary>
    ''' Renames a level-1 node. The new full path is the unchanged first segment plus the new label,
    ''' and it is rejected if any root already has a child with that path. Otherwise the edit is
    ''' committed and Set_SetName is called with the first segment as a date, the new label in
    ''' his.sSetName and the old label as its second argument.
    ''' </summary>
    Private Sub tvHistory_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvHistory.AfterLabelEdit
        Dim nodeTemp As System.Windows.Forms.TreeNode
        Dim sBeforeDate As String
        Dim sAfterDate As String
        Dim sEditingPath As String
        Dim sNewText As String
        Dim sLblEdit As String
        Dim his As HISTORYINDEX = New HISTORYINDEX()
        Dim WorkParam As String = ""

        Try
            sEditingPath = pv_TvnBeforeEditNode.FullPath
            ' Mid is 1-based, so taking IndexOf characters from position 1 yields the text before
            ' the first separator; for "R\S" it gives "R".
            sBeforeDate = Mid(sEditingPath, 1, sEditingPath.IndexOf("\"))
            sAfterDate = e.Node.Text
            sLblEdit = e.Label

            ' e.Label is Nothing when the edit is cancelled, and Trim turns that into an empty
            ' string, so both cancelling and clearing the label end here with the edit undone.
            If Trim(sLblEdit) = "" Then
                Try
                    pv_TvnSelectedNode.EndEdit(True)
                Catch exp As Exception
                End Try
                tvHistory.LabelEdit = False
                Exit Sub
            Else
                sAfterDate = sBeforeDate & "\" & sLblEdit
            End If

            ' During AfterLabelEdit the node still carries its old text, so typing the current
            ' name again also matches and is reported as a duplicate.
            For Each nodeTemp In tvHistory.Nodes
                If ActRecursive(nodeTemp, sAfterDate) = False Then
                    MsgBox("同日、同名の名前がすでに登録されています。", MsgBoxStyle.Exclamation, "エラー")
                    Try
                        pv_TvnSelectedNode.EndEdit(True)
                    Catch exp As Exception
                    End Try
                    tvHistory.LabelEdit = False
                    Exit Sub
                End If
            Next nodeTemp
            ' CType fails when the first segment is not a date string, and the outer Catch then
            ' shows the error without renaming.
            his.dateDate = CType(sBeforeDate, Date)
            ' ノードのフルパスから、セット名を取得 
            sNewText = Mid(sEditingPath, sEditingPath.IndexOf("\") + 2, Len(sEditingPath))
            ' sNewText, taken just above, is the old label: for "R\Old" Mid starts at IndexOf + 2,
            ' the first character after "\", and returns "Old".
            his.sSetName = sLblEdit
            Try
                ' EndEdit(False) commits the typed label to the node before Set_SetName runs.
                pv_TvnSelectedNode.EndEdit(False)
            Catch exp As Exception
            End Try
            Set_SetName(his, sNewText, WorkParam)

        Catch ex As Exception
            MessageBox.Show("frmMain:tvHistory_AfterLabelEdit：" & Err.Number & vbCrLf & Err.Description, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when any direct child of nodeTemp gives nodeTemp.Text &amp; "\" &amp;
    ''' child.Text equal to sEditedPath, and True otherwise; it looks only one level down, which
    ''' matches the level-1 nodes that can be renamed.
    ''' </summary>
    Private Function ActRecursive(ByVal nodeTemp As System.Windows.Forms.TreeNode, ByVal sEditedPath As String) As Boolean
        Dim ndTemp As System.Windows.Forms.TreeNode
        For Each ndTemp In nodeTemp.Nodes
            If nodeTemp.Text & "\" & ndTemp.Text = sEditedPath Then
                Return False
            End If
        Next ndTemp
        Return True
    End Function


    ''' <summary>
    ''' Rebuilds the tree and then disables Timer1 so it does not keep firing.
    ''' </summary>
    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed

        SetHistoryTree()
        Timer1.Enabled = False

    End Sub

    ''' <summary>
    ''' Deletes, after confirmation, the index entries behind the selected node: a root deletes
    ''' every leaf under it, a level-1 node deletes its children, and a leaf deletes itself. Each
    ''' entry goes through Del_TestLogIndex with the root segment, the first seven characters of the
    ''' leaf text and the level-1 label. A non-empty return counts as failure and stops at once,
    ''' leaving earlier deletions in place and skipping the tree refresh.
    ''' </summary>
    Private Sub conMenuTrVw_DeleteNode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuTrVw_DeleteNode.Click
        Try
            Dim nodeTemp() As System.Windows.Forms.TreeNode = Nothing
            Dim i As Integer, j As Integer, k As Integer
            Dim nodDel As System.Windows.Forms.TreeNode
            Dim nodTemp3 As System.Windows.Forms.TreeNode
            Dim sSecond As String
            Dim sThird As String
            Dim sDate As String
            Dim sPath As String
            Dim sFileID As String
            Dim sRes As String
            Dim WorkParam As String
            WorkParam = ""
            If MsgBoxResult.Cancel = MsgBox("指定した履歴を削除してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "確認") Then
                Exit Sub
            End If

            sPath = pv_TvnSelectedNode.FullPath
            k = GetNodeLevel(sPath)
            If k > 0 Then
                ' For deeper nodes the root segment is the text before the first separator; a
                ' root's path is its own text.
                sFileID = Mid(sPath, 1, sPath.IndexOf("\"))
            Else
                sFileID = sPath
            End If
            If k = 0 Then
                ' 全ての履歴を削除
                For Each nodDel In pv_TvnSelectedNode.Nodes
                    ' j restarts for each level-1 group and nodeTemp is refilled from index 0, so
                    ' only this group's leaves are removed below.
                    j = -1
                    For Each nodTemp3 In nodDel.Nodes
                        j = j + 1
                        sPath = nodTemp3.FullPath
                        ' Substring(0, 7) needs a leaf text of at least seven characters; a
                        ' shorter one raises an error that the Catch reports.
                        sDate = GetNodeItem(sPath, 2).Substring(0, 7)
                        sSecond = GetNodeItem(sPath, 1)
                        sRes = Del_TestLogIndex(sFileID, sDate, sSecond, WorkParam)
                        If sRes <> "" Then
                            MsgBox("履歴の削除に失敗しました。", MsgBoxStyle.Exclamation, "エラー")
                            Exit Sub
                        Else
                            ' Leaves are collected and removed only after the For Each ends, since
                            ' removing them during the enumeration would change the collection
                            ' being walked.
                            ReDim Preserve nodeTemp(j)
                            nodeTemp(j) = nodTemp3
                        End If
                    Next nodTemp3
                    For i = 0 To j
                        nodeTemp(i).Remove()
                    Next i
                Next nodDel
            ElseIf k = 1 Then
                j = -1
                For Each nodDel In pv_TvnSelectedNode.Nodes
                    j = j + 1
                    sPath = nodDel.FullPath
                    sDate = GetNodeItem(sPath, 2).Substring(0, 7)
                    sSecond = GetNodeItem(sPath, 1)
                    sRes = Del_TestLogIndex(sFileID, sDate, sSecond, WorkParam)
                    If sRes <> "" Then
                        MsgBox("履歴の削除に失敗しました。", MsgBoxStyle.Exclamation, "エラー")
                        Exit Sub
                    Else
                        ReDim Preserve nodeTemp(j)
                        nodeTemp(j) = nodDel
                    End If
                Next nodDel
                ' Removing all children leaves this level-1 node empty, and TreeViewReset below
                ' removes it, along with its root if that is left empty.
                For i = 0 To j
                    nodeTemp(i).Remove()
                Next i
            ElseIf k = 2 Then
                ' 1つの履歴のみを削除
                sDate = GetNodeItem(sPath, 2).Substring(0, 7)
                sSecond = GetNodeItem(sPath, 1)
                sRes = Del_TestLogIndex(sFileID, sDate, sSecond, WorkParam)
                If sRes <> "" Then
                    MsgBox("履歴の削除に失敗しました。", MsgBoxStyle.Exclamation, "エラー")
                    Exit Sub
                Else
                    ' The tree node is removed only after Del_TestLogIndex reports success with an
                    ' empty string.
                    pv_TvnSelectedNode.Remove()
                End If
            End If

            ' A root deletion rebuilds the whole tree with SetHistoryTree; other levels only prune
            ' empty branches with TreeViewReset.
            If k = 0 Then
                Call SetHistoryTree()
            Else
                Call TreeViewReset()
            End If
            tvHistory.Refresh()

        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuTrVw_DeleteNode_Click：" & Err.Number & vbCrLf & Err.Description, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The menu passes bOnlyItem False, so a root or level-1 selection adds every leaf beneath it.
    ''' </summary>
    Private Sub conMenuTrVw_Kakunou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuTrVw_Kakunou.Click
        Call SetTestTrayFromHistory(False)
    End Sub


    ''' <summary>
    ''' Starts in-place editing only for a level-1 selection, judged from pv_sTvFullPath;
    ''' AfterLabelEdit then checks and saves the new name.
    ''' </summary>
    Private Sub conMenuTrVw_NameChg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuTrVw_NameChg.Click
        Try
            Dim tmpathLevel As Integer = GetNodeLevel(pv_sTvFullPath)
            If tmpathLevel <> 1 Then
                Exit Sub
            End If

            pv_TvnSelectedNode.BeginEdit()

        Catch ex As Exception
            MessageBox.Show("frmMain:conMenuTrVw_NameChg_Click：" & Err.Number & vbCrLf & Err.Description, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' A double-click passes bOnlyItem True, so only a leaf is loaded and roots or level-1 nodes
    ''' are ignored.
    ''' </summary>
    Private Sub tvHistory_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvHistory.DoubleClick
        Call SetTestTrayFromHistory(True)
    End Sub

    ''' <summary>
    ''' Dragging with the left button after a node was clicked starts a copy drag carrying the
    ''' string "0" from dgResult. pv_sWhichDragFrom is set first because DoDragDrop does not return
    ''' until the drop has finished.
    ''' </summary>
    Private Sub tvHistory_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvHistory.MouseMove
        Try
            If (e.Button = (MouseButtons.Left)) Then
                If IsNothing(pv_TvnSelectedNode) Then
                    Exit Sub
                End If

                pv_sWhichDragFrom = "History"
                pv_sDropDownRow = "0"

                'Dragを開始する
                dgResult.DoDragDrop(pv_sDropDownRow, DragDropEffects.Copy)
            End If
        Catch ex As Exception
            MessageBox.Show("frmMain:tvHistory_MouseMove：" & Err.Number & vbCrLf & Err.Description, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies history leaves into the table bound to dgWel. Each leaf path is split into its date,
    ''' level-1 label and "|" record, turned into a HISTORYINDEX and passed to GetHistoryETC_Info.
    ''' It is then added as a row unless CheckNendoNotInstall flags it or CheckDoubleBooking returns
    ''' False. With bOnlyItem True only a leaf selection is processed.
    ''' </summary>
    Private Sub SetTestTrayFromHistory(Optional ByVal bOnlyItem As Boolean = False)
        Dim dsWork As DataSet
        Dim dtWork As DataTable
        Dim i As Integer
        Dim nodeLevel As Integer
        Dim cTmp As Cursor
        Dim nodeTemp() As String = Nothing
        Dim sRetline As String
        Dim sSelNode As String
        Dim dHisDate As Date
        Dim sHisSetName As String, sHisNodeName As String
        Dim his As HISTORYINDEX

        ' Rows go into the DataTable named by dgWel.DataMember inside the DataSet bound to the
        ' grid, so dgWel must be bound to a DataSet.
        dsWork = CType(dgWel.DataSource, DataSet)
        dtWork = dsWork.Tables(dgWel.DataMember)
        Dim bDispDoublebookMsg As Boolean = False   ' メッセージ表示済フラグ

        ' The previous cursor is put back on every exit path: the early error returns, the Catch
        ' and the final line.
        cTmp = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the work begins.
        System.Windows.Forms.Application.DoEvents()

        Try
            sSelNode = pv_sTvFullPath
            ' Exit Try jumps to the cursor restore when no node was clicked.
            If IsNothing(pv_TvnSelectedNode) Then Exit Try

            nodeLevel = GetNodeLevel(sSelNode)
            Select Case nodeLevel
                Case 0, 1
                    If bOnlyItem = True Then Exit Select
                    ' 履歴ノードが選択された時には、そのノードに連なるすべての問題を対象にする
                    GetAllNodes(pv_TvnSelectedNode, nodeLevel, nodeTemp)

                    ' If the selection has no leaves, GetAllNodes leaves nodeTemp as Nothing,
                    ' LBound raises an error and the Catch reports it.
                    For i = LBound(nodeTemp) To UBound(nodeTemp)
                        ' The leaf text, the last segment, is the "|" record passed as
                        ' SetHisFromNode's first argument, and the level-1 label, the middle
                        ' segment, becomes its third argument, sSetName.
                        sHisSetName = GetNodeItem(nodeTemp(i), 2)
                        ' CDate parses the first ten characters of the path, so the root text must
                        ' begin with a ten-character date string.
                        dHisDate = CDate(GetNodeItem(nodeTemp(i), 0))
                        sHisNodeName = GetNodeItem(nodeTemp(i), 1)
                        his = SetHisFromNode(sHisSetName, dHisDate, sHisNodeName)

                        sRetline = GetHistoryETC_Info(his)
                        ' A non-empty return from GetHistoryETC_Info is shown as an error and ends
                        ' the whole load; rows already added stay in the table.
                        If (sRetline <> "") Then
                            System.Windows.Forms.Cursor.Current = cTmp
                            MsgBox(sRetline, MsgBoxStyle.Exclamation, "エラー")
                            Exit Sub
                        End If

                        ' ◆年度がインストールされていないかチェック
                        If CheckNendoNotInstall(his.sDaimonNo) Then
                            ' bDispDoublebookMsg is shared by the year check and the duplicate
                            ' check, so once either message has been shown, later skipped leaves
                            ' of both kinds pass silently.
                            If bDispDoublebookMsg = True Then   ' メッセージが表示済ならば、そのまま次の処理へ
                                Continue For
                            End If
                            MsgBox("セットアップされていない年度の問題が含まれています。" & vbCrLf & _
                                   "該当する問題はトレイに入れることはできません。" & vbCrLf & _
                                   "セットアップされている年度の問題のみ追加します。", MsgBoxStyle.Exclamation, "メッセージ")
                            bDispDoublebookMsg = True
                            Continue For
                        End If

                        ' ◆問題が二重登録されていないかチェックし、二重登録されていない場合には、問題をトレイに取り込む
                        If CheckDoubleBooking(his.sDaimonNo) Then
                            With dtWork.Rows
                                ' Argument order must match the columns of dgWel's table. The
                                ' DaimonID lands at index 10, the FileID at 25 and the search
                                ' conditions at 26.
                                .Add(True, "", his.sHenshu, his.sKaitou, _
                                     his.sNendoCode, his.sKousyuName, his.sPrefName, his.sDaigakumei, _
                                     his.sGakubuGakka, his.sNitteiHoushiki, his.iDaimonID, _
                                     his.sBunrui(0), his.sBunrui(1), his.sBunrui(2), his.sBunrui(3), _
                                     his.sBunrui(4), his.sBunrui(5), his.sBunrui(6), his.sBunrui(7), _
                                     his.sNannido, his.sHoshiki, his.sMemo, _
                                     his.sDaimonNo, his.sCommonNo, his.sNyushiInfo, _
                                     his.sFileID, his.sFindItems)
                            End With
                        Else
                            ' LBound < UBound means more than one leaf is being loaded, so one
                            ' summary message covers all skipped duplicates, while a single leaf
                            ' gets its own message.
                            If LBound(nodeTemp) < UBound(nodeTemp) Then
                                If bDispDoublebookMsg = True Then   ' メッセージが表示済ならば、そのまま次の処理へ
                                    Continue For
                                End If
                                MsgBox("重複している問題があります。" & vbCrLf & _
                                       "重複していない問題のみ追加します。", MsgBoxStyle.Exclamation, "メッセージ")
                                bDispDoublebookMsg = True
                                Continue For
                            Else
                                MsgBox("すでに追加されています。", MsgBoxStyle.Exclamation, "メッセージ")
                            End If
                        End If
                    Next i
                ' A leaf selection is loaded on its own, whatever bOnlyItem is.
                Case 2
                    ' 2レベルのノードが選択された時には、そのノードを対象にする
                    sHisSetName = GetNodeItem(sSelNode, 2)
                    dHisDate = CDate(GetNodeItem(sSelNode, 0))
                    sHisNodeName = GetNodeItem(sSelNode, 1)
                    his = SetHisFromNode(sHisSetName, dHisDate, sHisNodeName)

                    sRetline = GetHistoryETC_Info(his)
                    If (sRetline <> "") Then
                        System.Windows.Forms.Cursor.Current = cTmp
                        MsgBox(sRetline, MsgBoxStyle.Exclamation, "エラー")
                        Exit Sub
                    End If

                    ' ◆年度がインストールされていないかチェック
                    If CheckNendoNotInstall(his.sDaimonNo) Then
                        MsgBox("セットアップされていない年度の問題が含まれています。" & vbCrLf & _
                                "該当する問題はトレイに入れることはできません。" & vbCrLf & _
                                "セットアップされている年度の問題のみ追加します。", MsgBoxStyle.Exclamation, "メッセージ")
                        ' Exit Select skips adding this leaf and goes on to the cursor restore.
                        Exit Select
                    End If

                    ' ◆問題が二重登録されていないかチェックし、二重登録されていない場合には、問題をトレイに取り込む
                    If CheckDoubleBooking(his.sDaimonNo) Then
                        With dtWork.Rows
                            ' Same 27 values in the same order as the multi-leaf branch; both
                            ' lists must change together when dgWel's columns change.
                            .Add(True, "", his.sHenshu, his.sKaitou, _
                                 his.sNendoCode, his.sKousyuName, his.sPrefName, his.sDaigakumei, _
                                 his.sGakubuGakka, his.sNitteiHoushiki, his.iDaimonID, _
                                 his.sBunrui(0), his.sBunrui(1), his.sBunrui(2), his.sBunrui(3), _
                                 his.sBunrui(4), his.sBunrui(5), his.sBunrui(6), his.sBunrui(7), _
                                 his.sNannido, his.sHoshiki, his.sMemo, _
                                 his.sDaimonNo, his.sCommonNo, his.sNyushiInfo, _
                                 his.sFileID, his.sFindItems)
                        End With
                    Else
                        MsgBox("すでに追加されています。", MsgBoxStyle.Exclamation, "メッセージ")
                    End If

            End Select

        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = cTmp
            MessageBox.Show("frmMain:SetTestTrayFromHistory：" & Err.Number & vbCrLf & Err.Description, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        System.Windows.Forms.Cursor.Current = cTmp
    End Sub


    ''' <summary>
    ''' Returns 0 for a path with no "\", 1 for one and 2 for two or more; "R\S\L" gives 2. The path
    ''' is read from pv_sTvFullPath rather than the argument, so the result reflects the node last
    ''' clicked in MouseDown.
    ''' </summary>
    Private Function GetNodeLevel(ByVal sFullPath As String) As Integer

        Dim iPathLevel As Integer = 0
        Dim iStartFind As Integer
        Dim sYear As String

        Try
            sFullPath = pv_sTvFullPath

            iStartFind = sFullPath.IndexOf("\")
            If iStartFind <> -1 Then
                ' Mid starting at IndexOf + 2 is the 1-based position right after the first
                ' separator, so the second search looks only at the text that follows it.
                sYear = Mid(sFullPath, iStartFind + 2, Len(sFullPath))
                iStartFind = sYear.IndexOf("\")
                If iStartFind <> -1 Then
                    iPathLevel = 2
                Else
                    iPathLevel = 1
                End If
            Else
                iPathLevel = 0
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:GetNodeLevel：" & Err.Number & vbCrLf & Err.Description, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        GetNodeLevel = iPathLevel

    End Function

    ''' <summary>
    ''' Splits a full path into segments: iLevel 0 gives the first ten characters, 1 the text
    ''' between the first and last separators (or after the only one), and 2 the text after the last
    ''' separator. For "R\S\L", levels 1 and 2 give "S" and "L". Errors and other iLevel values
    ''' return an empty string.
    ''' </summary>
    Private Function GetNodeItem(ByVal sPath As String, ByVal iLevel As Integer) As String

        Dim sRetValue As String = ""
        Dim iWk1 As Integer, iWk2 As Integer

        Try
            Select Case iLevel
                Case 0
                    ' Substring raises an error when the path is shorter than ten characters; the
                    ' Catch shows it and "" is returned.
                    sRetValue = sPath.Substring(0, 10)
                Case 1
                    iWk1 = sPath.IndexOf("\")
                    iWk2 = sPath.LastIndexOf("\")
                    If iWk1 <> iWk2 Then    ' セット名があるならば、セット名を取得
                        sRetValue = sPath.Substring(iWk1 + 1, iWk2 - iWk1 - 1)
                    Else                    ' セット名がない場合
                        ' With a single separator, as in "R\S", Right keeps Len - IndexOf - 1 = 3
                        ' - 1 - 1 = 1 character, giving "S".
                        sRetValue = Microsoft.VisualBasic.Right(sPath, Len(sPath) - iWk1 - 1)
                    End If
                Case 2
                    iWk2 = sPath.LastIndexOf("\")
                    sRetValue = Microsoft.VisualBasic.Right(sPath, Len(sPath) - iWk2 - 1)
            End Select

        Catch ex As Exception
            MessageBox.Show("frmMain:GetNodeItem：" & Err.Number & vbCrLf & Err.Description, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return sRetValue

    End Function

    ''' <summary>
    ''' Splits sNode on "|" into seven fields mapped in order onto his.sDaimonNo through
    ''' his.sNitteiHoushiki, then sets dateDate and sSetName from the other two arguments; text
    ''' after a seventh field is ignored.
    ''' </summary>
    Private Function SetHisFromNode(ByVal sNode As String, ByVal dDate As Date, ByVal sSetName As String) As HISTORYINDEX
        Dim iCommaPos1 As Integer
        Dim iCommaPos2 As Integer
        Dim i As Integer
        Dim stmp() As String
        Dim his As HISTORYINDEX = New HISTORYINDEX()

        Try
            ReDim stmp(6)
            iCommaPos1 = -1
            ' Each pass starts just after the previous separator, and a missing separator means
            ' the end of the string; for "A|B|C|D|E|F|G" the first pass finds "|" at 1 and takes
            ' "A". The text needs at least six separators: with fewer, the search start passes the
            ' end of the string, the Catch shows the error and his comes back with none of these
            ' fields set.
            For i = 0 To 6
                iCommaPos2 = iCommaPos1
                iCommaPos1 = sNode.IndexOf("|", iCommaPos2 + 1)
                If iCommaPos1 = -1 Then
                    iCommaPos1 = sNode.Length
                End If
                stmp(i) = sNode.Substring(iCommaPos2 + 1, iCommaPos1 - iCommaPos2 - 1)
            Next i

            his.sDaimonNo = stmp(0)
            his.sNendoCode = stmp(1)
            his.sKousyuName = stmp(2)
            his.sPrefName = stmp(3)
            his.sDaigakumei = stmp(4)
            his.sGakubuGakka = stmp(5)
            his.sNitteiHoushiki = stmp(6)
            his.dateDate = dDate
            his.sSetName = sSetName

        Catch ex As Exception
            MessageBox.Show("(SetHisFromNode)エラー番号：" & Err.Number & vbCrLf & Err.Description, _
                   "エラー")
        End Try

        Return his

    End Function

    ' 指定したノードのレベルで、選択したノード下のすべてのノードを取得
    Private Sub GetAllNodes(ByVal node As System.Windows.Forms.TreeNode, _
                            ByVal iLebel As Integer, ByRef sFullPath() As String)
        Dim nodf As System.Windows.Forms.TreeNode, nodTemp As System.Windows.Forms.TreeNode
        Dim i As Integer

        Try
            ' Paths are appended one at a time with ReDim Preserve; a level of 2 or more, or a
            ' node without leaves, leaves sFullPath as it was passed in.
            i = -1
            If iLebel = 1 Then
                For Each nodf In node.Nodes
                    i = i + 1
                    ReDim Preserve sFullPath(i)
                    sFullPath(i) = nodf.FullPath
                Next nodf
            ElseIf iLebel = 0 Then
                ' From a root only grandchildren are collected, so the result holds only leaf
                ' paths at either level.
                For Each nodf In node.Nodes
                    For Each nodTemp In nodf.Nodes
                        i = i + 1
                        ReDim Preserve sFullPath(i)
                        sFullPath(i) = nodTemp.FullPath
                    Next nodTemp
                Next nodf
            End If

        Catch ex As Exception
            MessageBox.Show("(GetAllNodes)エラー番号：" & Err.Number & vbCrLf & Err.Description, _
                   "エラー")
        End Try

    End Sub

    ''' <summary>
    ''' Prunes empty branches: each level-1 node without children is removed, then each root left
    ''' with no level-1 node that has children. Both loops run from the last index down so that
    ''' removing a node does not shift the ones still to be visited.
    ''' </summary>
    Private Sub TreeViewReset()
        Dim nodeLevel0 As System.Windows.Forms.TreeNode
        Dim nodeLevel1 As System.Windows.Forms.TreeNode
        Dim nodeLevel2 As System.Windows.Forms.TreeNode
        Dim iNode1Count As Integer, iNode2Count As Integer
        Dim i0 As Integer, i1 As Integer

        Try
            For i0 = tvHistory.Nodes.Count - 1 To 0 Step -1
                nodeLevel0 = tvHistory.Nodes(i0)
                iNode1Count = 0
                For i1 = nodeLevel0.Nodes.Count - 1 To 0 Step -1
                    nodeLevel1 = nodeLevel0.Nodes(i1)
                    iNode2Count = 0
                    ' Counting by enumeration gives the same number as Nodes.Count.
                    For Each nodeLevel2 In nodeLevel1.Nodes
                        iNode2Count = iNode2Count + 1
                    Next nodeLevel2
                    If iNode2Count = 0 Then
                        nodeLevel1.Remove()
                    Else
                        iNode1Count = iNode1Count + 1
                    End If
                Next i1
                If iNode1Count = 0 Then
                    nodeLevel0.Remove()
                End If
            Next i0

        Catch ex As Exception
            MessageBox.Show("frmMain:TreeViewReset：" & Err.Number & vbCrLf & Err.Description, "Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
