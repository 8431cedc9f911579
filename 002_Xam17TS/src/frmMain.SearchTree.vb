' Keeps a breadcrumb of successive search steps in grdSearchTree, where each column header is one
' step, and also provides a menu action that unchecks the selected rows of dgWel. Caption text for
' each level lives in pv_sSTColumn, with slot 0 holding STR_ALLRECORDS. pb_iSearchTreeIndex marks
' the current level, and columns after it are collapsed to zero width rather than removed. Moving
' to a level by header click, Back or Forward copies that level's SQL from pb_sSQLHistory into
' pb_sSQLstring, requeries dgResult, and then refreshes the where-history, pv_sNowJK and the panel
' height. AddSearchTree appends a level after discarding later ones, while ClearJoken rebuilds the
' tree from scratch and resets every filter control.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports DataGridExLib
Imports Microsoft.VisualBasic.FileIO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes False into column 0 of every selected row of dgWel, then puts the current cell back
    ''' where it was.
    ''' </summary>
    Private Sub conMenuTray_AllCheckOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenuTray_AllCheckOff.Click
        Try
            With dgWel
                .SuspendLayout()
                ' The position is saved before any edit and reapplied once the loop is done.
                Dim iDgRowIndex As Object = .CurrentCell.RowNumber
                Dim iDgColIndex As Object = .CurrentCell.ColumnNumber

                ' The row count comes from the currency manager of the bound list, so with zero
                ' rows the loop body never runs.
                Dim DMax As Integer = .BindingContext(.DataSource, .DataMember).Count
                For iDgRow As Integer = 0 To DMax - 1
                    If .IsSelected(iDgRow) Then
                        'selected row index = iDgRow
                        .Item(iDgRow, 0) = False
                    End If
                Next
                .CurrentCell = New DataGridCell(iDgRowIndex, iDgColIndex)
            End With
        Catch ex As Exception
            MessageBox.Show("(conMenuTray_AllCheckOff_Click)エラー番号：" & Err.Number & ControlChars.CrLf & Err.Description, "エラー")
        Finally
            ' Runs even after an error, pairing the SuspendLayout call at the top of the Try.
            dgWel.ResumeLayout()
        End Try
    End Sub

    '**********************************************
    '　サーチツリーの初期化
    '**********************************************
    Private Sub InitSearchTree()
        ' Builds a fresh DataSet whose table T_SrchTree holds only column "0", binds grdSearchTree
        ' to it and resets the level to 0, so earlier levels, captions and table styles are all
        ' dropped.
        Dim ds As New DataSet()
        Dim T_SrchTree As DataTable = ds.Tables.Add("T_SrchTree")
        Dim g As System.Drawing.Graphics = Me.grdSearchTree.CreateGraphics
        Dim objFFs() As FontFamily
        Dim objIFC As New System.Drawing.Text.InstalledFontCollection
        objFFs = objIFC.Families
        Dim objDGColStyle As DataGridColumnStyle
        Dim objDGTblStyle As New DataGridTableStyle

        With objDGTblStyle
            '    ' Specify the table to use the column.
            .MappingName = "T_SrchTree"
            .RowHeadersVisible = False
            .HeaderBackColor = SystemColors.Window
            .HeaderForeColor = Color.Blue

            ' Uses MS UI Gothic when it is installed and Yu Gothic UI otherwise, both underlined
            ' at 9 pt. AddSearchTree repeats this choice so that rebuilt styles look the same.
            If objFFs.Any(Function(a) a.Name = "MS UI Gothic") Then
                .HeaderFont = New Font("MS UI Gothic", 9, FontStyle.Underline)
            Else
                .HeaderFont = New Font("Yu Gothic UI", 9, FontStyle.Underline)
            End If

            .GridLineStyle = DataGridLineStyle.None
            .AllowSorting = False
        End With

        ' The caption array restarts with a single slot. Slot 0 is the root level and never
        ' becomes part of the condition string.
        ReDim pv_sSTColumn(0)
        pv_sSTColumn(0) = STR_ALLRECORDS

        objDGColStyle = New DataGridTextBoxColumn
        With objDGColStyle
            .MappingName = "0"
            .HeaderText = pv_sSTColumn(0)
            ' The width is the measured header text plus 5 pixels of padding; the same formula
            ' recurs wherever a column is shown. It is measured with the grid's HeaderFont.
            .Width = g.MeasureString(pv_sSTColumn(0), grdSearchTree.HeaderFont).Width + 5
            .ReadOnly = True
            objDGTblStyle.GridColumnStyles.Add(objDGColStyle)
        End With

        'add table style
        With grdSearchTree
            .TableStyles.Clear()
            .TableStyles.Add(objDGTblStyle)
            .DataBindings.Clear()
            .SetDataBinding(ds, "T_SrchTree")
        End With

        With T_SrchTree
            ' The data column named "0" matches the style's MappingName "0". Column names are
            ' level numbers as text, which is why styles are looked up elsewhere by CStr(index).
            .Columns.Add("0", Type.GetType("System.String"))
            .Columns(0).ReadOnly() = True
        End With

        pb_iSearchTreeIndex = 0
        ' With one caption at level 0, only the root column receives a measured width.
        SetColorSearchTree(pb_iSearchTreeIndex)
        ' Empty because level 0 carries no condition, matching what GetSearchTreeJK returns there.
        pv_sNowJK = ""
        ResizeSearchTree()
    End Sub

    '**********************************************
    '　サーチツリーのサイズ変更
    '**********************************************
    Private Sub ResizeSearchTree()
        Try
            ' A base height of 0 or less is treated as not yet recorded, and the panel is left
            ' unchanged.
            If 0 < pv_iSearchTreeBaseHeight Then
                With grdSearchTree
                    ' Adds the horizontal scrollbar's height only while it is showing, so the
                    ' panel grows once the visible headers overflow the grid width.
                    PanelSearchTreeBase.Height = pv_iSearchTreeBaseHeight + IIf(.HScrollBarVisible, .HScrollBarHeight, 0)
                End With
            End If
        Catch ex As Exception
            MessageBox.Show("frmMain:ResizeSearchTree：" & Err.Number & ControlChars.CrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Sits outside the Try, so highlighting runs even if resizing failed.
        HilightKeyword()
    End Sub

    '**********************************************
    '　サーチツリーに項目が存在するかチェックする
    '**********************************************
    Private Function IsExistSearchTree(ByVal sItem As String) As Boolean
        Dim iRow As Integer
        Dim bFlg As Boolean = False
        Try
            With grdSearchTree
                Dim ds As DataSet
                Dim dt As DataTable
                ds = CType(.DataSource, DataSet)
                dt = ds.Tables(.DataMember)
                ' Returns True only when the tree is past the root and some caption equals sItem
                ' in a column wider than zero, so collapsed forward levels do not count. For
                ' example, with captions root, "A", "B" at level 1, "A" is found but "B" is not,
                ' because its width is 0.
                If 0 < pb_iSearchTreeIndex Then
                    For iRow = LBound(pv_sSTColumn) To UBound(pv_sSTColumn)
                        If pv_sSTColumn(iRow) = sItem And 0 < .TableStyles(0).GridColumnStyles(CStr(iRow)).Width Then
                            bFlg = True
                            Exit For
                        End If
                    Next
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("frmMain:IsExistSearchTree：" & Err.Number & ControlChars.CrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        IsExistSearchTree = bFlg
    End Function

    '**********************************************
    '　サーチツリーの色分け
    '**********************************************
    Private Sub SetColorSearchTree(ByVal iItemIndex As Integer)
        Dim iRow As Integer
        Dim g As System.Drawing.Graphics
        Try
            With grdSearchTree
                g = Me.grdSearchTree.CreateGraphics
                ' Changes widths only: columns up to and including iItemIndex get their measured
                ' width, and later ones get 0, which hides them while keeping them for Forward.
                ' With 4 captions and iItemIndex 1, columns 0 and 1 show and columns 2 and 3
                ' collapse.
                For iRow = LBound(pv_sSTColumn) To UBound(pv_sSTColumn)
                    If iRow > iItemIndex Then
                        .TableStyles.Item(0).GridColumnStyles(CStr(iRow)).Width = 0
                    Else
                        .TableStyles.Item(0).GridColumnStyles(CStr(iRow)).Width = g.MeasureString(pv_sSTColumn(iRow), grdSearchTree.HeaderFont).Width + 5
                    End If
                Next
            End With
        Catch ex As Exception
            MessageBox.Show("frmMain:SetColorSearchTree：" & Err.Number & ControlChars.CrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Releases the Graphics from CreateGraphics even when the loop failed.
            If g IsNot Nothing Then g.Dispose()
        End Try
    End Sub

    '**********************************************
    '　サーチツリーに項目を追加する
    '**********************************************
    Private Sub AddSearchTree(ByVal sItem As String)
        Dim iRow As Integer
        Dim ds As DataSet
        Dim dt As DataTable
        'Redefine search tree
        'Data table of search tree
        'Graphics of search tree
        Dim g As System.Drawing.Graphics
        'Font family of system install
        Dim objFFs() As FontFamily
        Dim objIFC As System.Drawing.Text.InstalledFontCollection
        Dim objDGColStyle As DataGridColumnStyle
        Dim objDGTblStyle As DataGridTableStyle

        Try
            ' Expects pb_iSearchTreeIndex to already hold the level sItem belongs to. The method
            ' stores sItem there and never changes the index itself.
            ds = CType(grdSearchTree.DataSource, DataSet)
            dt = ds.Tables(grdSearchTree.DataMember)
            g = Me.grdSearchTree.CreateGraphics

            'Find font MS UI Gothic
            objIFC = New System.Drawing.Text.InstalledFontCollection
            objFFs = objIFC.Families

            'Set property for Datagrid table style
            objDGTblStyle = New DataGridTableStyle
            With objDGTblStyle
                '    ' Specify the table to use the column.
                .MappingName = "T_SrchTree"
                .RowHeadersVisible = False
                .HeaderBackColor = SystemColors.Window
                .HeaderForeColor = Color.Blue

                If objFFs.Any(Function(a) a.Name = "MS UI Gothic") Then
                    .HeaderFont = New Font("MS UI Gothic", 9, FontStyle.Underline)
                Else
                    .HeaderFont = New Font("Yu Gothic UI", 9, FontStyle.Underline)
                End If

                .GridLineStyle = DataGridLineStyle.None
                .AllowSorting = False
            End With

            'Modify search tree
            With dt
                'Remove all
                Dim i As Integer
                ' Above level 0, every data column from the current level onward is removed and
                ' one column with that number is added back, discarding forward levels left over
                ' from Back. For example, with columns 0–3 at level 2, columns 3 and 2 are removed
                ' and "2" is re-added, leaving three columns.
                If 0 < pb_iSearchTreeIndex Then
                    For i = .Columns.Count - 1 To pb_iSearchTreeIndex Step -1
                        .Columns.RemoveAt(i)
                    Next
                    ' The integer level becomes the column name as text, matching the CStr lookups
                    ' used for styles.
                    .Columns.Add(pb_iSearchTreeIndex, Type.GetType("System.String"))
                Else
                    .Columns.Add("1", Type.GetType("System.String"))
                End If
                ' ReDim Preserve keeps captions 0 to level−1 and cuts off later ones, so the array
                ' length again equals the level plus one.
                ReDim Preserve pv_sSTColumn(pb_iSearchTreeIndex)
                pv_sSTColumn(pb_iSearchTreeIndex) = sItem
                .Columns.Item(pb_iSearchTreeIndex).ReadOnly() = True
            End With

            ' Builds a new style with one column per caption, mapped by index, because the old
            ' style still described the discarded columns.
            For iRow = LBound(pv_sSTColumn) To UBound(pv_sSTColumn)
                objDGColStyle = New DataGridTextBoxColumn
                With objDGColStyle
                    .MappingName = iRow
                    .HeaderText = pv_sSTColumn(iRow)
                    .Width = g.MeasureString(pv_sSTColumn(iRow), grdSearchTree.HeaderFont).Width + 5
                    .ReadOnly = True
                    objDGTblStyle.GridColumnStyles.Add(objDGColStyle)
                End With
            Next iRow

            'Set datasource for search tree
            With grdSearchTree
                ' Only the table style is replaced; the data binding made in InitSearchTree stays
                ' as it is.
                .TableStyles.Clear()
                .TableStyles.Add(objDGTblStyle)
            End With
            ' Since later captions were just removed, this makes every level up to the new one
            ' visible.
            SetColorSearchTree(pb_iSearchTreeIndex)
            ' Recomputes the condition string from captions 1 through the new level.
            pv_sNowJK = GetSearchTreeJK()
            ResizeSearchTree()
        Catch ex As Exception
            MessageBox.Show("frmMain:AddSearchTree：" & Err.Number & ControlChars.CrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If g IsNot Nothing Then g.Dispose()
        End Try
    End Sub

    '**********************************************
    '　サーチツリー項目に対応した条件式を返す
    '**********************************************
    Private Function GetSearchTreeJK() As String
        Dim i As Integer
        Dim sRet As String = ""
        Dim sSTJK As String
        ' Joins the captions from slot 1 up to the current level with no separator, and level 0
        ' yields "". For example, with captions root, "A", "B", "C" at level 2, the result is
        ' "AB".
        If 0 <> pb_iSearchTreeIndex Then
            Try
                With grdSearchTree
                    sSTJK = ""
                    For i = LBound(pv_sSTColumn) + 1 To UBound(pv_sSTColumn) '０番目は条件ではない
                        sSTJK = sSTJK & pv_sSTColumn(i)
                        ' Stopping here keeps captions of collapsed forward levels out of the
                        ' result.
                        If i = pb_iSearchTreeIndex Then
                            Exit For
                        End If
                    Next
                    sRet = sSTJK
                End With
            Catch ex As Exception
                MessageBox.Show("frmMain:GetSearchTreeJK：" & Err.Number & ControlChars.CrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        GetSearchTreeJK = sRet
    End Function

    '**********************************************
    '　条件クリア
    '**********************************************
    Private Sub ClearJoken()
        ' Moves focus off the filter controls onto txtDummy, as every search action in this form
        ' does first.
        Me.ActiveControl = Me.txtDummy

        Dim LastCursor As System.Windows.Forms.Cursor
        LastCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Lets the wait cursor appear before the reset and the query begin.
        System.Windows.Forms.Application.DoEvents()
        Try

            Dim iRet As Integer

            'サーチツリーの初期化
            InitSearchTree()

            'SQL文初期化
            InitSQL()

            '初期状態にする

            '大分類ワードを復元
            SetDaibunruiWord()

            '年度
            chkJKNendo2017.Checked = False
            chkJKNendo2016.Checked = False
            chkJKNendo2015.Checked = False
            chkJKNendo2014.Checked = False
            chkJKNendo2013.Checked = False
            chkJKNendo2012.Checked = False
            chkJKNendo2011.Checked = False
            chkJKNendo2010.Checked = False
            chkJKNendo2009.Checked = False
            chkJKNendo2008.Checked = False
            chkJKNendo2007.Checked = False
            chkJKNendo2006.Checked = False
            chkJKNendo2005.Checked = False
            chkJKNendo2004.Checked = False
            chkJKNendo2003.Checked = False
            chkJKNendo2002.Checked = False
            chkJKNendo2001.Checked = False
            chkJKNendo2000.Checked = False

            '入試区分
            chkJKKousyuSiritu.Checked = False     '公私立
            chkJKKousyuCenter.Checked = False     'センター試験
            chkJKKousyuKokuritu.Checked = False   '国立
            chkJKKousyuKouritu.Checked = False    '公立

            '難度
            chkJKMondaiNaiyouNot.Checked = False
            ' An index of -1 leaves no item selected in the list.
            lboxJKNanido.SelectedIndex = -1         ' un selected froom listbox
            chkJKNanidoNot.Checked = False

            '解答タイプ
            lboxJKKaitou.SelectedIndex = -1         ' un selected froom listbox
            chkJKKaitouNot.Checked = False

            'フリーワード
            cboFreeWord.Text = ""

            'かな
            cmbJKKanaGyou.SelectedIndex = -1
            ' The dependent list is emptied after its parent selection is cleared, so it stays
            ' blank until a parent is chosen again.
            cmbJKKana.Items.Clear()
            cmbJKKana.Text = ""

            '系統
            cmbJKKeitou.SelectedIndex = -1
            cmbJKBunya.Items.Clear()
            cmbJKBunya.Text = ""

            '地域
            cmbJKchiiki.SelectedIndex = -1
            cmbJKTodoufuken.Items.Clear()
            cmbJKTodoufuken.Text = ""

            'ダイガクリスト
            JKInitDaigaku50List()

            'ティイキリスト
            JKInitTiikiList()

            'レコード取得
            iRet = GetRecords(dgResult)
            ' Processes pending UI messages between fetching and displaying the records.
            Application.DoEvents()

            '取得レコード表示
            ShowRecords()
        Catch ex As Exception
            ' Restores the cursor before the error dialog so the dialog is not shown under the
            ' wait cursor. The normal path restores it after the Try. The fetch count is not
            ' checked here, so no warning appears on an empty result.
            System.Windows.Forms.Cursor.Current = LastCursor
            MessageBox.Show("frmMain:ClearJoken：" & Err.Number & ControlChars.CrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        System.Windows.Forms.Cursor.Current = LastCursor
    End Sub

    ''' <summary>
    ''' Reapplies the SetColorSearchTree width rule for the current level whenever the grid is
    ''' resized. Failures, such as having no table style or no captions yet, are silently ignored.
    ''' </summary>
    Private Sub grdSearchTree_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearchTree.Resize
        Dim i As Integer
        Dim g As System.Drawing.Graphics
        Try
            With grdSearchTree
                g = Me.grdSearchTree.CreateGraphics
                ' First collapses every column, and then the second pass gives measured widths to
                ' levels up to the current one.
                For i = LBound(pv_sSTColumn) To UBound(pv_sSTColumn)
                    .TableStyles.Item(0).GridColumnStyles(CStr(i)).Width = 0
                Next i
                For i = LBound(pv_sSTColumn) To UBound(pv_sSTColumn)
                    If i > pb_iSearchTreeIndex Then
                        .TableStyles.Item(0).GridColumnStyles(CStr(i)).Width = 0
                    Else
                        .TableStyles.Item(0).GridColumnStyles(CStr(i)).Width = g.MeasureString(pv_sSTColumn(i), grdSearchTree.HeaderFont).Width + 5
                    End If
                Next i
            End With
        Catch ex As Exception
        Finally
            If g IsNot Nothing Then g.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Remembers which column a left press landed on when the hit point is outside any data row
    ''' (Row = -1), such as on the headers.
    ''' </summary>
    Private Sub grdSearchTree_MouseDown(ByVal sender As System.Object, ByVal e As MouseEventArgs) Handles grdSearchTree.MouseDown
        Try
            Dim meHitTestInfo As DataGrid.HitTestInfo = CType(sender, DataGrid).HitTest(e.X, e.Y)
            ' Any other button, or a press on a row, stores -1 so that the following MouseUp does
            ' nothing.
            If e.Button = Windows.Forms.MouseButtons.Left And meHitTestInfo.Row = -1 Then
                pv_iSTMouseDownCol = meHitTestInfo.Column
            Else
                pv_iSTMouseDownCol = -1
            End If
        Catch ex As Exception
            MessageBox.Show("frmMain:grdSearchTree_MouseDown：" & Err.Number & ControlChars.CrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub grdSearchTree_MouseUp(ByVal sender As System.Object, ByVal e As MouseEventArgs) Handles grdSearchTree.MouseUp
        Try
            Dim meHitTestInfo As DataGrid.HitTestInfo = CType(sender, DataGrid).HitTest(e.X, e.Y)
            ' A press and release on the same column count as a click, and dragging to another
            ' column cancels it. The hit-test column equals the level because styles were added in
            ' caption order.
            If e.Button = Windows.Forms.MouseButtons.Left And meHitTestInfo.Column = pv_iSTMouseDownCol And pv_iSTMouseDownCol <> -1 Then
                GetSearchTreeItem(pv_iSTMouseDownCol)
            End If
            ' Always reset, so a stale column cannot trigger a later release.
            pv_iSTMouseDownCol = -1
        Catch ex As Exception
            MessageBox.Show("frmMain:grdSearchTree_MouseDown：" & Err.Number & ControlChars.CrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Jumps to level iItemNo. Later columns are hidden but kept, that level's SQL is reloaded from
    ''' pb_sSQLHistory, and the results are requeried.
    ''' </summary>
    Private Sub GetSearchTreeItem(ByVal iItemNo As Integer)

        Me.ActiveControl = Me.txtDummy

        Dim LastCursor As System.Windows.Forms.Cursor
        LastCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()

        Try
            Dim iRet As Integer
            PlaySound("Click4.wav")

            pb_iSearchTreeIndex = iItemNo
            SetColorSearchTree(pb_iSearchTreeIndex)
            ' History slots are indexed by level, so the history counter is kept equal to the
            ' level.
            pb_iSQLHistoryCount = pb_iSearchTreeIndex
            pb_sSQLstring = pb_sSQLHistory(pb_iSQLHistoryCount)
            'レコード取得
            iRet = GetRecords(dgResult)
            Application.DoEvents()

            '取得レコード表示
            ShowRecords()

            ' With zero records a warning appears, but the level change and the reloaded SQL stay
            ' in effect.
            If iRet = 0 Then
                MsgBox("該当するデータが１件もありません。", MsgBoxStyle.Exclamation, "エラー")
            End If

            SetWhereHistory(pb_sSQLstring)
            ' The where-history, condition string and panel height are refreshed only after the
            ' results are shown. The height can change because hiding columns may remove the
            ' horizontal scrollbar.
            pv_sNowJK = GetSearchTreeJK()
            ResizeSearchTree()
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = LastCursor
            MessageBox.Show("frmMain:GetSearchTreeItem：" & Err.Number & ControlChars.CrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        System.Windows.Forms.Cursor.Current = LastCursor
    End Sub
    ''' <summary>
    ''' Steps back one level using the same sequence as a header click, and does nothing at the
    ''' root.
    ''' </summary>
    Private Sub btnJKBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKBack.Click
        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()
        ' Focus moves and DoEvents runs even when the method exits early at the root.
        If pb_iSearchTreeIndex = 0 Then Exit Sub

        Dim LastCursor As System.Windows.Forms.Cursor
        LastCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        Try
            Dim iRet As Integer
            PlaySound("Click4.wav")
            pb_iSearchTreeIndex = pb_iSearchTreeIndex - 1
            ' This guard keeps the level from going negative.
            If pb_iSearchTreeIndex < 0 Then
                pb_iSearchTreeIndex = 0
            End If
            SetColorSearchTree(pb_iSearchTreeIndex)
            pb_iSQLHistoryCount = pb_iSearchTreeIndex
            pb_sSQLstring = pb_sSQLHistory(pb_iSQLHistoryCount)
            'レコード取得
            iRet = GetRecords(dgResult)
            Application.DoEvents()

            '取得レコード表示
            ShowRecords()

            If iRet = 0 Then
                MsgBox("該当するデータが１件もありません。", MsgBoxStyle.Exclamation, "エラー")
            End If

            SetWhereHistory(pb_sSQLstring)
            pv_sNowJK = GetSearchTreeJK()
            ResizeSearchTree()
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = LastCursor
            MessageBox.Show("frmMain:btnJKBack_Click：" & Err.Number & ControlChars.CrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        System.Windows.Forms.Cursor.Current = LastCursor
    End Sub

    ''' <summary>
    ''' Steps forward only into a level the table still holds after Back or a header click.
    ''' AddSearchTree trims the table to the current level, so right after adding there is nowhere
    ''' forward to go.
    ''' </summary>
    Private Sub btnJKForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKForward.Click
        Me.ActiveControl = Me.txtDummy
        Application.DoEvents()
        Dim ds As DataSet
        Dim dt As DataTable
        ds = CType(grdSearchTree.DataSource, DataSet)
        dt = ds.Tables(grdSearchTree.DataMember)
        ' For example, with columns 0–3 (count 4), level 1 may advance to 2, but level 3 exits
        ' because 3+1 ≥ 4.
        Dim iMax As Integer = dt.Columns.Count
        ' A lone root column leaves no forward level.
        If iMax <= 1 Then Exit Sub
        If pb_iSearchTreeIndex + 1 >= iMax Then Exit Sub
        Dim LastCursor As System.Windows.Forms.Cursor
        LastCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        Try
            Dim iRet As Integer
            PlaySound("Click4.wav")
            pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            SetColorSearchTree(pb_iSearchTreeIndex)
            pb_iSQLHistoryCount = pb_iSearchTreeIndex
            pb_sSQLstring = pb_sSQLHistory(pb_iSQLHistoryCount)
            'レコード取得
            iRet = GetRecords(dgResult)
            Application.DoEvents()

            '取得レコード表示
            ShowRecords()

            If iRet = 0 Then
                MsgBox("該当するデータが１件もありません。", MsgBoxStyle.Exclamation, "エラー")
            End If

            SetWhereHistory(pb_sSQLstring)
            pv_sNowJK = GetSearchTreeJK()
            ResizeSearchTree()
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = LastCursor
            MessageBox.Show("frmMain:btnJKForward_Click：" & Err.Number & ControlChars.CrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        System.Windows.Forms.Cursor.Current = LastCursor
    End Sub

    Private Sub btnClearJoken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearJoken.Click
        PlaySound("Click4.wav")
        ClearJoken()
    End Sub

    Private Sub btnJKBack2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKBack2.Click
        ' PerformClick routes through the primary Back button's handler, so the sound, root guard
        ' and error handling are shared.
        btnJKBack.PerformClick()
    End Sub

    Private Sub btnClearJoken2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearJoken2.Click
        ' Delegates to the primary clear button, so the sound and the full reset in ClearJoken
        ' come from one place.
        btnClearJoken.PerformClick()
    End Sub

End Class
