Option Strict Off
Option Explicit On

Namespace DataGridExLib

    ''' <summary>
    ''' The grid of the result, test tray, wizard and update lists: a DataGrid, as every caller
    ''' uses it (cast to DataGrid, ISupportInitialize, Item(row, col), Select/UnSelect).
    ''' </summary>
    Public Class clsDataGridEx
        Inherits System.Windows.Forms.DataGrid

        ' Mono's grid also raises DataSourceChanged when its window is made with no data source
        ' yet; the grid the callers were written for does not.
        Protected Overrides Sub OnDataSourceChanged(ByVal e As EventArgs)
            If DataSource IsNot Nothing Then MyBase.OnDataSourceChanged(e)
        End Sub

    End Class

End Namespace
