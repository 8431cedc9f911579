' Wraps ProgressBar1 so callers can set its maximum, advance it by its step or by a given amount,
' and fill it with Complete, which jumps the value to the maximum.
Partial Public Class frmProgress

    Public Sub New()
        InitializeComponent()
    End Sub

    Sub PerformStep()
        ProgressBar1.PerformStep()
    End Sub

    Sub Complete()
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
