''' <summary>
''' The version dialog: product, version, the registered user and company (HKLM INFO), copyright.
''' </summary>
Public Class frmVersion

    Private Sub frmVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With strctMySubject
            lblProduct.Text = .sProductName & "　" & .sSubjectNameJP
            lblVersion.Text = "Version " & .sProductVersion
            lblUser.Text = "使用者：" & .sUserName & vbCrLf & "会社名：" & .sCompanyName
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
