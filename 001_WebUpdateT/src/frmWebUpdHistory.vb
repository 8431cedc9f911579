' Shows the update history as a read-only DataGrid. On load the form sets its title from the
' product version, picks an installed font, builds the grid's table and column styles, and then
' fills a DataSet from strctUpdateLog and binds it. The style and the DataTable share the same
' table and column names, so the styles apply only while those names match. Clicking a cell in the
' content column opens the URL that GetURL finds in its text. The system Close item is removed and
' Closing is cancelled, so only the Close button can dismiss the form.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public Class frmWebUpdHistory

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()

        'CLOSEボタンを無効にする
        Dim res As IntPtr = GetSystemMenu(Me.Handle, 0)
        ' Removing SC_CLOSE by command deletes the Close item from the system menu, which also
        ' greys out the title-bar X button.
        RemoveMenu(res, SC_CLOSE, MF_BYCOMMAND)
    End Sub

    '閉じるボタンを無効にする
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, _
    ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, _
    ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    'xxxxx = 61536
    Private Shared SC_CLOSE As Integer = &HF060
    'xxxxx = 0
    Private Shared MF_BYCOMMAND As Integer = &H0

    '終了判定
    Private bFinished As Boolean = False

    ''' <summary>
    ''' These names serve as DataTable column names, grid mapping names and header text at once, and
    ''' iColWdth in SetDataGrid pairs with them by index. The position of "内容" decides which column
    ''' MouseUp treats as clickable.
    ''' </summary>
    Private pv_sTbl1MappingName() As String = {"重要度", "No．", "更新日", "ファイル名", "ダウンロード", "内容"}

    'データグリット設定用データセット名
    Private Const pv_csDS_WebUpdate As String = "DS_WebUpdateLog"
    ''' <summary>
    ''' The table name is shared by the table style's MappingName, by DspLog's DataTable and by
    ''' SetDataBinding; if they differ, the custom column styles are not used.
    ''' </summary>
    Private Const pv_csDT_WebUpdate As String = "WebUpdateLog"
    '************************************************************
    '　　フォーカス移動
    '************************************************************
    Private Sub DelFocus()
        ' Moves focus to a dummy text box so no visible control shows a focus mark; DoEvents lets
        ' the focus change be processed first.
        txtDummy.Focus()
        Application.DoEvents()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' The flag must be set before Close, because frmWebUpdHistory_Closing cancels every close
        ' while it is False.
        bFinished = True
        Me.Close()
    End Sub

    '****************************************************************
    'フォームロード
    '****************************************************************
    Private Sub frmWebUpdHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iFrom As Integer
        Dim sVer As String
        
        'バージョン番号取得 ************************************************
        sVer = Me.ProductVersion
        iFrom = sVer.IndexOf(".")
        iFrom = sVer.IndexOf(".", iFrom + 1)
        sVer = sVer.Substring(0, iFrom)
        Me.Text = "Xam2017 Webアップデート Ver" & sVer & " アップデートの履歴"
        '*******************************************************************

        'インストールされているフォント調査・一覧 ****************************
        Dim am As New System.Drawing.Text.InstalledFontCollection
        Dim ffs As System.Drawing.FontFamily() = am.Families

        ' MS UI Gothic is used when it is installed; otherwise Yu Gothic UI is used, and the grid
        ' keeps its current font size either way.
        If ffs.Any(Function(p) p.Name = "MS UI Gothic") Then
            dgUpdHistory.Font = New System.Drawing.Font("MS UI Gothic", dgUpdHistory.Font.Size)
        Else
            dgUpdHistory.Font = New System.Drawing.Font("Yu Gothic UI", dgUpdHistory.Font.Size)
        End If

        '*******************************************************************

        'データグリット設定 **************************************************
        Try
            ' Styles must be added before DspLog binds the data so that the grid picks up the
            ' matching table style. Select(0) then highlights the first row.
            Call DelFocus()
            'DataGrid にスタイルを設定
            Call SetDataGrid()

            Call DspLog()
            dgUpdHistory.Select(0)
        Catch ex As Exception
            MessageBox.Show("(frmWebUpdHistory_Load)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
        '*******************************************************************

    End Sub


    '-------------------------------------------------------------------------------
    ' 関　数: SetDataGrid
    ' 機　能: DataGrid にスタイルを設定
    ' 説　明: 
    '-------------------------------------------------------------------------------
    Private Sub SetDataGrid()
        '列の幅
        Dim iColWdth() As Integer = New Integer() {45, 40, 72, 120, 72, 200}

        Dim dgTblStyle As DataGridTableStyle
        Dim dgColStyle() As DataGridColumnStyle
        Dim i As Integer

        'DataGrid にスタイルを設定
        dgUpdHistory.CaptionVisible = False
        dgUpdHistory.RowHeadersVisible = False              'カレント行表示なし
        dgUpdHistory.RowHeaderWidth = 20

        dgTblStyle = New DataGridTableStyle                 'データグリッドテーブルスタイルオブジェクトの生成
        dgTblStyle.MappingName = pv_csDT_WebUpdate      'DataTableを追加
        dgTblStyle.SelectionBackColor = System.Drawing.Color.LightGray      '行選択時の背景色の設定
        dgTblStyle.SelectionForeColor = System.Drawing.Color.Black
        ' With sorting turned off, rows stay in the order of strctUpdateLog.
        dgTblStyle.AllowSorting = False
        dgUpdHistory.TableStyles.Add(dgTblStyle)

        ' One text column style is made for each mapping name, so iColWdth needs at least as many
        ' entries as pv_sTbl1MappingName.
        ReDim dgColStyle(UBound(pv_sTbl1MappingName))      'データグリッド列スタイルオプジェクトの初期化
        For i = 0 To UBound(pv_sTbl1MappingName)
            dgColStyle(i) = New DataGridTextBoxColumn       'データグリッド列スタイルオブジェクトの生成
            dgColStyle(i).ReadOnly = True                   '読み込み専用
            dgColStyle(i).MappingName = pv_sTbl1MappingName(i)          'マッピングする列名を設定
            dgColStyle(i).HeaderText = pv_sTbl1MappingName(i)           'ヘッダ列名を設定
            dgColStyle(i).Width = iColWdth(i)                           '列幅を設定
            ' A single space makes null cells look empty instead of showing the default "(null)".
            dgColStyle(i).NullText = " "
            ' Priority is centred and No. is right-aligned; the other columns keep the default
            ' left alignment.
            If i = 0 Then
                dgColStyle(i).Alignment = HorizontalAlignment.Center 'コード　文字位置　中央
            ElseIf i = 1 Then
                dgColStyle(i).Alignment = HorizontalAlignment.Right 'ID　文字位置　右
            End If
            dgTblStyle.GridColumnStyles.Add(dgColStyle(i))   'データグリッドテーブルスタイルオプジェクトに列オブジェクトを追加
        Next
    End Sub

    '-------------------------------------------------------------------------------
    ' 関　数: DspLog
    ' 機　能: アップデート情報を表示
    ' 説　明: 
    '-------------------------------------------------------------------------------
    Private Sub DspLog()
        Dim ds As New DataSet(pv_csDS_WebUpdate)            'データセットオブジェクト生成
        Dim tbl As DataTable
        Dim i As Integer

        Try
            tbl = ds.Tables.Add(pv_csDT_WebUpdate)      'データテーブルオブジェクト生成
            ' Every column is a string, so numbers and dates are shown exactly as they are
            ' formatted below.
            tbl.Columns.Add(pv_sTbl1MappingName(0), Type.GetType("System.String"))      '重要度
            tbl.Columns.Add(pv_sTbl1MappingName(1), Type.GetType("System.String"))      'No．
            tbl.Columns.Add(pv_sTbl1MappingName(2), Type.GetType("System.String"))      '更新日。
            tbl.Columns.Add(pv_sTbl1MappingName(3), Type.GetType("System.String"))      'ファイル名
            tbl.Columns.Add(pv_sTbl1MappingName(4), Type.GetType("System.String"))      'ダウンロード
            tbl.Columns.Add(pv_sTbl1MappingName(5), Type.GetType("System.String"))      '内容
            
            ' Only entries with iPriority from 1 to 4 are shown, and the priority selects its
            ' label at index iPriority - 1 (priority 2 gives pb_sPriorityText(1)). Dates are
            ' written as yyyy/MM/dd, and the download column takes dUpdDate.
            For i = 0 To UBound(strctUpdateLog)
                If 1 <= strctUpdateLog(i).iPriority And strctUpdateLog(i).iPriority <= 4 Then
                    tbl.Rows.Add(New Object() {pb_sPriorityText(strctUpdateLog(i).iPriority - 1), _
                        strctUpdateLog(i).iID, _
                        Format(strctUpdateLog(i).dDate, "yyyy/MM/dd"), strctUpdateLog(i).sFileName, _
                        Format(strctUpdateLog(i).dUpdDate, "yyyy/MM/dd") _
                        , strctUpdateLog(i).sText})
                End If
            Next
            ' Binding through a DataSet plus a member name is what GetMaxRow expects when it reads
            ' DataSource and DataMember back.
            dgUpdHistory.SetDataBinding(ds, pv_csDT_WebUpdate)      'DataGrid にデータをセット
        Catch ex As Exception
            MessageBox.Show("(DspEnableUpdateData)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    ' 関　数: dgUpdHistory_MouseUp
    ' 機　能: マウスクリックイベント
    ' 説　明: 
    '-------------------------------------------------------------------------------
    Private Sub dgUpdHistory_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgUpdHistory.MouseUp
        Dim iCurrentRow, iCurrentColm As Integer
        Dim i As Integer
        Dim objHitTest As DataGrid.HitTestInfo
        Dim s As String

        Try
            'マウスのポインタがあるセルを取得**********************************
            objHitTest = CType(sender, DataGrid).HitTest(e.X, e.Y)
            ' HitTest returns -1 for the row and column when the pointer is not over a cell.
            iCurrentRow = objHitTest.Row
            iCurrentColm = objHitTest.Column
            If iCurrentRow >= 0 Then
                ' The previously current row is unselected before the clicked row is selected, so
                ' only one row stays highlighted.
                dgUpdHistory.UnSelect(dgUpdHistory.CurrentRowIndex)
                CType(sender, DataGrid).UnSelect(iCurrentRow)
                CType(sender, DataGrid).Select(iCurrentRow)
            End If
            ' Clicks outside the data rows are ignored; with 3 rows, row 3 (the blank new-row
            ' line) and -1 both exit here.
            If iCurrentRow > Me.GetMaxRow(dgUpdHistory) - 1 Or iCurrentRow < 0 Then
                Exit Sub
            End If
            '*******************************************************************

            '内容欄にマウスがあったとき *****************************************
            For i = 0 To UBound(pv_sTbl1MappingName)
                ' Leaves i at the index of "内容" (5 with the current array); if the name were
                ' absent, i would end at 6 and match no column.
                If pv_sTbl1MappingName(i) = "内容" Then
                    Exit For
                End If
            Next i

            If iCurrentColm = i Then
                ' The cell is read by row and column index from the grid, not from the DataTable
                ' directly.
                s = CStr(dgUpdHistory.Item(iCurrentRow, iCurrentColm))
                s = GetURL(s)       'URLがあれば取得
                ' GetURL's result is opened only when it is non-empty, and Process.Start hands the
                ' string to the shell's default handler.
                If s <> "" Then       'かぎかっこ内が""ならfalse
                    System.Diagnostics.Process.Start(s)     'ウエッブアドレスにジャンプ
                End If
            End If
            '*******************************************************************
            dgUpdHistory.Refresh()
        Catch ex As Exception
            MessageBox.Show("(dgUpdHistory_MouseUp)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    ' 関　数: GetMaxRow
    ' 機　能: 最大データ数取得
    ' 説　明: 
    '-------------------------------------------------------------------------------
    Private Function GetMaxRow(ByRef DataGrid As DataGridExLib.clsDataGridEx) As Integer
        ' Relies on DspLog having bound a DataSet with a member name; any other DataSource makes
        ' the cast fail.
        Dim dataset As DataSet = DirectCast(DataGrid.DataSource, DataSet)
        Dim tbl As DataTable = dataset.Tables(DataGrid.DataMember)

        Try
            GetMaxRow = tbl.Rows.Count
        Catch ex As Exception
            MessageBox.Show("(GetMaxRow)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try

    End Function

    '************************************************************
    'クロージング
    '************************************************************
    Private Sub frmWebUpdHistory_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close without bFinished is cancelled, including Alt+F4, so btnClose_Click is the
        ' only way to close the form.
        If bFinished = True Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If

    End Sub
End Class
