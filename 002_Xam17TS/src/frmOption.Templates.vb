' Manages the options form's template list box for Word (.dot/.dotx in the "word" folder) or
' Ichitaro (.jtt/.jttc in the "ICHITARO" folder) under strctMySubject.sInitTempDir, and rdoWord
' picks which. The mouse handlers share mouseDownPoint: MouseDown sets it on a left press over an
' item, and MouseUp clears it, as does the end of a drag. MouseMove therefore starts a file-drop
' drag only while it is set, and it uses mouseTipsPoint to change the tooltip only when the
' pointer reaches a new item. The context menu deletes a template to the Recycle Bin and the add
' button copies picked files in, and both then refill the list with SetPaperSizeList and reselect
' sDefTemplate.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

#Region " ドラッグ&ドロップ対応（テンプレートファイルの追加・削除） "
	' ドラッグ&ドロップ対応（テンプレートファイルの追加・削除）

#End Region

#Region " ツールチップ対応 "
	' ツールチップ対応

#End Region

#Region " ドラッグ&ドロップ対応 "

    ''' <summary>
    ''' Selects the item under the pointer, so the context menu acts on it, and keeps the point of a
    ''' left press over an item for the drag in MouseMove (Point.Empty otherwise).
    ''' </summary>
    Private Sub lboxSelectFormat_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lboxSelectFormat.MouseDown
        ' IndexFromPoint returns -1 when the point is off the items, so a press on blank space
        ' keeps the current selection and clears mouseDownPoint.
        Dim idx As Integer = lboxSelectFormat.IndexFromPoint(e.X, e.Y)
        If 0 <= idx Then lboxSelectFormat.SelectedIndex = idx
        mouseDownPoint = If(e.Button = MouseButtons.Left And 0 <= idx, New Point(e.X, e.Y), Point.Empty)
    End Sub

	''' <summary>
	''' Runs on every move, with a button up or down. It first refreshes the tooltip, then, if a
	''' press was kept, checks whether the pointer has left the drag rectangle.
	''' </summary>
	Private Sub lboxSelectFormat_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lboxSelectFormat.MouseMove
        Console.WriteLine("lboxSelectFormat.MouseMove")

        Dim mouseP As New Point(e.X, e.Y)

        ' The first move sets the tooltip text and records the position. Later moves set it again
        ' only when the pointer reaches a different item.
        If mouseTipsPoint.IsEmpty Then
            '前の位置が記録されているか調べる
            Dim list As ListBox = CType(sender, ListBox)
            Dim idx As Integer = list.IndexFromPoint(mouseP)
            If 0 <= idx Then
                With ToolTipPaperFormat
                    .SetToolTip(Me.lboxSelectFormat, lboxSelectFormat.Items.Item(idx))
                    Console.WriteLine("SetToolTip [" & lboxSelectFormat.Items.Item(idx) & "]")
                End With
            End If
            mouseTipsPoint = mouseP
        Else
            Dim list As ListBox = CType(sender, ListBox)

            ' The previous position's item is found again from mouseTipsPoint, so moving within
            ' one row or onto blank space leaves the tooltip text unchanged.
            Dim idx As Integer = list.IndexFromPoint(mouseP)
            'リストボックスの項目上か調べる
            If (0 <= idx) And (idx <> list.IndexFromPoint(mouseTipsPoint)) Then
                With ToolTipPaperFormat
                    .SetToolTip(Me.lboxSelectFormat, lboxSelectFormat.Items.Item(idx))
                    Console.WriteLine("SetToolTip [" & lboxSelectFormat.Items.Item(idx) & "]")
                End With
            End If
            '現在のマウスポインタの位置を記録
            mouseTipsPoint = mouseP
        End If

        ' The drag rectangle is DragSize centred on the press point. With a 4×4 size and a press
        ' at (20,10) it spans x 18–21 and y 8–11, so a move to (22,10) starts the drag while a
        ' move to (21,11) does not.
        If Not mouseDownPoint.IsEmpty Then
            'マウスのボタンが押されたままならドラッグ判定を行う
            'ドラッグを開始する最小の大きさの矩形を作成
            '(サイズが小さいほどドラッグになりやすくなる)
            Dim dragRect As New Rectangle(CInt(mouseDownPoint.X - (SystemInformation.DragSize.Width / 2)), CInt(mouseDownPoint.Y - (SystemInformation.DragSize.Height / 2)), SystemInformation.DragSize.Width, SystemInformation.DragSize.Height)
            'マウスの移動した位置がこの矩形の外ならドラッグ
            If Not dragRect.Contains(e.X, e.Y) Then
                'ドラッグ開始
                Dim list As ListBox = CType(sender, ListBox)

                'どのアイテムを選択したか調べる
                Dim idx As Integer = list.IndexFromPoint(mouseDownPoint)
                ' The item is taken at the press point, not the current one, so the row dragged is
                ' the row pressed even if the pointer has moved onto another row.
                If idx < 0 Then
                    Return
                End If

                Dim filename As String = CStr(list.Items(idx))

                ' Extensions are matched exactly as written, so only lower-case ones map to a
                ' folder; any other ends the handler with no drag and leaves mouseDownPoint still
                ' set.
                Select Case IO.Path.GetExtension(filename)
                    Case ".dot", ".dotx"
                        filename = strctMySubject.sInitTempDir & "\word\" & filename
                    Case ".jtt", ".jttc"
                        filename = strctMySubject.sInitTempDir & "\ICHITARO\" & filename
                    Case Else
                        Exit Sub
                End Select

                ' The FileDrop format carries an array of full paths, which lets Explorer or
                ' another application receive the template as a file copy.
                Dim path As String() = {filename}

                '他のアプリケーションにドラッグするデータを作成する
                Dim data As New DataObject(DataFormats.FileDrop, path)

                'ドラッグアンドドロップを開始する
                Dim dropEffect As DragDropEffects = list.DoDragDrop(data, DragDropEffects.Copy)

                ' DoDragDrop returns only when the drag ends, so clearing the point here stops the
                ' next move from starting a second drag after the button is released.
                mouseDownPoint = Point.Empty
            End If
        End If
	End Sub
	Private Sub lboxSelectFormat_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lboxSelectFormat.MouseUp
        Console.WriteLine("lboxSelectFormat.MouseUp")
        ' Clearing the press point means moving with no button held never starts a drag.
        mouseDownPoint = Point.Empty
    End Sub
    Private Sub lboxSelectFormat_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles lboxSelectFormat.QueryContinueDrag
        Console.WriteLine("lboxSelectFormat.QueryContinueDrag")
        ' KeyState value 2 is the right mouse button. Masking it out ignores Shift, Ctrl and the
        ' other bits, so only the right button stops the drag.
        If (e.KeyState And 2) = 2 Then
            'マウスの右ボタンが押された時はドラッグをキャンセルする
            e.Action = DragAction.Cancel
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Deletes the selected template from the checked application's folder after an OK/Cancel
    ''' prompt whose default button is Cancel.
    ''' </summary>
    Private Sub ToolStripMenuItemDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDelete.Click
        '選択されているアイテムを取得する
        Dim strSelectedItem As String = CStr(lboxSelectFormat.SelectedItem)
        '確認
        Dim msg As String = "本当に「" & strSelectedItem & "」を削除しますか？"
        If (MessageBox.Show(msg, _
                "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.OK) Then

            Dim iList As Integer
            If rdoWord.Checked Then
                'Wordの場合
                Try
                    ' AllDialogs shows the shell's confirm and progress dialogs, the file goes to
                    ' the Recycle Bin, and DoNothing makes a user cancel return without throwing.
                    ' Any exception skips the refill below through the empty Catch.
                    My.Computer.FileSystem.DeleteFile(strctMySubject.sInitTempDir & "\word\" & strSelectedItem, Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                    'テンプレートの一覧を再スキャン
                    SetPaperSizeList(lboxSelectFormat, "Word")
                    ' Selects row 0 and then the row equal to sDefTemplate, where the first match
                    ' wins. If the refilled list is empty, setting index 0 throws and the empty
                    ' Catch ends the handler.
                    With lboxSelectFormat
                        '先頭が選択されている状態にする
                        .SelectedIndex = 0
                        '現在選択されているファイルを選択状態にする
                        If (Not VB.IsNothing(strctMySubject.sDefTemplate)) Then
                            For iList = 0 To .Items.Count - 1
                                If strctMySubject.sDefTemplate = lboxSelectFormat.Items(iList) Then
                                    .SelectedIndex = iList
                                    Exit For
                                End If
                            Next
                        End If
                    End With
                Catch ex As Exception
                End Try
            Else
                '一太郎の場合
                Try
                    ' Same as the Word branch, but in the ICHITARO folder and refilled with the
                    ' "Ichitaro" list.
                    My.Computer.FileSystem.DeleteFile(strctMySubject.sInitTempDir & "\ICHITARO\" & strSelectedItem, Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                    'テンプレートの一覧を再スキャン
                    SetPaperSizeList(lboxSelectFormat, "Ichitaro")
                    With lboxSelectFormat
                        '先頭が選択されている状態にする
                        .SelectedIndex = 0
                        '現在選択されているファイルを選択状態にする
                        If (Not VB.IsNothing(strctMySubject.sDefTemplate)) Then
                            For iList = 0 To .Items.Count - 1
                                If strctMySubject.sDefTemplate = lboxSelectFormat.Items(iList) Then
                                    .SelectedIndex = iList
                                    Exit For
                                End If
                            Next
                        End If
                    End With
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decides before the menu shows whether Delete is enabled. It is off for the default template
    ''' and for any entry of pv_csSystemTemplate, and always on while sDefTemplate is Nothing.
    ''' </summary>
    Private Sub ContextMenuStripPaperFormat_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripPaperFormat.Opening
        '選択されているアイテムがあるのかを取得
        Dim bEnabled As Boolean = True
        'デフォルトで指定されているテンプレートと
        '選択されているテンプレートが一致していれば、
        'そのテンプレートを削除しようとしているということ
        If Not IsNothing(strctMySubject.sDefTemplate) Then
            '選択されているアイテムを取得する
            Dim strSelectedItem As String = CStr(lboxSelectFormat.SelectedItem)
            'デフォルトで指定されているテンプレートと一致するならば削除不可
            If strctMySubject.sDefTemplate = strSelectedItem Then
                'メニューの無効化
                bEnabled = False
            Else
                'デフォルトで指定されているテンプレート名と一致しない場合
                '付属のテンプレート名であれば削除不可
                'システム付属のテンプレート名にプルダウンから選択されているアイテムが一致していれば、
                '削除ボタンを無効にする
                Dim sTemplete As String
                ' Names are compared ignoring case, with only ".dot" or ".jtt" appended. For an
                ' entry "Std" with Word checked, "STD.dot" is blocked while "Std.dotx" stays
                ' deletable.
                For Each sTemplete In pv_csSystemTemplate
                    If rdoWord.Checked Then
                        If (sTemplete & ".dot").ToLower() <> strSelectedItem.ToLower() Then Continue For
                        bEnabled = False : Exit For
                    Else
                        If (sTemplete & ".jtt").ToLower() <> strSelectedItem.ToLower() Then Continue For
                        bEnabled = False : Exit For
                    End If
                Next
            End If
        End If
        ' The menu item is found by its Name key in the strip's Items collection.
        ContextMenuStripPaperFormat.Items.Item("ToolStripMenuItemDelete").Enabled = bEnabled

    End Sub

    ''' <summary>
    ''' Copies templates picked in a multi-select dialog into the checked application's folder, then
    ''' refills the list.
    ''' </summary>
    Private Sub btnAddTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddTemplate.Click
        Dim dlgReadFile As New OpenFileDialog
        Dim rtnCancel As Windows.Forms.DialogResult
        Dim strFileName As String
        Dim ex2 As Exception
        Dim iList As Integer

        ' The dialog opens in the user's Documents folder, and RestoreDirectory puts the process's
        ' current directory back after the dialog closes.
        Dim strMyTemplateRootPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        With dlgReadFile
            .FileName = ""
            .InitialDirectory = strMyTemplateRootPath
            If rdoWord.Checked Then
                .Filter = "Wordのﾃﾝﾌﾟﾚｰﾄ(*.dot;*.dotx)|*.dot;*.dotx"
            Else
                .Filter = "一太郎のﾃﾝﾌﾟﾚｰﾄ(*.jtt;*.jttc)|*.jtt;*.jttc"
            End If
            .Title = "追加するテンプレートを選択してください"
            .RestoreDirectory = True
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = True
            .AutoUpgradeEnabled = False

            rtnCancel = .ShowDialog()
            If rtnCancel = Windows.Forms.DialogResult.OK Then
                ' Files are handled in the order the dialog returns them.
                For Each strFileName In .FileNames()
                    Console.WriteLine(strFileName)
                    ' A file missing at this point ends the handler, so copies already made stay
                    ' but the list is not refilled.
                    If Not File.Exists(strFileName) Then Exit Sub
                    ' A wrong-type file goes to Case Else, which also exits without a rescan.
                    Select Case IO.Path.GetExtension(strFileName).ToLowerInvariant()
                        ' The extension is lower-cased here, so ".DOTX" is accepted; a file of the
                        ' other application's type is skipped without a copy.
                        Case ".dot", ".dotx"
                            If rdoWord.Checked Then
                                Try
                                    ' The copy keeps the source file name. AllDialogs lets the
                                    ' shell ask before replacing a same-named file, DoNothing
                                    ' makes a cancel silent, and the empty Catch lets the loop go
                                    ' on to the next file.
                                    My.Computer.FileSystem.CopyFile(strFileName, strctMySubject.sInitTempDir & "\word\" & System.IO.Path.GetFileName(strFileName), Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                                Catch ex2
                                End Try
                            End If
                        Case ".jtt", ".jttc"
                            If rdoIchitaro.Checked Then
                                Try
                                    My.Computer.FileSystem.CopyFile(strFileName, strctMySubject.sInitTempDir & "\ICHITARO\" & System.IO.Path.GetFileName(strFileName), Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                                Catch ex2
                                End Try
                            End If
                        Case Else
                            Exit Sub
                    End Select
                Next
                ' The list is refilled once, after all copies, from the checked application's
                ' folder.
                If rdoWord.Checked Then
                    'テンプレートの一覧を再スキャン
                    SetPaperSizeList(lboxSelectFormat, "Word")
                Else
                    'テンプレートの一覧を再スキャン
                    SetPaperSizeList(lboxSelectFormat, "Ichitaro")
                End If
                ' Restores the selection as after a delete: row 0, then the row equal to
                ' sDefTemplate if one matches.
                With lboxSelectFormat
                    '先頭が選択されている状態にする
                    .SelectedIndex = 0
                    '現在選択されているファイルを選択状態にする
                    If (Not VB.IsNothing(strctMySubject.sDefTemplate)) Then
                        For iList = 0 To .Items.Count - 1
                            If strctMySubject.sDefTemplate = lboxSelectFormat.Items(iList) Then
                                .SelectedIndex = iList
                                Exit For
                            End If
                        Next
                    End If
                End With
            End If
        End With
    End Sub

End Class
