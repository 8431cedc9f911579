''' <summary>
''' Wraps ProgressBar1 for callers: PerformStep advances by the bar's Step, Increment adds a given
''' amount, SetMaximum sets the upper bound, and Complete jumps straight to the maximum.
''' </summary>
Public Class frmProgress

    Public Sub PerformStep()
        ProgressBar1.PerformStep()
    End Sub

    Public Sub Complete()
        ProgressBar1.Value = ProgressBar1.Maximum
    End Sub

    Public WriteOnly Property Increment() As Integer
        Set(ByVal value As Integer)
            ProgressBar1.Increment(value)
        End Set
    End Property

    Public WriteOnly Property SetMaximum() As Integer
        Set(ByVal value As Integer)
            ProgressBar1.Maximum = value
        End Set
    End Property

End Class
