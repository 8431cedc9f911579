''' <summary>
''' Advanced free-word search: up to three phrases joined by AND or OR and one word to leave out.
''' sResult is the search text in the free-word box's own form ("a" AND "b" OR "c" -d), "" when
''' cancelled or empty; sJK1..3 and sNOT keep the entries for the next opening.
''' </summary>
Public Class frmJKOption

    Public sResult As String = ""
    Public sJK1 As String = ""
    Public sJK2 As String = ""
    Public sJK3 As String = ""
    Public sNOT As String = ""

    Public Sub New(ByVal sKeyword1 As String, ByVal sKeyword2 As String, ByVal sKeyword3 As String, ByVal sNotWord As String)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        txtJK1.Text = sKeyword1
        txtJK2.Text = sKeyword2
        txtJK3.Text = sKeyword3
        txtNOT.Text = sNotWord
        cboJoin1.SelectedIndex = 0
        cboJoin2.SelectedIndex = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim sPhrase() As String
        Dim sJoin() As String = {"", cboJoin1.Text, cboJoin2.Text}
        Dim i As Integer

        ' The phrases go in quotes, so quotes typed in them are dropped.
        sJK1 = Trim(txtJK1.Text.Replace(Chr(34), ""))
        sJK2 = Trim(txtJK2.Text.Replace(Chr(34), ""))
        sJK3 = Trim(txtJK3.Text.Replace(Chr(34), ""))
        sNOT = Trim(txtNOT.Text)
        sPhrase = New String() {sJK1, sJK2, sJK3}

        sResult = ""
        For i = 0 To 2
            If sPhrase(i) <> "" Then
                sResult &= IIf(sResult = "", "", " " & sJoin(i) & " ") & Chr(34) & sPhrase(i) & Chr(34)
            End If
        Next
        If sNOT <> "" Then
            sResult = Trim(sResult & " -" & sNOT)
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        sResult = ""
        Me.Close()
    End Sub

End Class
