Option Strict Off
Option Explicit On

Namespace SearchTreeLib

    ''' <summary>
    ''' The search trail above the result list: a DataGrid whose one row of column headers names the
    ''' conditions in turn. The form grows its panel by the horizontal scroll bar when one shows.
    ''' </summary>
    Public Class SearchTree
        Inherits System.Windows.Forms.DataGrid

        ' The trail is clicked, never edited: it takes no focus (Mono's DataGrid starts editing a
        ' cell on focus, which throws when there is no row).
        Public Sub New()
            SetStyle(System.Windows.Forms.ControlStyles.Selectable, False)
        End Sub

        ''' <summary>
        ''' Whether the grid's horizontal scroll bar is showing.
        ''' </summary>
        Public ReadOnly Property HScrollBarVisible() As Boolean
            Get
                Return Me.HorizScrollBar.Visible
            End Get
        End Property

        ''' <summary>
        ''' The height of the grid's horizontal scroll bar.
        ''' </summary>
        Public ReadOnly Property HScrollBarHeight() As Integer
            Get
                Return Me.HorizScrollBar.Height
            End Get
        End Property

    End Class

End Namespace
