' Stand-in for Ichitaro's automation object "JXW.Application" as Xam17T_S uses it (late bound,
' through CreateObject): Documents, TaroLibrary, Visible, Activate, Quit, Application. The
' document form and the shared parts are in WpDocument.vb. TaroLibrary works at the cursor of the
' active document: after RangeStart the cursor moves extend a range until RangeEnd; Clip copies
' the range; Quit closes the active document; Insert and Paste type at the cursor.
Option Strict On
Option Infer On

Imports System.Runtime.InteropServices

Namespace WordProcessor

    <ProgId("JXW.Application")>
    Public Class TaroApplication
        Inherits WpApplication

        Public ReadOnly TaroLibrary As TaroLibrary

        Public Sub New()
            MyBase.New("JXW", True)
            TaroLibrary = New TaroLibrary(Me)
        End Sub
    End Class

    Public Class TaroLibrary
        Private ReadOnly App As WpApplication
        Private InRange As Boolean
        Public RangeMode As Integer

        Public Sub New(app As WpApplication)
            Me.App = app
        End Sub

        Private ReadOnly Property D As WpDocument
            Get
                Return App.ActiveDoc
            End Get
        End Property

        Private Sub MoveTo(p As Integer)
            D.MoveTo(p, InRange)
        End Sub

        Public Sub JumpBookmark(Name As String)
            MoveTo(D.Bookmark(Name))
        End Sub

        Public Sub JumpStart()
            MoveTo(0)
        End Sub

        Public Sub JumpEnd()
            MoveTo(D.Text.Length)
        End Sub

        ' Searches from the cursor on, then from the start; not found is an error.
        Public Sub JumpSearchString(Text As String, Optional p2 As Object = Nothing, Optional p3 As Object = Nothing)
            Dim i = D.Text.IndexOf(Text, D.Pos, StringComparison.Ordinal)
            If i < 0 Then i = D.Text.IndexOf(Text, StringComparison.Ordinal)
            If i < 0 Then Throw New COMException("文字列「" & Text & "」が見つかりません。", &H80004005)
            MoveTo(i)
        End Sub

        ' Same column on the line above (or that line's end when it is shorter).
        Public Sub CursorUp()
            Dim ls = D.LineStart(D.Pos)
            If ls > 0 Then MoveTo(Math.Min(D.PrevLineStart(D.Pos) + D.Pos - ls, ls - 1))
        End Sub

        Public Sub StartOfLine(Optional p1 As Object = Nothing)
            MoveTo(D.LineStart(D.Pos))
        End Sub

        Public Sub NextLine()
            MoveTo(D.NextLineStart(D.Pos))
        End Sub

        Public Sub RangeStart()
            D.Anchor = D.Pos : InRange = True
        End Sub

        Public Sub RangeEnd()
            InRange = False
        End Sub

        Public Sub CancelAllRange()
            InRange = False : D.MoveTo(D.Pos)
        End Sub

        Public Sub Clip()
            D.Copy()
        End Sub

        Public Sub Paste()
            D.Paste()
        End Sub

        Public Sub Quit()
            InRange = False
            App.CloseActive()
        End Sub

        Public Sub Insert(Text As String, Optional p2 As Object = Nothing)
            D.Type(Text)
        End Sub

        Public Sub InsertReturn()
            D.Type(vbLf)
        End Sub

        ' Deletes the range, or the character after the cursor.
        Public Sub Delete()
            Dim doc = D
            doc.MoveTo(doc.Replace(doc.SelStart, Math.Min(doc.Text.Length, Math.Max(doc.SelEnd, doc.SelStart + 1)), ""))
        End Sub

        ' Formatting is accepted and not kept: the documents are plain text.
        Public Sub InputFont(Name As String)
        End Sub
        Public Sub InputSizePoint(Size As Double)
        End Sub
        Public Sub InputBold(Optional p1 As Object = Nothing)
        End Sub
        Public Sub InputCharacter()
        End Sub
        Public Sub SetParagraphStyle(p1 As Object, p2 As Object)
        End Sub
        Public Sub ErrorBreakMode(Optional p1 As Object = Nothing, Optional p2 As Object = Nothing, Optional p3 As Object = Nothing)
        End Sub
    End Class

End Namespace
