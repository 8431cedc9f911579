Option Strict Off
Option Explicit On

Namespace DataGridExLib

    ''' <summary>
    ''' The grid of the result, test tray, wizard and update lists: a DataGrid, as every caller
    ''' uses it (cast to DataGrid, ISupportInitialize, Item(row, col), Select/UnSelect).
    ''' </summary>
    Public Class clsDataGridEx
        Inherits System.Windows.Forms.DataGrid

    End Class

End Namespace
