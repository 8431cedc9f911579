' Builds a printable test from the question rows listed in a read-only DataGrid, using Word or
' Ichitaro through late-bound automation. Loading fills the grid from the shared table
' pb_sTblLinkData, lists the templates for the configured word processor and restores saved
' defaults for output order and history. Pressing on one grid row and releasing on another hands
' both rows to SwapRecord. Templates can be dropped onto the list or dragged out of it, and
' choosing one shows a preview bitmap. The make-test button opens the chosen template, resolves
' each row's source file with GetDocFileName, copies its question or answer region between markers
' and appends it under a heading from GetTestOutputInfo. After that it can write one history
' record per row.
Imports System.IO

Public Class frmMakeTestWiz
    ''' <summary>
    ''' Column positions shared by the source table and the grid's DataTable. SetInitData copies
    ''' source column k into table position k, so each constant names the same column in both
    ''' places.
    ''' </summary>
    Private Const pv_ciCol_MondaiCode As Integer = 21
    Private Const pv_ciCol_Nendo As Integer = 3
    Private Const pv_ciCol_KousyuMei As Integer = 4
    Private Const pv_ciCol_PrefName As Integer = 5
    Private Const pv_ciCol_UnivName As Integer = 6
    Private Const pv_ciCol_GakubuGakka As Integer = 7
    Private Const pv_ciCol_Nittei As Integer = 8
    Private Const pv_ciCol_FileID As Integer = 24
    Private Const pv_ciCol_Memo As Integer = 20
    Private Const pv_ciCol_Joken As Integer = 25
    Private Const pv_ciCol_Bunrui1 As Integer = 10
    Private Const pv_ciCol_CommonNo As Integer = 22
    ''' <summary>
    ''' Working copies of the column positions, filled from the constants during Load; the rest of
    ''' the form reads these fields.
    ''' </summary>
    Private pv_iCol_MondaiCode As Integer
    Private pv_iCol_Nendo As Integer
    Private pv_iCol_KousyuMei As Integer
    Private pv_iCol_PrefName As Integer
    Private pv_iCol_UnivName As Integer
    Private pv_iCol_GakubuGakka As Integer
    Private pv_iCol_Nittei As Integer
    Private pv_iCol_FileID As Integer
    Private pv_iCol_Memo As Integer
    Private pv_iCol_Joken As Integer
    Private pv_iCol_Bunrui1 As Integer
    Private pv_iCol_nBunrui1 As Integer
    Private pv_iCol_CommonNo As Integer
    ''' <summary>
    ''' Preview image shown when the selected template has no bitmap of its own.
    ''' </summary>
    Private Const pv_csLayout_ETC As String = "カスタム設定.bmp"
    ''' <summary>
    ''' Grid cell under the last mouse press. MouseUp reads the row as one side of the row exchange;
    ''' it is -1 when the press missed the data rows.
    ''' </summary>
    Private pv_iMouseDownRow As Integer
    Private pv_iMouseDownCol As Integer
    ''' <summary>
    ''' Where a left press landed on a template item. Point.Empty means no drag is pending, and
    ''' MouseMove starts a drag only while this is set.
    ''' </summary>
    Private mouseDownPoint As Point = Point.Empty
    ''' <summary>
    ''' Pointer position last used to set the template tooltip. MouseEnter and MouseLeave reset it
    ''' to Point.Empty, which changes how the next MouseMove decides whether to set the tip.
    ''' </summary>
    Private mouseTipsPoint As Point = Point.Empty

    Public Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' MouseDown is wired here rather than with Handles; it selects the item under the pointer
        ' and records the drag start point that MouseMove needs.
        AddHandler lboxSelectFormat.MouseDown, AddressOf lboxSelectFormat_MouseDown
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call Me.Close()
    End Sub
    ''' <summary>
    ''' Sets the grid font, builds the grid, loads rows and restores defaults. The steps run in a
    ''' fixed order: the grid's DataSet must exist before rows are added, and the template list must
    ''' be filled before SetDefault looks for the default template in it.
    ''' </summary>
    Private Sub frmMakeTestWiz_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim font As Font
        Dim fonts As System.Drawing.Text.InstalledFontCollection
        fonts = New System.Drawing.Text.InstalledFontCollection
        ' Uses MS UI Gothic when it is installed and otherwise Yu Gothic UI, keeping the grid's
        ' current font size in both cases.
        If fonts.Families.Any(Function(p) p.Name = "MS UI Gothic") Then
            font = Me.dgMakeTest.Font
            dgMakeTest.Font = New Font("MS UI Gothic", font.Size)
        Else
            font = Me.dgMakeTest.Font
            dgMakeTest.Font = New Font("Yu Gothic UI", font.Size)
        End If
        ' Any failure in the steps below shows the error number and text in a message box, and the
        ' form stays open with whatever was set up so far.
        Try
            '２）列設定
            pv_iCol_MondaiCode = pv_ciCol_MondaiCode
            pv_iCol_Nendo = pv_ciCol_Nendo
            pv_iCol_KousyuMei = pv_ciCol_KousyuMei
            pv_iCol_PrefName = pv_ciCol_PrefName
            pv_iCol_UnivName = pv_ciCol_UnivName
            pv_iCol_GakubuGakka = pv_ciCol_GakubuGakka
            pv_iCol_Nittei = pv_ciCol_Nittei
            pv_iCol_FileID = pv_ciCol_FileID
            pv_iCol_Memo = pv_ciCol_Memo
            pv_iCol_Joken = pv_ciCol_Joken
            pv_iCol_Bunrui1 = pv_ciCol_Bunrui1
            pv_iCol_nBunrui1 = -1
            pv_iCol_CommonNo = pv_ciCol_CommonNo
            ' Creates the DataSet, table and column styles. SetInitData, the mouse handlers and
            ' the make-test code all read the table back through DataSource and DataMember.
            Call SetDataGrid()

            '初期データの取得
            Call SetInitData()
            '用紙選択リストの設定
            Call SetPaperSizeList(Me.lboxSelectFormat, strctMySubject.sInitWpApp)

            ' Selects the default template and radio button; this raises SelectedIndexChanged and
            ' CheckedChanged, which load the preview image and the order sample.
            Call SetDefault()
            '進捗状況の初期化
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = 100
            ProgressBar1.Value = 0
            ' The form is shown first so that the dummy text box is visible and can take focus in
            ' DelFocus.
            Me.Show()
            DelFocus()
            ' The grid is made read-only only after all rows have been added.
            dgMakeTest.ReadOnly = True
        Catch ex As Exception
            MessageBox.Show("エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub
    ''' <summary>
    ''' Builds one string column per entry of pb_sMappingNameTbl1, read from index 1 upward, and
    ''' binds the grid to the new table. Each name is used as the table column name, the style
    ''' mapping name and the header text.
    ''' </summary>
    Private Sub SetDataGrid()
        ' Widths in pixels, read at the same index as the mapping name (i + 1). A width of 0 keeps
        ' the column in the table but leaves it with no visible width on screen.
        Dim iArrayColWidth As Integer() = New Integer() {35, _
                                                         35, _
                                                         0, _
                                                         0, _
                                                         50, _
                                                         50, _
                                                         50, _
                                                         80, _
                                                         90, _
                                                         80, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0, _
                                                         0}
        ' The DataSet and table are created locally, and no field refers to them; the grid's
        ' binding is the only route back to the table.
        Dim ds As New DataSet("ts_MakeTest")
        Dim dt As DataTable
        Try
            With dgMakeTest
                .CaptionVisible = False
                .RowHeadersVisible = False
                .RowHeaderWidth = 20
            End With

            dt = ds.Tables.Add("t_MakeTest")

            ' The style's MappingName must equal the table name, or the grid ignores these column
            ' styles and shows default ones.
            Dim dgts As New DataGridTableStyle
            dgts.MappingName = "t_MakeTest"
            dgts.SelectionBackColor = System.Drawing.Color.LightGray
            dgts.SelectionForeColor = System.Drawing.Color.Black
            dgts.AllowSorting = False
            ' One style per column. The loop below fills indices 0 to UBound - 1, taking names
            ' from 1 to UBound.
            Dim dgcs(UBound(pb_sMappingNameTbl1) - 1) As DataGridColumnStyle

            For i As Integer = LBound(pb_sMappingNameTbl1) To UBound(pb_sMappingNameTbl1) - 1
                dgcs(i) = New DataGridTextBoxColumn
                dgcs(i).ReadOnly = True
                ' Every column holds strings, so later code compares and concatenates cell values
                ' as text.
                dt.Columns.Add(pb_sMappingNameTbl1(i + 1), System.Type.GetType("System.String"))
                dgcs(i).MappingName = pb_sMappingNameTbl1(i + 1)
                dgcs(i).HeaderText = pb_sMappingNameTbl1(i + 1)
                dgcs(i).Width = iArrayColWidth(i + 1)
                ' Cells holding DBNull show a blank rather than the grid's default null text.
                dgcs(i).NullText = " "
                dgcs(i).ReadOnly = True
                dgts.GridColumnStyles.Add(dgcs(i))
            Next

            ' The style is added before binding so that it is in place when the grid first lays
            ' out the table.
            dgMakeTest.TableStyles.Add(dgts)
            dgMakeTest.SetDataBinding(ds, "t_MakeTest")
            dgMakeTest.AllowDrop = False
            dgMakeTest.AllowSorting = False

        Catch ex As Exception
            MessageBox.Show("frmMakeTestWiz:SetDataGrid：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every row of pb_sTblLinkData into the grid's table, keeping the source column order,
    ''' so grid position k holds source column k.
    ''' </summary>
    Private Sub SetInitData()
        Dim iArrayDataItemNum As Integer
        Dim i As Integer
        '表示する件数分分ループする
        Dim ds As DataSet = CType(dgMakeTest.DataSource, DataSet)
        ' The table comes from the binding made in SetDataGrid, so this must run after it.
        Dim dt As DataTable = ds.Tables(dgMakeTest.DataMember)
        Try

            ' Dimension 0 of the source array is the row count; an empty array adds no rows.
            iArrayDataItemNum = pb_sTblLinkData.GetLength(0)
            ' Each row takes source columns 0 to 25 in order. The named constants appear at their
            ' own positions, for example pv_ciCol_Memo at position 20, so the order is unchanged.
            For i = 0 To iArrayDataItemNum - 1
                'データテーブルに行を追加
                dt.Rows.Add(New Object() {pb_sTblLinkData(i, 0), _
                                          pb_sTblLinkData(i, 1), _
                                          pb_sTblLinkData(i, 2), _
                                          pb_sTblLinkData(i, 3), _
                                          pb_sTblLinkData(i, 4), _
                                          pb_sTblLinkData(i, 5), _
                                          pb_sTblLinkData(i, 6), _
                                          pb_sTblLinkData(i, 7), _
                                          pb_sTblLinkData(i, 8), _
                                          pb_sTblLinkData(i, 9), _
                                          pb_sTblLinkData(i, pv_ciCol_Bunrui1), _
                                          pb_sTblLinkData(i, 11), _
                                          pb_sTblLinkData(i, 12), _
                                          pb_sTblLinkData(i, 13), _
                                          pb_sTblLinkData(i, 14), _
                                          pb_sTblLinkData(i, 15), _
                                          pb_sTblLinkData(i, 16), _
                                          pb_sTblLinkData(i, 17), _
                                          pb_sTblLinkData(i, 18), _
                                          pb_sTblLinkData(i, 19), _
                                          pb_sTblLinkData(i, pv_ciCol_Memo), _
                                          pb_sTblLinkData(i, pv_ciCol_MondaiCode), _
                                          pb_sTblLinkData(i, pv_ciCol_CommonNo), _
                                          pb_sTblLinkData(i, 23), _
                                          pb_sTblLinkData(i, pv_ciCol_FileID), _
                                          pb_sTblLinkData(i, pv_ciCol_Joken)})
            Next

        Catch ex As Exception
            MessageBox.Show("エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub
    ''' <summary>
    ''' Restores the saved template, output order and history choice from strctMySubject into the
    ''' controls.
    ''' </summary>
    Private Sub SetDefault()
        Dim i As Integer
        Try
            ' Every item is compared, so if names repeat the last match wins. If none matches, the
            ' selection set earlier stays.
            For i = 0 To lboxSelectFormat.Items.Count - 1
                If lboxSelectFormat.Items(i) = strctMySubject.sDefTemplate Then
                    lboxSelectFormat.SelectedIndex = i
                End If
            Next
            ' Order 0, 1 and 2 pick the first three radio buttons; any other number selects
            ' answers-only.
            If strctMySubject.iTestMakeOrder = 0 Then
                rdoKougo.Checked = True
            ElseIf strctMySubject.iTestMakeOrder = 1 Then
                rdoBetubetu.Checked = True
            ElseIf strctMySubject.iTestMakeOrder = 2 Then
                rdoMondaiOnly.Checked = True
            Else
                rdoKaitouOnly.Checked = True
            End If
            ' The history setting is a text flag compared without regard to case, so "YES" or
            ' "Yes" also checks the box.
            If strctMySubject.sTestMakeHistory.ToLower = "yes" Then
                chkHistory.Checked = True
            Else
                chkHistory.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show("(SetDefault)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Records the row and column under the press and highlights that row when it is a data row.
    ''' </summary>
    Private Sub dgMakeTest_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgMakeTest.MouseDown
        Dim ds As DataSet = CType(dgMakeTest.DataSource, DataSet)
        Dim dtb As DataTable = ds.Tables(dgMakeTest.DataMember)
        Try
            ' HitTest gives -1 for the row when the press is on the header or on empty grid space.
            Dim hti As DataGrid.HitTestInfo = CType(sender, DataGrid).HitTest(e.X, e.Y)         '行、列番号の取得
            pv_iMouseDownRow = hti.Row
            pv_iMouseDownCol = hti.Column

            ' The row is stored even when it is out of range; the range check here only guards the
            ' highlight, and MouseUp repeats the check.
            If pv_iMouseDownRow >= 0 And pv_iMouseDownRow < dtb.Rows.Count Then
                dgMakeTest.Select(pv_iMouseDownRow)
            End If
        Catch ex As Exception
            MessageBox.Show("frmMakeTestWiz:dgMakeTest_MouseDown：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Completes a press-and-release row exchange. The press row comes from MouseDown and the
    ''' release row from this hit test.
    ''' </summary>
    Private Sub dgMakeTest_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgMakeTest.MouseUp
        Dim ds As DataSet = CType(dgMakeTest.DataSource, DataSet)
        Dim dtb As DataTable = ds.Tables(dgMakeTest.DataMember)
        Dim colIdx As Integer
        Dim rowIdx As Integer
        Dim hti As DataGrid.HitTestInfo
        Try

            ' The press must have been on an existing data row; otherwise nothing is exchanged.
            If pv_iMouseDownRow < 0 Then Exit Sub
            If pv_iMouseDownRow > dtb.Rows.Count - 1 Then Exit Sub
            hti = CType(sender, DataGrid).HitTest(e.X, e.Y)         '行、列番号の取得
            rowIdx = hti.Row
            colIdx = hti.Column
            ' Releasing on a data row passes both rows to SwapRecord. Pressing row 2 and releasing
            ' on row 5 sends 2 and 5, and row 5 then becomes current. Releasing outside the data
            ' rows does nothing.
            If rowIdx >= 0 And rowIdx < dtb.Rows.Count Then
                ' The last argument is the upper bound of the source table's column dimension,
                ' which gives SwapRecord the index of the last column to handle.
                SwapRecord(pv_iMouseDownRow, rowIdx, dgMakeTest, _
                           UBound(pb_sTblLinkData, 2))
                ' The highlight made at press time is removed before the current row moves to the
                ' release row.
                CType(sender, DataGrid).UnSelect(pv_iMouseDownRow)
                dgMakeTest.CurrentRowIndex = rowIdx
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("frmMakeTestWiz:grdTestList_MouseUp：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgMakeTest_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgMakeTest.CurrentCellChanged

    End Sub

    ''' <summary>
    ''' Reselects the current row on every repaint so that the whole row stays highlighted.
    ''' </summary>
    Private Sub dgMakeTest_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgMakeTest.Paint
        Try
            ' Any exception is swallowed so that painting never raises a message box.
            dgMakeTest.Select(dgMakeTest.CurrentCell.RowNumber)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves focus to a hidden text box so that no visible control keeps a focus rectangle or an
    ''' edit caret.
    ''' </summary>
    Private Sub DelFocus()
        txtDummy.Focus()
        ' DoEvents lets the focus change take effect before the caller goes on.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Copies dropped template files into the template folder for the configured word processor,
    ''' then reloads the list and reselects the default template.
    ''' </summary>
    Private Sub lboxSelectFormat_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lboxSelectFormat.DragDrop
        Dim Files() As String
        Dim File As String

        Console.WriteLine("lboxSelectFormat.DragDrop")

        ' Only file-list drops are handled; other data formats are ignored.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Files = CType(e.Data.GetData(DataFormats.FileDrop), String())
            For Each File In Files
                ' The first missing or unsupported file ends the whole handler. Files earlier in
                ' the list may already be copied, and the list is then not reloaded.
                If IO.File.Exists(File) = False Then Exit Sub

                ' The extension test is case-sensitive, so ".DOTX" falls to Case Else and stops
                ' the drop.
                Select Case System.IO.Path.GetExtension(File)
                    Case ".dot", ".dotx"
                        ' A Word template is copied only when the configured word processor is
                        ' "word", compared without regard to case; otherwise the file is passed
                        ' over and the loop goes on.
                        If strctMySubject.sInitWpApp.ToLower = "word" Then
                            Try
                                ' AllDialogs shows the shell's progress and overwrite dialogs.
                                ' With UICancelOption.DoNothing a cancel in those dialogs raises
                                ' nothing, and any other copy error is ignored by the empty Catch.
                                My.Computer.FileSystem.CopyFile(File, strctMySubject.sInitTempDir & "\word\" & System.IO.Path.GetFileName(File), Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                            Catch ex As Exception
                                '無視
                            End Try
                        End If

                    Case ".jtt", ".jttc"
                        If strctMySubject.sInitWpApp.ToLower = "ichitaro" Then
                            Try
                                My.Computer.FileSystem.CopyFile(File, strctMySubject.sInitTempDir & "\ICHITARO\" & System.IO.Path.GetFileName(File), Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                            Catch ex As Exception
                                '無視
                            End Try
                        End If

                    ' Any other extension stops at once, matching DragEnter, which refuses such
                    ' drops.
                    Case Else
                        Exit Sub
                End Select
            Next
            ' The list is rebuilt for the configured word processor so that newly copied templates
            ' appear.
            If strctMySubject.sInitWpApp.ToLower = "word" Then
                SetPaperSizeList(Me.lboxSelectFormat, "Word")
            End If
            If strctMySubject.sInitWpApp.ToLower = "ichitaro" Then
                SetPaperSizeList(Me.lboxSelectFormat, "Ichitaro")
            End If
            ' The first item is selected first, and the default template replaces it when it is
            ' present in the list.
            With lboxSelectFormat
                ' This runs before the default-template check, so even with no default template
                ' the first item becomes selected.
                .SelectedIndex = 0
                If IsNothing(strctMySubject.sDefTemplate) = True Then Exit Sub
                For i As Integer = 0 To CInt(.Items.Count) - 1
                    If strctMySubject.sDefTemplate = .Items.Item(i) Then
                        .SelectedIndex = i
                        Exit For
                    End If
                Next i
            End With
        End If
    End Sub

    ''' <summary>
    ''' Accepts a drop only when every file exists and has a template extension that matches the
    ''' configured word processor.
    ''' </summary>
    Private Sub lboxSelectFormat_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lboxSelectFormat.DragEnter
        Dim Files() As String
        Dim File As String

        Console.WriteLine("lboxSelectFormat.DragEnter")


        ' Without a file list the effect is left unchanged.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Files = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' A single bad file rejects the whole drop. Dropping a.dotx together with b.jtt while
            ' the word processor is "word" gives None, because b.jtt needs "ichitaro".
            For Each File In Files
                If IO.File.Exists(File) = False Then
                    e.Effect = DragDropEffects.None
                    Exit Sub
                End If
                Select Case System.IO.Path.GetExtension(File)
                    Case ".dot", ".dotx"
                        If strctMySubject.sInitWpApp.ToLower <> "word" Then
                            e.Effect = DragDropEffects.None
                            Exit Sub
                        End If
                    Case ".jtt", ".jttc"
                        If strctMySubject.sInitWpApp.ToLower <> "ichitaro" Then
                            e.Effect = DragDropEffects.None
                            Exit Sub
                        End If
                    Case Else
                        'すべて
                        e.Effect = DragDropEffects.None
                        Exit Sub
                End Select
            Next
            ' Reached only after every file passed, so the drop is offered as a copy.
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Resets the tooltip point so that the next MouseMove takes the entry branch.
    ''' </summary>
    Private Sub lboxSelectFormat_MouseEnter(sender As Object, e As System.EventArgs) Handles lboxSelectFormat.MouseEnter
        Console.WriteLine("lboxSelectFormat.MouseEnter")

        ' Point.Empty marks that no tooltip point has been recorded since the pointer entered.
        mouseTipsPoint = Point.Empty
    End Sub

    ''' <summary>
    ''' Hides any tooltip shown and resets the tooltip point, so that entering again starts fresh.
    ''' </summary>
    Private Sub lboxSelectFormat_MouseLeave(sender As Object, e As System.EventArgs) Handles lboxSelectFormat.MouseLeave
        Console.WriteLine("lboxSelectFormat.MouseLeave")
        '「Activeプロパティ」に一旦、Falseを設定してからTrueを設定すれば表示されている吹き出しは消せる。
        '一旦、吹き出しを消さないと再度、マウスが来た時に吹き出しが表示されない
        With ToolTipPaperFormat
            .Active = False
            .Active = True
        End With
        ' Reset here as well, so that entering again starts in the same state as a new entry.
        mouseTipsPoint = Point.Empty
    End Sub

    ''' <summary>
    ''' Keeps the tooltip text equal to the item under the pointer, and starts a drag of the pressed
    ''' template once the pointer has moved far enough from the press point.
    ''' </summary>
    Private Sub lboxSelectFormat_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lboxSelectFormat.MouseMove
        Dim idx As Integer

        Console.WriteLine("lboxSelectFormat.MouseMove")
        Dim ptMouse As New Point(e.X, e.Y)
        ' Once a point has been recorded, every move sets the tooltip to the item under the
        ' pointer, if any.
        If Not mouseTipsPoint.IsEmpty Then
            '吹き出しが表示されてから１回目のマウス移動（モジュール名）

            With CType(sender, ListBox)
                idx = .IndexFromPoint(ptMouse)
                If idx >= 0 Then
                    ToolTipPaperFormat.SetToolTip(Me.lboxSelectFormat, lboxSelectFormat.Items.Item(idx))
                    Console.WriteLine("SetToolTip [" & lboxSelectFormat.Items.Item(idx) & "]")
                End If
            End With

        Else


            ' First move after entry or leave: Point.Empty is the origin of the list, so the tip
            ' is set only when the item under the pointer differs from the item at the top-left
            ' corner. The pointer position is stored either way.
            With CType(sender, ListBox)
                idx = .IndexFromPoint(ptMouse)
                If idx >= 0 And idx <> .IndexFromPoint(mouseTipsPoint) Then
                    ToolTipPaperFormat.SetToolTip(Me.lboxSelectFormat, lboxSelectFormat.Items.Item(idx))
                    Console.WriteLine("SetToolTip [" & lboxSelectFormat.Items.Item(idx) & "]")
                End If
            End With
            ' Storing the point sends every later move to the branch above until MouseEnter or
            ' MouseLeave resets it.
            mouseTipsPoint = ptMouse
        End If

        'This code comes from KB 313169, "PRB: Problems When You Drag an Item ?; ListBox Control"
        If Not mouseDownPoint.IsEmpty Then
            ' The drag box is DragSize wide and high, centred on the press point. With a 4 by 4
            ' size and a press at (50, 20) the box is at (48, 18); moving to (53, 20) leaves it
            ' and starts the drag.
            Dim dragBox As New Rectangle(
                CInt(mouseDownPoint.X - SystemInformation.DragSize.Width / 2),
                CInt(mouseDownPoint.Y - SystemInformation.DragSize.Height / 2),
                SystemInformation.DragSize.Width,
                SystemInformation.DragSize.Height)

            ' Small moves inside the box are treated as part of a click, not as a drag.
            If Not dragBox.Contains(e.X, e.Y) Then
                Dim lb As ListBox
                Dim Filename As String
                Dim files() As String
                Dim obj As DataObject
                Dim dde As DragDropEffects

                lb = CType(sender, ListBox)
                idx = lb.IndexFromPoint(e.X, e.Y)
                ' Leaving the box over empty list space starts no drag; mouseDownPoint stays set,
                ' so a later move over an item can still start one.
                If idx < 0 Then Return

                ' The item text is a file name; its extension chooses the subfolder of the
                ' template directory. For example "A.dotx" becomes the template directory, then
                ' "\word\A.dotx".
                Filename = CType(lb.Items(idx), String)
                Select Case System.IO.Path.GetExtension(Filename)
                    Case ".dot", ".dotx"
                        Filename = strctMySubject.sInitTempDir & "\word\" & Filename
                    Case ".jtt", ".jttc"
                        Filename = strctMySubject.sInitTempDir & "\ICHITARO\" & Filename
                    Case Else
                        Exit Sub
                End Select

                files = New String() {Filename}
                obj = New DataObject(System.Windows.Forms.DataFormats.FileDrop, files)
                ' DoDragDrop runs its own loop and returns only when the drop ends or is
                ' cancelled; the data offered is a one-file FileDrop list.
                dde = lb.DoDragDrop(obj, DragDropEffects.Copy)

                ' Clearing the press point means a new press is needed before another drag can
                ' start.
                mouseDownPoint = Point.Empty
            End If
        End If
    End Sub

    ''' <summary>
    ''' Added in New. Selects the item under the pointer and keeps the point of a left press over an
    ''' item for the drag in MouseMove (Point.Empty otherwise).
    ''' </summary>
    Private Sub lboxSelectFormat_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim idx As Integer = lboxSelectFormat.IndexFromPoint(e.X, e.Y)
        If 0 <= idx Then lboxSelectFormat.SelectedIndex = idx
        ' The point is kept only for a left press over an item; a right press or a press on empty
        ' space clears any pending drag.
        mouseDownPoint = If(e.Button = MouseButtons.Left And 0 <= idx, New Point(e.X, e.Y), Point.Empty)
    End Sub

    Private Sub lboxSelectFormat_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lboxSelectFormat.MouseUp
        Console.WriteLine("lboxSelectFormat.MouseUp")

        'Leave the item selected if we aren't going to drag anything
        mouseDownPoint = Point.Empty
    End Sub

    ''' <summary>
    ''' Lets the user cancel an outgoing drag with the right mouse button.
    ''' </summary>
    Private Sub lboxSelectFormat_QueryContinueDrag(sender As Object, e As System.Windows.Forms.QueryContinueDragEventArgs) Handles lboxSelectFormat.QueryContinueDrag
        Console.WriteLine("lboxSelectFormat.QueryContinueDrag")

        ' Bit value 2 of KeyState is the right mouse button, so pressing it during the drag
        ' cancels the drag.
        If (e.KeyState And 2) = 2 Then
            e.Action = DragAction.Cancel
        End If
    End Sub
    ''' <summary>
    ''' Shows the preview bitmap for the selected template in the picture box.
    ''' </summary>
    Private Sub lboxSelectFormat_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lboxSelectFormat.SelectedIndexChanged
        Dim pv_sFileName As String
        Dim sTmp As String
        Try
            ' The preview is looked up in the template directory under the template's base name
            ' with ".BMP". For example "B5.dot" looks for "B5.BMP", and the fixed custom-layout
            ' bitmap is used when that file is absent.
            sTmp = CStr(lboxSelectFormat.SelectedItem)
            pv_sFileName = strctMySubject.sInitTempDir & _
                IsAppendSeparator(strctMySubject.sInitTempDir) & _
                IO.Path.GetFileNameWithoutExtension(sTmp) & ".BMP"
            ' If the fallback bitmap is missing too, Image.FromFile throws, the message box
            ' appears and the old image stays.
            If Not IO.File.Exists(pv_sFileName) Then
                pv_sFileName = strctMySubject.sInitTempDir & _
                    IsAppendSeparator(strctMySubject.sInitTempDir) & pv_csLayout_ETC
            End If

            ' The old image is disposed only after the new one is in place. Image.FromFile keeps
            ' its file open until the image is disposed, so each disposal also releases that file.
            Dim oldImage As Image = pBoxFormat.Image
            pBoxFormat.Image = Image.FromFile(pv_sFileName)
            If oldImage IsNot Nothing Then oldImage.Dispose()
        Catch ex As Exception
            MessageBox.Show("(lboxSelectFormat_SelectedIndexChanged)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the heading text placed above each question or answer from the row's grid cells. Each
    ''' of the first six characters of sTestOutPutInfo switches one part on when it is "1".
    ''' </summary>
    Private Function GetTestOutputInfo(ByVal iRow As Integer) As String
        Dim sInfo As String
        Dim sReturn As String = ""

        Try
            ' The flag string needs at least six characters; a shorter one makes Substring throw,
            ' and the parts built so far are returned after the message.
            sInfo = strctMySubject.sTestOutPutInfo
            sReturn = ""
            ' Flags "100100" with code "X1" and a blank memo give "<X1> [メモ]なし ". Flag order is
            ' code, year, university block, memo, search conditions, classification.
            If sInfo.Substring(0, 1) = "1" Then
                sReturn &= "<" & Me.dgMakeTest(iRow, pv_iCol_MondaiCode) & "> "
            End If
            If sInfo.Substring(1, 1) = "1" Then
                sReturn &= Me.dgMakeTest(iRow, pv_iCol_Nendo) & " "
            End If
            If sInfo.Substring(2, 1) = "1" Then
                sReturn &= Me.dgMakeTest(iRow, pv_iCol_UnivName) & " " & _
                            Me.dgMakeTest(iRow, pv_iCol_Nittei) & " " & _
                            Me.dgMakeTest(iRow, pv_iCol_GakubuGakka) & " "
            End If
            ' The memo part always shows its label and prints a fixed word when the memo is blank
            ' or only spaces.
            If sInfo.Substring(3, 1) = "1" Then
                sReturn &= "[メモ]"
                If Trim(CStr(Me.dgMakeTest(iRow, pv_iCol_Memo))) <> "" Then
                    sReturn &= Me.dgMakeTest(iRow, pv_iCol_Memo) & " "
                Else
                    sReturn &= "なし "
                End If
            End If
            If sInfo.Substring(4, 1) = "1" Then
                sReturn &= "[検索条件]"
                sReturn &= Me.dgMakeTest(iRow, pv_iCol_Joken) & " "
            End If
            ' The classification part joins up to eight columns from pv_iCol_Bunrui1 on, skipping
            ' blank ones. Values "a", "", "c" give "[分類]a/c"; a blank first value with "b" after
            ' it gives "[分類]/b".
            If sInfo.Substring(5, 1) = "1" Then
                sReturn &= "[分類]"
                If Trim(CStr(Me.dgMakeTest(iRow, pv_iCol_Bunrui1))) <> "" Then
                    sReturn &= Me.dgMakeTest(iRow, pv_iCol_Bunrui1)
                End If
                If Trim(CStr(Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 1))) <> "" Then
                    sReturn &= "/" & Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 1)
                End If
                If Trim(CStr(Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 2))) <> "" Then
                    sReturn &= "/" & Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 2)
                End If
                If Trim(CStr(Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 3))) <> "" Then
                    sReturn &= "/" & Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 3)
                End If
                If Trim(CStr(Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 4))) <> "" Then
                    sReturn &= "/" & Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 4)
                End If
                If Trim(CStr(Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 5))) <> "" Then
                    sReturn &= "/" & Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 5)
                End If
                If Trim(CStr(Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 6))) <> "" Then
                    sReturn &= "/" & Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 6)
                End If
                If Trim(CStr(Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 7))) <> "" Then
                    sReturn &= "/" & Me.dgMakeTest(iRow, pv_iCol_Bunrui1 + 7)
                End If
            End If
            ' The result keeps the trailing space of the last part that added one.
            GetTestOutputInfo = sReturn

        Catch ex As Exception
            ' On failure the text built up to that point is still returned, so the caller still
            ' inserts a shorter heading.
            MessageBox.Show("(SetTestOutputInfo)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
            GetTestOutputInfo = sReturn
        End Try
    End Function
    ''' <summary>
    ''' Opens the selected template, appends the question or answer region of every grid row in the
    ''' chosen order, shows the document, and then writes history and shows the notice dialog if
    ''' those are enabled.
    ''' </summary>
    Private Sub btnMakeTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeTest.Click
        Dim strtmplDoc As String
        Dim strDocFileName As String
        Dim bDocExist As Boolean = False
        Dim i, iDaimonID As Integer
        Dim ds As DataSet = CType(dgMakeTest.DataSource, DataSet)
        Dim dt As DataTable = ds.Tables(dgMakeTest.DataMember)
        Dim iNumRows As Integer = dt.Rows.Count
        Dim oWordDoc As Object = Nothing   'Word等作成用オブジェクト
        Dim iFlgTemplateExist As Boolean = False
        Dim bytCursol As Windows.Forms.Cursor = Cursors.Default
        Dim sHistoryTableAddReturn As String
        Dim sMsg As String = ""
        Dim bCriticalErr As Boolean
        Dim sSourceInfo As String

        ' The wait cursor is shown, and DoEvents lets the change paint before the long automation
        ' work.
        btnMakeTest.Cursor = Cursors.WaitCursor
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        Try
            DelFocus()
            PlaySound("Type.wav")
            'テンプレートチェック
            strtmplDoc = strctMySubject.sInitTempDir & "\" & strctMySubject.sInitWpApp & "\" & lboxSelectFormat.SelectedItem

            ' Dir returns an empty string when the template path names no existing normal file,
            ' and the build stops before any automation object is made.
            If Dir(strtmplDoc, vbNormal) = "" Then
                btnMakeTest.Cursor = Cursors.Hand
                Cursor.Current = bytCursol
                MessageBox.Show("テンプレートファイルが存在しません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            'テンプレートオープン
            If strctMySubject.sInitWpApp.ToLower = "word" Then
                ' For Word the template is opened as the base of a new document, so the template
                ' file itself stays unchanged; the window is hidden only when CreateObjectWord
                ' returns True.
                If CreateObjectWord(oWordDoc) Then
                    oWordDoc.Visible = False
                End If
                oWordDoc.Documents.Add(strtmplDoc)
                ' From Version 15 on, reading layout is turned off so that selection and paste
                ' work on the normal editing view.
                If 15 <= oWordDoc.Version Then
                    oWordDoc.ActiveWindow.View.ReadingLayout = False
                End If
            Else
                ' Ichitaro opens the template file itself as the output document.
                CreateObjectTaro(oWordDoc)
                oWordDoc.Documents.Open(strtmplDoc)
            End If
            ' From here on the automation document exists, so the Catch closes it and quits the
            ' application. Errors before this point leave nothing to close.
            bCriticalErr = True
            ' A small starting value shows that the template opened.
            ProgressBar1.Value = 3
            '***ここからはドキュメント作成するモードごとに異なる*****
            If rdoKougo.Checked = True Then
                ' This mode writes every question first and then every answer. A missing question
                ' file stops the whole build, closing the output and quitting the application.
                For i = 0 To iNumRows - 1
                    strDocFileName = GetDocFileName(i, iDaimonID)
                    ' An empty name means GetDocFileName could not resolve the row; iDaimonID,
                    ' filled by that call, is later passed to the copy routine.
                    If strDocFileName = "" Then
                        btnMakeTest.Cursor = Cursors.Hand
                        Cursor.Current = bytCursol
                        MessageBox.Show("ドキュメントファイルが存在しません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ProgressBar1.Value = 0
                        oWordDoc.Documents.Close()
                        oWordDoc.Application.Quit()
                        Exit Sub
                    Else
                        'ファイル存在チェック
                        If Dir(strDocFileName, vbNormal) = "" Then
                            btnMakeTest.Cursor = Cursors.Hand
                            Cursor.Current = bytCursol
                            MessageBox.Show("ドキュメントファイルが存在しません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ProgressBar1.Value = 0
                            oWordDoc.Documents.Close()
                            oWordDoc.Application.Quit()
                            Exit Sub
                        End If
                    End If

                    If strctMySubject.sInitWpApp.ToLower = "word" Then
                        ' MakeEnable can ask the user to confirm each item; a cancel skips only
                        ' this item and the loop goes on.
                        If MakeEnable(iNumRows, i, 0) Then Call CopyAndPaste_Word(strDocFileName, oWordDoc, 0, i, iDaimonID, True)
                    Else
                        If MakeEnable(iNumRows, i, 0) Then Call CopyAndPaste_Ichitaro(strDocFileName, oWordDoc, 0, i, iDaimonID, True)
                    End If
                    ' The question pass fills 0 to 50 percent. With 4 rows, after the first row
                    ' the bar reads CInt(1 * 100 / 4 / 2) = 12, and after the last it reads 50.
                    ProgressBar1.Value = CInt((i + 1) * 100 / iNumRows / 2)

                Next
                '次に解答を作成
                For i = 0 To iNumRows - 1
                    ' Answer pass. Unlike questions, a missing answer file does not stop the
                    ' build; bDocExist = False is passed on instead.
                    strDocFileName = GetDocFileName(i, iDaimonID, True)
                    ' The flag starts True and the source text empty for every row, so nothing
                    ' carries over from the previous row.
                    bDocExist = True
                    sSourceInfo = ""        '2003/12/23
                    ' The source text comes from the first seven characters of the answer file's
                    ' base name, so that name needs at least seven characters.
                    If strDocFileName = "" Then
                        bDocExist = False
                    Else
                        '出典の取得
                        sSourceInfo = GetDaimonNo2Source(Path.GetFileNameWithoutExtension(strDocFileName).Substring(0, 7))

                        'ファイル存在チェック
                        If Dir(strDocFileName, vbNormal) = "" Then
                            bDocExist = False
                        End If
                    End If

                    ' For answers the copy routine also gets the existence flag and source text;
                    ' from 2010 on a missing answer becomes a placeholder line.
                    If strctMySubject.sInitWpApp.ToLower = "word" Then
                        If MakeEnable(iNumRows, i, 1) Then Call CopyAndPaste_Word(strDocFileName, oWordDoc, 1, i, iDaimonID, bDocExist, sSourceInfo)
                    Else
                        If MakeEnable(iNumRows, i, 1) Then Call CopyAndPaste_Ichitaro(strDocFileName, oWordDoc, 1, i, iDaimonID, bDocExist, sSourceInfo)
                    End If
                    ' The answer pass fills 50 to 100 percent. With 4 rows, the first answer gives
                    ' CInt(50 + 100 / 4 / 2) = CInt(62.5), which rounds to the even value 62.
                    ProgressBar1.Value = CInt(50 + (i + 1) * 100 / iNumRows / 2)
                Next

            ElseIf rdoBetubetu.Checked = True Then
                ' This mode writes each row's question followed at once by its answer. The same
                ' missing-question stop and missing-answer placeholder rules apply.
                For i = 0 To iNumRows - 1
                    '問題
                    strDocFileName = GetDocFileName(i, iDaimonID)
                    If strDocFileName = "" Then
                        btnMakeTest.Cursor = Cursors.Hand
                        Cursor.Current = bytCursol
                        MessageBox.Show("ドキュメントファイルが存在しません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ProgressBar1.Value = 0
                        oWordDoc.Documents.Close()
                        oWordDoc.Application.Quit()
                        Exit Sub
                    Else
                        'ファイル存在チェック
                        If Dir(strDocFileName, vbNormal) = "" Then
                            btnMakeTest.Cursor = Cursors.Hand
                            Cursor.Current = bytCursol
                            MessageBox.Show("ドキュメントファイルが存在しません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ProgressBar1.Value = 0
                            oWordDoc.Documents.Close()
                            oWordDoc.Application.Quit()
                            Exit Sub
                        End If
                    End If
                    If strctMySubject.sInitWpApp.ToLower = "word" Then
                        If MakeEnable(iNumRows, i, 0) Then Call CopyAndPaste_Word(strDocFileName, oWordDoc, 0, i, iDaimonID, True)
                    Else
                        If MakeEnable(iNumRows, i, 0) Then Call CopyAndPaste_Ichitaro(strDocFileName, oWordDoc, 0, i, iDaimonID, True)
                    End If

                    '解答
                    strDocFileName = GetDocFileName(i, iDaimonID, True)

                    ' The answer flag and source text are reset for each row, as in the answer
                    ' pass above.
                    bDocExist = True
                    sSourceInfo = ""
                    If strDocFileName = "" Then
                        bDocExist = False
                    Else
                        '出典の取得
                        sSourceInfo = GetDaimonNo2Source(Path.GetFileNameWithoutExtension(strDocFileName).Substring(0, 7))
                        'ファイル存在チェック
                        If Dir(strDocFileName, vbNormal) = "" Then
                            bDocExist = False
                        End If
                    End If

                    If strctMySubject.sInitWpApp.ToLower = "word" Then
                        If MakeEnable(iNumRows, i, 1) Then Call CopyAndPaste_Word(strDocFileName, oWordDoc, 1, i, iDaimonID, bDocExist, sSourceInfo)
                    Else
                        If MakeEnable(iNumRows, i, 1) Then Call CopyAndPaste_Ichitaro(strDocFileName, oWordDoc, 1, i, iDaimonID, bDocExist, sSourceInfo)
                    End If
                    ' One step per row covers both its question and its answer.
                    ProgressBar1.Value = CInt((i + 1) * 100 / iNumRows)
                Next
            ElseIf rdoMondaiOnly.Checked = True Then

                ' Questions only; a missing question file stops the build as in the other modes.
                For i = 0 To iNumRows - 1
                    '問題のみの場合
                    strDocFileName = GetDocFileName(i, iDaimonID)
                    If strDocFileName = "" Then
                        btnMakeTest.Cursor = Cursors.Hand
                        Cursor.Current = bytCursol
                        MessageBox.Show("ドキュメントファイルが存在しません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ProgressBar1.Value = 0
                        oWordDoc.Documents.Close()
                        oWordDoc.Application.Quit()
                        Exit Sub
                    Else
                        'ファイル存在チェック
                        If Dir(strDocFileName, vbNormal) = "" Then
                            btnMakeTest.Cursor = Cursors.Hand
                            Cursor.Current = bytCursol
                            MessageBox.Show("ドキュメントファイルが存在しません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ProgressBar1.Value = 0
                            oWordDoc.Documents.Close()
                            oWordDoc.Application.Quit()
                            Exit Sub
                        End If
                    End If
                    If strctMySubject.sInitWpApp.ToLower = "word" Then
                        If MakeEnable(iNumRows, i, 0) Then Call CopyAndPaste_Word(strDocFileName, oWordDoc, 0, i, iDaimonID, True)
                    Else
                        If MakeEnable(iNumRows, i, 0) Then Call CopyAndPaste_Ichitaro(strDocFileName, oWordDoc, 0, i, iDaimonID, True)
                    End If
                    ProgressBar1.Value = CInt((i + 1) * 100 / iNumRows)
                Next
            Else
                '解答のみの場合
                For i = 0 To iNumRows - 1
                    '解答
                    strDocFileName = GetDocFileName(i, iDaimonID, True)
                    ' Answers only; a missing answer never stops the build here.
                    bDocExist = True
                    sSourceInfo = ""
                    If strDocFileName = "" Then
                        bDocExist = False
                    Else
                        '出典の取得
                        sSourceInfo = GetDaimonNo2Source(Path.GetFileNameWithoutExtension(strDocFileName).Substring(0, 7))

                        'ファイル存在チェック
                        If Dir(strDocFileName, vbNormal) = "" Then
                            bDocExist = False
                        End If
                    End If
                    If strctMySubject.sInitWpApp.ToLower = "word" Then
                        If MakeEnable(iNumRows, i, 1) Then Call CopyAndPaste_Word(strDocFileName, oWordDoc, 1, i, iDaimonID, bDocExist, sSourceInfo)
                    Else
                        If MakeEnable(iNumRows, i, 1) Then Call CopyAndPaste_Ichitaro(strDocFileName, oWordDoc, 1, i, iDaimonID, bDocExist, sSourceInfo)
                    End If
                    ProgressBar1.Value = CInt((i + 1) * 100 / iNumRows)
                Next
            End If
            ' The bar is forced to 100 even when items were skipped through MakeEnable.
            ProgressBar1.Value = 100
            'Wordファイルの操作はここで行ったほうがよい
            If strctMySubject.sInitWpApp.ToLower = "word" Then
                'オブジェクト処理
                oWordDoc.Selection.HomeKey(6)                   'Start of document
                ' HomeKey(6) has already moved to the start of the whole document; making Word
                ' visible hands the finished document to the user.
                oWordDoc.Visible = True
                ' Only this program's reference is dropped; the Word document stays open.
                oWordDoc = Nothing
            Else
                ' Ichitaro moves the cursor to the document start instead.
                oWordDoc.TaroLibrary.JumpStart()
            End If
            ' The document now belongs to the user, so later errors must not close it.
            bCriticalErr = False

            ' The bar is reset to 0 for the next run.
            ProgressBar1.Value = 0
            btnMakeTest.Cursor = Cursors.Hand
            Cursor.Current = bytCursol

            'ヒストリーに登録オプションのチェックの場合にのみ、テストの情報を登録する
            If chkHistory.Checked = True Then
                ' History is written only after the document is done. AddHistoryTable returns ""
                ' on success; otherwise it returns an error code, and sMsg holds the text.
                sHistoryTableAddReturn = AddHistoryTable(sMsg)
                If sHistoryTableAddReturn <> "" Then
                    MessageBox.Show("エラー番号：" & sHistoryTableAddReturn & vbCrLf & sMsg, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' A history failure exits before the success flag is set, so the notice dialog
                    ' is not shown.
                    Exit Sub
                End If
            End If
            ' Set only when the whole build and history step succeeded; it decides whether the
            ' notice dialog appears.
            iFlgTemplateExist = True

        Catch ex As Exception
            ' Only an error after the document was opened closes all documents and quits the
            ' application, so no hidden instance stays behind.
            If bCriticalErr = True Then
                If strctMySubject.sInitWpApp.ToLower = "word" Then
                    oWordDoc.Documents.Close()
                    oWordDoc.Application.Quit()
                    oWordDoc = Nothing
                Else
                    oWordDoc.Documents.Close()
                    oWordDoc.Application.Quit()
                End If
            End If
            btnMakeTest.Cursor = Cursors.Hand
            Cursor.Current = bytCursol

            MessageBox.Show("エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
        ' Both exit paths of the Try block reach this point, so the cursors are restored after
        ' both success and failure.
        btnMakeTest.Cursor = Cursors.Hand
        Cursor.Current = bytCursol

        ' The notice dialog appears only when the build and the optional history step both
        ' succeeded.
        If iFlgTemplateExist = True Then
            ShowDialogDocOpened()
        End If
    End Sub

    ''' <summary>
    ''' Builds the path of a row's source document and fills iDaimonID through GetFileNo. The common
    ''' number is tried first and used only when its file exists; otherwise the question code is
    ''' used, without an existence check here. On failure it returns "" or the last path built.
    ''' </summary>
    Private Function GetDocFileName(ByVal iCount As Integer, ByRef iDaimonID As Integer, Optional ByVal bAnsFile As Boolean = False) As String
        Dim ds As DataSet = CType(dgMakeTest.DataSource, DataSet)
        Dim dt As DataTable = ds.Tables(dgMakeTest.DataMember)
        Dim strShubetsu As String
        Dim strShozokuTmp1 As String
        Dim strFileID As String
        Dim strMondaiCode As String
        Dim strPage As String
        Dim strDocFileName As String = ""
        Dim strMsgErr As String

        Try
            strShubetsu = ""
            'ドキュメントファイル名の生成
            '年度はデータグリッド上の問題コードより求める
            '種別情報もデータグリッド上の問題コードより求める
            strFileID = CStr(dt.Rows(iCount)(pv_iCol_CommonNo))
            ' Empty common-number cells skip straight to the question-code path.
            If strFileID <> "" Then
                'ファイル情報の作成（Word）
                If GetFileNo(strFileID, strShubetsu, iDaimonID) = "" Then
                    ' The page folder is the first four characters of the code. The data folder is
                    ' chosen by year, so year 2015 reads sDataDir(15).
                    strPage = Strings.Left(strFileID, 4)
                    strShozokuTmp1 = strctMySubject.sDataDir(GetYearByFileName(strShubetsu) - 2000)   'ファイルの年度より
                    If strctMySubject.sInitWpApp.ToLower = "word" Then
                        ' Answers from 2010 on live in a separate file with "a" before the
                        ' extension, for example "<type>a.doc". Earlier answers share the question
                        ' file.
                        strDocFileName = strShozokuTmp1 & "\Word\" & strPage & "\" & strShubetsu & IIf((bAnsFile = True) And (GetYearByFileName(strShubetsu) >= 2010), "a", "") & ".doc"
                    Else
                        strDocFileName = strShozokuTmp1 & "\Ichitaro\" & strPage & "\" & strShubetsu & IIf((bAnsFile = True) And (GetYearByFileName(strShubetsu) >= 2010), "a", "") & ".jtd"
                    End If
                    'ファイルのチェック
                    If "" <> Dir(strDocFileName, vbNormal) Then
                        ' The common-number path is returned only when Dir finds the file;
                        ' otherwise the question code is tried.
                        GetDocFileName = strDocFileName
                        Exit Function
                    End If
                End If
            End If
            ' Fallback: the question code is parsed the same way, and a parse message from
            ' GetFileNo is shown and ends the lookup.
            strMondaiCode = CStr(dt.Rows(iCount)(pv_iCol_MondaiCode))
            strMsgErr = GetFileNo(strMondaiCode, strShubetsu, iDaimonID)
            ' In this case the returned name is still "", which the caller treats as a missing
            ' document.
            If strMsgErr <> "" Then
                MessageBox.Show(strMsgErr, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GetDocFileName = strDocFileName
                Exit Function
            End If
            strPage = Strings.Left(strMondaiCode, 4)
            ' The path is built the same way as above, from the year and the first four characters
            ' of the question code.
            strShozokuTmp1 = strctMySubject.sDataDir(GetYearByFileName(strShubetsu) - 2000)       '2015/04/20 Ver.4.0.0.0

            If strctMySubject.sInitWpApp.ToLower = "word" Then
                strDocFileName = strShozokuTmp1 & "\Word\" & strPage & "\" & strShubetsu & IIf((bAnsFile = True) And (GetYearByFileName(strShubetsu) >= 2010), "a", "") & ".doc"
            Else
                strDocFileName = strShozokuTmp1 & "\Ichitaro\" & strPage & "\" & strShubetsu & IIf((bAnsFile = True) And (GetYearByFileName(strShubetsu) >= 2010), "a", "") & ".jtd"
            End If
            GetDocFileName = strDocFileName
        Catch ex As Exception
            MessageBox.Show("(GetDocFileName)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
        ' Whether or not an exception occurred, the last path built is returned, or "" if none was
        ' built.
        GetDocFileName = strDocFileName
    End Function

    '************************************************************************************************
    '名称 : WordのCopyAndPaste
    '機能 : 作成されたドキュメントを入出力ファイルへコピーアンドペースト(Word上で行う)
    '       指定された条件ごとに分類されたドキュメントをコピーアンドペースト
    '制約 : なし
    '
    '補足 : iFlg = 0：問題ドキュメントをコピーアンドペースト
    '       iFlg = 1：解答ドキュメントをコピーアンドペースト
    '************************************************************************************************
    Private Sub CopyAndPaste_Word(ByVal sDocFileName As String, ByRef oWordDoc As Object, ByVal iFlg As Integer, ByVal iCount As Integer, ByVal iDaimonID As Integer, _
                                  Optional ByVal bAnsExist As Boolean = True, Optional ByVal sSourceText As String = "")
        ' Copies one region from the source file to the clipboard, then appends a heading, the
        ' pasted region and an optional source line to the end of the output document. Finding the
        ' region and closing the source file happen first, so the output document is active again
        ' when pasting starts.
        Dim iYear As Integer
        Dim bOpenedDoc As Boolean
        Dim iStartSource As Integer
        Dim iEndSource As Integer

        Try
            ' The year taken from the file name chooses the marker scheme for both ends of the
            ' region.
            iYear = GetYearByFileName(sDocFileName)
            With oWordDoc
                bOpenedDoc = False

                ' From 2010 on, a missing answer file is not opened; only the heading and a
                ' placeholder are written.
                If (2010 <= iYear) And (iFlg = 1) And (bAnsExist = False) Then
                    '解答が存在しない場合はドキュメントを開かない
                Else
                    'Open
                    .Documents.Open(sDocFileName)
                    ' Reading layout is turned off on the source document as well, for the same
                    ' reason as on the output.
                    If 15 <= .Version Then
                        .ActiveWindow.View.ReadingLayout = False
                    End If

                    ' From here an error closes the source window in the Catch.
                    bOpenedDoc = True

                    'Jump to Start region(対象箇所の特定は目的のドキュメントの対応となる箇所へのジャンプと選択とオブジェクト取得)
                    Call JumpRegionStart_Word(iFlg, iDaimonID, oWordDoc, iYear)

                    ' 3 is Word's go-to-line target; it moves off the start marker so that the
                    ' marker line is not copied.
                    .Selection.Goto(3)

                    'Jump to end region
                    iEndSource = .Selection.End
                    ' Despite the names, iEndSource holds where the copy begins and iStartSource
                    ' holds where it ends.
                    Call JumpRegionEnd_Word(iFlg, iDaimonID, oWordDoc, iYear)
                    iStartSource = .Selection.Start

                    ' SetRange selects from just after the start marker to the start of the end
                    ' position, leaving the end marker out.
                    .Selection.SetRange(iEndSource, iStartSource)

                    'Document領域をコピー()
                    .Selection.Copy()

                    'Close
                    .ActiveWindow.Close()
                End If

                'ペーストする領域のオブジェクトの選択
                bOpenedDoc = False            '閉じる対象無し

                ' 6 moves to the end of the whole output document, and Collapse(0) leaves an
                ' insertion point there.
                .Selection.EndKey(6)
                ' InsertAfter extends the selection to cover the inserted text, so each font
                ' setting that follows applies to the text just inserted.
                .Selection.Collapse(0)
                'Bookmark Procedure
                If iFlg = 0 Then
                    .Selection.InsertAfter(pv_csBookMarkDocA(iCount))
                Else
                    .Selection.InsertAfter(pv_csBookMarkAnsA(iCount))
                End If
                .Selection.Font.Name = "ＭＳ ゴシック"
                .Selection.Font.Bold = True
                .Selection.Font.Size = 14

                .Selection.Collapse(0)
                ' The heading info line from GetTestOutputInfo is 11-point bold Gothic, after a
                ' 14-point item label.
                .Selection.InsertAfter(GetTestOutputInfo(iCount))
                .Selection.Font.Name = "ＭＳ ゴシック"
                .Selection.Font.Bold = True
                .Selection.Font.Size = 11

                '改行
                .Selection.InsertAfter(vbCrLf)
                .Selection.Collapse(0)
                ' A placeholder line in 10.5-point Mincho stands in for a missing answer from 2010
                ' on.
                If (2010 <= iYear) And (iFlg = 1) And (bAnsExist = False) Then
                    .Selection.InsertAfter("　　収録なし" & vbCrLf)
                    .Selection.Font.Name = "ＭＳ 明朝"        '2010/08/24 Ver.3.1.4.8
                    .Selection.Font.Bold = False               '2010/08/24 Ver.3.1.4.8
                    .Selection.Font.Size = 10.5               '2010/08/24 Ver.3.1.4.8
                    .Selection.Collapse(0)
                Else
                    .Selection.Paste()                      '貼り付け
                    ' Questions from 2010 on get an extra line break after the pasted region.
                    If (2010 <= iYear) And (iFlg = 0) Then
                        .Selection.InsertAfter(vbCrLf)
                    End If
                End If
                ' The font is reset so later inserted text does not keep the heading or
                ' placeholder formatting.
                .Selection.Font.Reset()

                '出典の挿入
                If iFlg = 1 Then
                    ' Answers always get a paragraph break; the source line follows only when
                    ' GetDaimonNo2Source returned text.
                    .Selection.TypeParagraph()         '改行
                    If sSourceText <> "" Then
                        .Selection.InsertAfter("《出典》" & sSourceText & vbCrLf & vbCrLf)
                        ' The source line uses the template's "箇条" style in 9-point Mincho.
                        .Selection.Style = "箇条"
                        .Selection.Font.Name = "ＭＳ 明朝"
                        .Selection.Font.Bold = False               '2010/08/24
                        .Selection.Font.Size = 9                   '2010/08/24
                        .Selection.Collapse(0)
                        .Selection.Font.Reset()
                    End If
                End If
            End With
        Catch ex As Exception
            ' bOpenedDoc is set back to False before pasting starts, so a failure while writing
            ' the output never closes the output window.
            If bOpenedDoc = True Then  '少なくともオープンしたドキュメントが存在するのでドキュメントをcloseする
                oWordDoc.ActiveWindow.Close()
            End If
            MessageBox.Show("(CopyAndPaste_Word)" & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub


    ''' <summary>
    ''' Selects the start marker of the region to copy. Word's go-to target -1 is a bookmark.
    ''' </summary>
    Private Sub JumpRegionStart_Word(ByVal iFlg As Integer, ByVal iDaimonID As Integer, ByRef oWordDoc As Object, ByVal iYear As Integer)
        ' Files from 2004 on use one fixed marker pair, index 0 for questions and 1 for answers.
        ' Earlier files have one marker per question, where daimon ID 3 starts at index 2.
        If 2004 <= iYear Then
            If iFlg = 0 Then
                oWordDoc.Selection.Goto(-1, , , pv_csBookMark_2004(0))
            Else
                oWordDoc.Selection.Goto(-1, , , pv_csBookMark_2004(1))
            End If
        Else
            If iFlg = 0 Then
                oWordDoc.Selection.Goto(-1, , , pv_csBookMarkDocA(iDaimonID - 1))
            Else
                oWordDoc.Selection.Goto(-1, , , pv_csBookMarkAnsA(iDaimonID - 1))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves to the end of the region to copy, by year: from 2010 the document end, for 2004 to
    ''' 2009 the answer marker or the document end, and before 2004 the marker of the next question.
    ''' </summary>
    Private Sub JumpRegionEnd_Word(ByVal iFlg As Integer, ByVal iDaimonID As Integer, ByRef oWordDoc As Object, ByVal iYear As Integer)
        Dim e As Exception
        ' From 2010 on, question and answer files are separate, so everything from the start
        ' marker to the end of the document is copied.
        If 2010 <= iYear Then
            oWordDoc.Selection.EndKey(6)              'End of document
        ElseIf 2004 <= iYear Then
            ' For 2004 to 2009 a question runs up to the answer marker, and an answer runs to the
            ' end of the document.
            If iFlg = 0 Then
                oWordDoc.Selection.Goto(-1, , , pv_csBookMark_2004(1))
            Else
                oWordDoc.Selection.EndKey(6)              'End of document
            End If
        Else
            'ドキュメントの場合にはブックマークのスクロールを試みる
            'それでだめなら
            Try
                ' Before 2004 the region ends at the next item's marker. Daimon ID 3 starts at
                ' index 2 and ends at index 3.
                If iFlg = 0 Then
                    oWordDoc.Selection.Goto(-1, , , pv_csBookMarkDocA(iDaimonID))
                Else
                    oWordDoc.Selection.Goto(-1, , , pv_csBookMarkAnsA(iDaimonID))
                End If
            Catch e
                ' If the next marker does not exist, as with the last question, a question ends at
                ' the first answer marker and steps back with a previous-line go-to.
                If iFlg = 0 Then
                    'もしなかった場合には解答がはじまり～前３行移動
                    oWordDoc.Selection.Goto(-1, , , pv_csBookMarkAnsA(0))
                    oWordDoc.Selection.Goto(3, 3, 1)
                Else
                    Try
                        ' An answer without a next marker tries "【解答】" as a bookmark name, and
                        ' otherwise falls back to the end of the document.
                        oWordDoc.Selection.Goto(-1, , , "【解答】")
                    Catch
                        oWordDoc.Selection.EndKey(6)
                    End Try
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The Ichitaro version of the region copy and append, using TaroLibrary calls in the same
    ''' order: open, mark the region, copy, close, then write the heading and paste into the output.
    ''' </summary>
    Private Sub CopyAndPaste_Ichitaro(ByVal sDocFileName As String, ByRef oTaro As Object, ByVal iFlg As Integer, ByVal iCount As Integer, ByVal iDaimonID As Integer, Optional ByVal bAnsExist As Boolean = True, _
                                      Optional ByVal sSourceText As String = "")
        Dim iYear As Integer
        Dim bOpenedDoc As Boolean

        Try
            ' The year from the file name chooses both markers, as in the Word version.
            iYear = GetYearByFileName(sDocFileName)
            With oTaro.TaroLibrary
                bOpenedDoc = False

                ' A missing answer from 2010 on is never opened; the placeholder below replaces
                ' its content.
                If (2010 <= iYear) And (iFlg = 1) And (bAnsExist = False) Then
                    '解答が存在しない場合はドキュメントを開かない
                Else
                    'Open
                    oTaro.Documents.Open(sDocFileName, , , , , , , 3)

                    ' From here an error quits the source through TaroLibrary in the Catch.
                    bOpenedDoc = True
                    'Jump to Start region(対象箇所の特定は目的のドキュメントの対応となる箇所へのジャンプと選択とオブジェクト取得)
                    Call JumpRegionStart_Ichitaro(iFlg, iDaimonID, oTaro, iYear)
                    ' Moves one line past the start marker so the marker line is not copied.
                    .NextLine()
                    ' RangeMode 2 is set before RangeStart; the range then runs from this line to
                    ' the end position chosen below.
                    .RangeMode = 2
                    .RangeStart()
                    'Jump to end region
                    Call JumpRegionEnd_Ichitaro(iFlg, iDaimonID, oTaro, iYear)
                    ' Steps up one line and to its start, so the line holding the end marker stays
                    ' out of the copy.
                    .CursorUp()
                    .StartOfLine(1)
                    .RangeEnd()

                    'Document領域をコピー()
                    .Clip()

                    'Close
                    .Quit()
                End If

                'ペーストする領域のオブジェクトの選択
                bOpenedDoc = False

                ' Moves to the end of the output; InputFont, InputSizePoint and InputBold set the
                ' format for the text typed after them.
                .JumpEnd()
                .InputFont("ＭＳ ゴシック")
                .InputSizePoint(14)
                .InputBold()
                'Bookmark Add
                If iFlg = 0 Then
                    .Insert(pv_csBookMarkDocA(iCount), 0)
                Else
                    .Insert(pv_csBookMarkAnsA(iCount), 0)
                End If

                .InputFont("ＭＳ ゴシック")
                .InputSizePoint(11)
                .InputBold()

                ' The heading info line follows the 14-point item label in 11-point bold Gothic.
                .Insert(GetTestOutputInfo(iCount), 0)                        'テスト情報の編集
                ' InputCharacter is called after the info line and before the line break.
                .InputCharacter()
                .InsertReturn()                      '改行   
                ' For a missing answer from 2010 on, a Mincho placeholder line with two line
                ' breaks is typed instead of pasting.
                If (2010 <= iYear) And (iFlg = 1) And (bAnsExist = False) Then
                    .InputFont("ＭＳ 明朝")
                    .InputSizePoint(10.5)
                    .InputBold(0)
                    .Insert("　　収録なし" & vbCrLf & vbCrLf)
                Else
                    .Paste()                             '貼り付け
                End If

                '2010/08/31 Ver.3.1.4.9
                If iFlg = 1 And iYear < 2010 Then
                    ' Answers before 2010 get an extra return after the paste.
                    .InsertReturn()
                End If

                ' The source line is added only for answers with non-empty source text.
                If (iFlg = 1) AndAlso ("" <> sSourceText) Then
                    ' SetParagraphStyle is called with 1 before and 0 after the inserted source
                    ' text, so the "箇条" style covers only that text.
                    .SetParagraphStyle(1, "箇条")

                    '出典の挿入
                    .InputFont("ＭＳ 明朝")
                    .InputSizePoint(9)
                    .InputBold(0)
                    .Insert("《出典》" & sSourceText & vbCrLf & vbCrLf)
                    .SetParagraphStyle(0, "箇条")
                End If

            End With
        Catch ex As Exception
            ' The source is quit only while it is open; after the copy the flag is already False.
            If bOpenedDoc = True Then  '少なくともオープンしたドキュメントが存在するのでドキュメントをcloseする
                'Quit
                oTaro.TaroLibrary.Quit()
            End If
            MessageBox.Show("(CopyAndPaste_Ichitaro)" & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    'コピー元の領域のオブジェクトの選択----------------------------------------------------------------------
    Private Sub JumpRegionStart_Ichitaro(ByVal iFlg As Integer, ByVal iDaimonID As Integer, ByRef oTaro As Object, ByVal iYear As Integer)
        ' Jumps to the start marker by year: the fixed 2004 pair from 2004 on, and the
        ' per-question marker at daimon ID minus 1 before that.
        If 2004 <= iYear Then
            If iFlg = 0 Then
                oTaro.TaroLibrary.JumpBookmark(pv_csBookMark_2004(0))
            Else
                oTaro.TaroLibrary.JumpBookmark(pv_csBookMark_2004(1))
            End If
        Else
            If iFlg = 0 Then
                oTaro.TaroLibrary.JumpBookmark(pv_csBookMarkDocA(iDaimonID - 1))
            Else
                oTaro.TaroLibrary.JumpBookmark(pv_csBookMarkAnsA(iDaimonID - 1))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same rules as JumpRegionEnd_Word. The pre-2004 question fallback stops at the first answer
    ''' marker without stepping back, since the caller then moves up one line itself.
    ''' </summary>
    Private Sub JumpRegionEnd_Ichitaro(ByVal iFlg As Integer, ByVal iDaimonID As Integer, ByRef oTaro As Object, ByVal iYear As Integer)
        Dim e As Exception
        ' From 2010 on, the end of the document ends the region.
        If 2010 <= iYear Then
            oTaro.TaroLibrary.JumpEnd()
        ElseIf 2004 <= iYear Then
            If iFlg = 0 Then
                oTaro.TaroLibrary.JumpBookmark(pv_csBookMark_2004(1))
            Else
                oTaro.TaroLibrary.JumpEnd()
            End If
        Else
            ' Before 2004 the next item's marker ends the region; a failed jump takes the
            ' fallbacks below.
            Try
                If iFlg = 0 Then
                    oTaro.TaroLibrary.JumpBookmark(pv_csBookMarkDocA(iDaimonID))
                Else
                    oTaro.TaroLibrary.JumpBookmark(pv_csBookMarkAnsA(iDaimonID))
                End If
            Catch e
                If iFlg = 0 Then
                    'もしなかった場合には解答のはじまりへ移動
                    oTaro.TaroLibrary.JumpBookmark(pv_csBookMarkAnsA(0))
                Else
                    ' An answer without a next marker tries "【解答】", then the end of the document.
                    Try
                        oTaro.TaroLibrary.JumpBookmark("【解答】")
                    Catch
                        oTaro.TaroLibrary.JumpEnd()
                    End Try
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Selects the span between page p, row r and the current cursor position, then returns the
    ''' cursor to where it was.
    ''' </summary>
    Private Sub SelectR(ByVal oTaro As Object, ByVal p As Integer, ByVal r As Integer)
        Dim iCurrentPage As Integer
        Dim iCurrentRow As Integer
        Try
            With oTaro.TaroLibrary
                ' The current page and row are saved first so that the range can end where the
                ' cursor started.
                iCurrentPage = .GetPage()
                iCurrentRow = .GetRow()
                ' The range starts at the target position, and the jump back to the saved position
                ' ends it.
                .Jump(p, r)        '算出されたページへジャンプ

                .RangeMode = 2
                .RangeStart()

                .Jump(iCurrentPage, iCurrentRow)
                .RangeEnd()
                .AdvancedRange()
            End With
        Catch ex As Exception
            MessageBox.Show("(SelectR)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether one item is written. With the option "auto" it is always written; otherwise
    ''' the user confirms it in a dialog.
    ''' </summary>
    Private Function MakeEnable(ByVal iMondaiSu As Integer, ByVal iCount As Integer, ByVal iFlg As Integer) As Boolean
        Dim sBookmarkName As String

        Try
            ' The option is compared without regard to case.
            If strctMySubject.sTestMakeOption.ToLower = "auto" Then
                MakeEnable = True
            Else
                ' The dialog names the item by its label from the question or answer label table
                ' at index iCount.
                If iFlg = 0 Then
                    sBookmarkName = pv_csBookMarkDocA(iCount)
                Else
                    sBookmarkName = pv_csBookMarkAnsA(iCount)
                End If
                ' OK returns True and Cancel returns False; iMondaiSu appears in the message as
                ' the total count.
                Select Case MessageBox.Show("全" & CStr(iMondaiSu) & "問中、" & sBookmarkName & "を処理します", "Confirm", MessageBoxButtons.OKCancel)
                    Case DialogResult.OK
                        MakeEnable = True
                    Case DialogResult.Cancel
                        MakeEnable = False
                    Case Else
                End Select
            End If
        Catch ex As Exception
            ' After an error the function returns its default, False, so the item is skipped.
            MessageBox.Show("(MakeEnable)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Function
    ''' <summary>
    ''' Writes one history record per grid row in grid order. All rows share one new test ID, and
    ''' each row gets its own key. Returns "" on success or an error code, with sErrMsg holding the
    ''' text. The first failing AddTestLogIndex result is returned and later rows are skipped.
    ''' </summary>
    Private Function AddHistoryTable(ByRef sErrMsg As String) As String
        Dim sTestID As String = ""
        Dim dateToday As Date
        Dim tmpHistoryIndex As HISTORYINDEX = Nothing
        Dim i As Integer
        Dim iTestKey As Integer
        Dim iTestID As Integer

        Try
            Dim ds As DataSet = CType(dgMakeTest.DataSource, DataSet)
            Dim dt As DataTable = ds.Tables(dgMakeTest.DataMember)

            ' One timestamp is shared by every record of this test.
            dateToday = Now()
            ' GetMaxTestRenban and GetMaxTestID return "" on success and fill the current highest
            ' key and test ID; any other value is an error code and stops the whole step.
            sTestID = GetMaxTestRenban(iTestKey, sErrMsg)            'レコードの連番（主キー）
            If sTestID <> "" Then
                AddHistoryTable = sTestID
                Exit Function
            End If
            sTestID = GetMaxTestID(iTestID, sErrMsg)                  'テスト作成のテストID（作成したテストに複数の問題がある）
            If sTestID <> "" Then
                AddHistoryTable = sTestID
                Exit Function
            End If
            '****************************************************************************************************************
            'ここの２つの更新が不可の場合のエラー処理を１つにするのはまずい　テスト作成中のエラーがログと情報で整合しなくなる
            '****************************************************************************************************************
            iTestKey += 1           'increment it
            ' Both are raised by one: with highest key 120 and highest ID 37, the test gets ID 38
            ' and its rows get keys 121, 122 and so on.
            iTestID += 1            'increment it

            'report the info
            For i = 0 To dt.Rows.Count - 1
                ' The same record variable is filled again for each row before it is passed to
                ' AddTestLogIndex.
                With tmpHistoryIndex
                    .iTestKey = iTestKey                                                       'レコードの連番（主キー)
                    .iTestID = iTestID                                                         'テスト作成のテストID（作成したテストに複数の問題がある）
                    .dateDate = dateToday                                                      '日付
                    .sFileNo = dt.Rows(i)(pv_iCol_MondaiCode) & ""        '20110905 Ver.3.2.4.1
                    .sNendoCode = dt.Rows(i)(pv_iCol_Nendo) & ""          '20110905 Ver.3.2.4.1
                    .sDaigakumei = dt.Rows(i)(pv_iCol_UnivName) & ""      '20110905 Ver.3.2.4.1
                    .sNitteiHoushiki = dt.Rows(i)(pv_iCol_Nittei) & ""    '20110905 Ver.3.2.4.1
                    .sGakubuGakka = dt.Rows(i)(pv_iCol_GakubuGakka) & ""  '20110905 Ver.3.2.4.1
                    ' The question number is the last character of the question code read as a hex
                    ' digit: "…B" gives 11. A character that is not a hex digit gives 0.
                    .iMondaiNo = Val("&H" & Strings.Right(CStr(dt.Rows(i)(pv_iCol_MondaiCode)), 1))
                    'Len(vbNullString)　は使用できない
                    If Len(dt.Rows(i)(pv_iCol_Memo) & "") = 0 Then
                        ' A blank memo or condition is written back into the grid's table as a
                        ' single space, so it changes the grid too; the & "" also turns DBNull
                        ' into an empty string.
                        dt.Rows(i)(pv_iCol_Memo) = " "
                    End If
                    .sMemo = dt.Rows(i)(pv_iCol_Memo) & ""
                    If Len(dt.Rows(i)(pv_iCol_Joken) & "") = 0 Then
                        dt.Rows(i)(pv_iCol_Joken) = " "
                    End If
                    .sFindItems = CStr(dt.Rows(i)(pv_iCol_Joken))
                    .sDaimonNo = dt.Rows(i)(pv_iCol_MondaiCode) & ""
                    .sKousyuName = dt.Rows(i)(pv_iCol_KousyuMei) & ""
                    .sPrefName = dt.Rows(i)(pv_iCol_PrefName) & ""
                    .sCommonNo = dt.Rows(i)(pv_iCol_CommonNo) & ""
                    ' The set name is the numeric test ID as text.
                    .sSetName = iTestID.ToString & ""                                         '2012/12/04
                    ' The key is raised after it has been stored, so the next row gets the next
                    ' key.
                    iTestKey += 1                                                                  'increment it

                    ' A non-empty result stops the loop; rows already written stay written.
                    sTestID = AddTestLogIndex(tmpHistoryIndex, sErrMsg)
                    If sTestID <> "" Then Exit For
                End With
            Next i
        Catch ex As Exception
            ' An exception gives its error number as the return code and its text in sErrMsg.
            sTestID = CStr(Err.Number)
            sErrMsg = Err.Description
            MessageBox.Show("(AddHistoryTable)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
        AddHistoryTable = sTestID
    End Function

    ''' <summary>
    ''' Each picture acts as the label of its radio button; PerformClick checks the button and
    ''' raises its CheckedChanged.
    ''' </summary>
    Private Sub picKougo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picKougo.Click
        Call rdoKougo.PerformClick()
    End Sub

    Private Sub picBetubetu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBetubetu.Click
        Call rdoBetubetu.PerformClick()
    End Sub

    Private Sub picMondaiOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMondaiOnly.Click
        Call rdoMondaiOnly.PerformClick()
    End Sub

    Private Sub picKaitouOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picKaitouOnly.Click
        Call rdoKaitouOnly.PerformClick()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires when a button is checked and when it is unchecked, so changing the mode
    ''' calls ViewOutputLayout for both the old and the new button.
    ''' </summary>
    Private Sub rdoKougo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoKougo.CheckedChanged
        Call ViewOutputLayout(rchJunjoSample, 1)
    End Sub

    Private Sub rdoBetubetu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBetubetu.CheckedChanged
        Call ViewOutputLayout(rchJunjoSample, 2)
    End Sub

    Private Sub rdoMondaiOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoMondaiOnly.CheckedChanged
        Call ViewOutputLayout(rchJunjoSample, 3)
    End Sub

    Private Sub rdoKaitouOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoKaitouOnly.CheckedChanged
        Call ViewOutputLayout(rchJunjoSample, 4)
    End Sub
    ''' <summary>
    ''' Shows the notice dialog after a successful build unless the user has turned it off.
    ''' </summary>
    Private Sub ShowDialogDocOpened()
        Dim frmAlert As frmAlertDocOpened
        ' A False flag skips the dialog entirely.
        If strctMySubject.bShowDialogDocOpened = False Then Exit Sub
        frmAlert = New frmAlertDocOpened()
        frmAlert.SetModeMakeTest(True)
        frmAlert.ShowDialog(Me)
        ' If the user opts out, the flag is cleared for this session, and "0" is stored under
        ' ShowDialogDocOpened through SetRegValue.
        If frmAlert.IsDontCare() = True Then
            strctMySubject.bShowDialogDocOpened = False
            SetRegValue("ShowDialogDocOpened", "0")
        End If
    End Sub
End Class
