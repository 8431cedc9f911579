''' <summary>
''' Startup form whose constructor only builds its designer-created controls.
''' </summary>
Public Class frmStartup

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
