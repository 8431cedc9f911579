' Stand-in for Microsoft Word's automation object "Word.Application" as Xam17T_S uses it (late
' bound, through CreateObject): Version, Build, Documents, Selection, ActiveWindow, Visible,
' Activate, Quit, Application. The document form and the shared parts are in WpDocument.vb.
' Numbers the callers pass: GoTo What -1 bookmark (Name), 3 line (Which 3 previous, otherwise
' next; Count lines, 1 when left out); EndKey/HomeKey Unit 6 whole document (HomeKey without it:
' start of line); Collapse 0 to the end, otherwise to the start.
Option Strict On
Option Infer On

Imports System.Runtime.InteropServices

Namespace WordProcessor

    <ProgId("Word.Application")>
    Public Class WordApplication
        Inherits WpApplication

        Public ReadOnly Selection As WordSelection
        Public ReadOnly ActiveWindow As WordWindow
        Public ReadOnly Version As String = "16.0"
        Public ReadOnly Build As String = "16.0.1"

        Public Sub New()
            MyBase.New("Word", False)
            Selection = New WordSelection(Me)
            ActiveWindow = New WordWindow(Me)
        End Sub
    End Class

    ' Acts on the active document's selection.
    Public Class WordSelection
        Private ReadOnly App As WpApplication
        Public ReadOnly Font As New WordFont
        Public Style As Object

        Public Sub New(app As WpApplication)
            Me.App = app
        End Sub

        Private ReadOnly Property D As WpDocument
            Get
                Return App.ActiveDoc
            End Get
        End Property

        Public ReadOnly Property Start As Integer
            Get
                Return D.SelStart
            End Get
        End Property
        Public ReadOnly Property [End] As Integer
            Get
                Return D.SelEnd
            End Get
        End Property

        Public Sub [GoTo](Optional What As Object = Nothing, Optional Which As Object = Nothing, Optional Count As Object = Nothing, Optional Name As Object = Nothing)
            Dim doc = D
            If CInt(What) = -1 Then
                doc.MoveTo(doc.Bookmark(CStr(Name)))
                Return
            End If
            Dim p = doc.SelStart
            For i = 1 To If(Count Is Nothing, 1, CInt(Count))
                p = If(Which IsNot Nothing AndAlso CInt(Which) = 3, doc.PrevLineStart(p), doc.NextLineStart(p))
            Next
            doc.MoveTo(p)
        End Sub

        Public Sub SetRange(Start As Integer, [End] As Integer)
            D.Anchor = Start : D.MoveTo([End], True)
        End Sub

        Public Sub Copy()
            D.Copy()
        End Sub

        Public Sub Paste()
            D.Paste()
        End Sub

        ' Adds the text after the selection, which then takes it in.
        Public Sub InsertAfter(Text As String)
            Dim doc = D, s = doc.SelStart, e = doc.SelEnd
            doc.Anchor = s : doc.MoveTo(doc.Replace(e, e, Text), True)
        End Sub

        Public Sub TypeParagraph()
            D.Type(vbLf)
        End Sub

        Public Sub EndKey(Optional Unit As Object = Nothing)
            D.MoveTo(D.Text.Length)
        End Sub

        Public Sub HomeKey(Optional Unit As Object = Nothing)
            D.MoveTo(If(Unit IsNot Nothing AndAlso CInt(Unit) = 6, 0, D.LineStart(D.SelStart)))
        End Sub

        Public Sub Collapse(Optional Direction As Object = Nothing)
            D.MoveTo(If(Direction IsNot Nothing AndAlso CInt(Direction) = 0, D.SelEnd, D.SelStart))
        End Sub
    End Class

    ' Formatting is accepted and not kept: the documents are plain text.
    Public Class WordFont
        Public Name As Object, Bold As Object, Size As Object
        Public Sub Reset()
        End Sub
    End Class

    Public Class WordWindow
        Private ReadOnly App As WpApplication
        Public ReadOnly View As New WordView

        Public Sub New(app As WpApplication)
            Me.App = app
        End Sub

        Public Sub Close()
            App.CloseActive()
        End Sub
    End Class

    Public Class WordView
        Public ReadingLayout As Boolean
    End Class

End Namespace
