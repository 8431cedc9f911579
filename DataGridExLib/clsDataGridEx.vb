Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Namespace DataGridExLib

    ''' <summary>
    ''' The grid of the result, test tray, wizard and update lists: a DataGrid, as every caller
    ''' uses it (cast to DataGrid, ISupportInitialize, Item(row, col), Select/UnSelect).
    ''' </summary>
    Public Class clsDataGridEx
        Inherits System.Windows.Forms.DataGrid

        Public Sub New()
            AddHandler TableStyles.CollectionChanged, AddressOf TableStyleAdded
        End Sub

        ' Mono's check box column starts as if it were editing row 0 (Windows': no row, -1): row 0
        ' then shows the edit's unchecked state instead of its value, and ending that edit in a
        ' grid with no rows fails. The check columns of a table style added here start at -1.
        Private Shared ReadOnly fEditingRow As Reflection.FieldInfo = GetType(DataGridBoolColumn).GetField("editing_row", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        Private Sub TableStyleAdded(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
            If fEditingRow Is Nothing OrElse Not TypeOf e.Element Is DataGridTableStyle Then Return
            For Each c As DataGridColumnStyle In CType(e.Element, DataGridTableStyle).GridColumnStyles
                If TypeOf c Is DataGridBoolColumn Then fEditingRow.SetValue(c, -1)
            Next
        End Sub

        ' Mono's check box column also takes the row of a click or key as its edit row when it is
        ' read-only, and shows the state read then instead of the value the callers set later;
        ' Windows' read-only column never edits. Read-only check columns are painted with no edit
        ' row (this also covers the columns added after their table style).
        Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
            If fEditingRow IsNot Nothing Then
                For Each ts As DataGridTableStyle In TableStyles
                    For Each c As DataGridColumnStyle In ts.GridColumnStyles
                        If TypeOf c Is DataGridBoolColumn AndAlso c.ReadOnly Then fEditingRow.SetValue(c, -1)
                    Next
                Next
            End If
            MyBase.OnPaint(pe)
        End Sub

        ' Mono's grid also raises DataSourceChanged when its window is made with no data source
        ' yet; the grid the callers were written for does not.
        Protected Overrides Sub OnDataSourceChanged(ByVal e As EventArgs)
            If DataSource Is Nothing Then Return
            MyBase.OnDataSourceChanged(e)
            If tblShown IsNot Nothing Then
                RemoveHandler tblShown.RowChanging, AddressOf FirstRowAdding
                RemoveHandler tblShown.RowChanged, AddressOf FirstRowAdded
            End If
            tblShown = If(TryCast(ListManager?.List, System.Data.DataView)?.Table, Nothing)
            If tblShown IsNot Nothing Then
                AddHandler tblShown.RowChanging, AddressOf FirstRowAdding
                AddHandler tblShown.RowChanged, AddressOf FirstRowAdded
            End If
        End Sub

        ' Mono's read-only grid moves to the first row added to its empty list before it has a
        ' place for that row; the error, swallowed by the data view, leaves the grid stuck showing
        ' no rows. The first row is added while the grid is unbound, and the grid bound after it.
        Private tblShown As System.Data.DataTable
        Private oUnbound As Object
        Private sUnboundMember As String

        Private Sub FirstRowAdding(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
            If e.Action = System.Data.DataRowAction.Add AndAlso NoRows() Then
                oUnbound = DataSource
                sUnboundMember = DataMember
                MyBase.SetDataBinding(Nothing, "")
            End If
        End Sub

        Private Sub FirstRowAdded(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
            If oUnbound Is Nothing Then Return
            Dim o As Object = oUnbound
            oUnbound = Nothing
            MyBase.SetDataBinding(o, sUnboundMember)
        End Sub

        ' Mono's grid also starts editing its current cell on Enter when it has no row (read-only,
        ' empty list), and fails on the missing row: such a grid is entered without editing.
        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            If Not NoRows() Then MyBase.OnEnter(e)
        End Sub

        ' On Leave it ends the edit through its list manager, which a grid never bound has not.
        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            If ListManager IsNot Nothing Then MyBase.OnLeave(e)
        End Sub

        ' Mono goes on passing mouse moves while a drag runs (Windows' drag holds them), and the
        ' callers start their drag from a mouse move: a drag asked for while one runs is not begun.
        Private bDragging As Boolean

        Public Shadows Function DoDragDrop(ByVal data As Object, ByVal allowedEffects As DragDropEffects) As DragDropEffects
            If bDragging Then Return DragDropEffects.None
            bDragging = True
            Try
                Return MyBase.DoDragDrop(data, allowedEffects)
            Finally
                bDragging = False
            End Try
        End Function

        Private Function NoRows() As Boolean
            Return [ReadOnly] AndAlso ListManager IsNot Nothing AndAlso ListManager.Count = 0
        End Function

    End Class

End Namespace
