''' <summary>
''' Splash form: ProgressMsg writes status text to its label, and Cancel sets the shared
''' skip-request flag once.
''' </summary>
Public Class frmSplashScreen

    Public WriteOnly Property ProgressMsg() As String
        Set(ByVal value As String)
            lblProgressMsg.Text = value
        End Set
    End Property

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        btnCancel.Enabled = False
        pb_bRequestSkip = True
        Me.UseWaitCursor = True

    End Sub
End Class
