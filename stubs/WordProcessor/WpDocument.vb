' Stand-in for the word processors that Xam17T_S drives by COM automation (CreateObject
' "Word.Application" and "JXW.Application", late bound): the document model, the Documents
' collection, the clipboard both share (in-process) and what both applications have in common
' (Documents, Visible, Activate, Quit, Application). Written from the callers in 002's source.
'
' Document file form, read by Documents.Open and Documents.Add whatever the extension (.DOC, .JTD,
' .dot, .jtt): a UTF-8 text file. A bookmark is marked inline as {{bm:Name}} at its position; the
' marker is not part of the text. Bookmarks are points: going to one puts the cursor there, and a
' copied range carries the bookmarks inside it. Line ends may be CR LF or LF; a document holds LF.
' A question file from 2004 on, for example:
'   {{bm:【問題】}}【問題】
'   問１　……
'   (blank line)
'   {{bm:【解答】}}【解答】
'   問１　……
'   (blank line)
' Older files mark each question and answer instead ({{bm:問題１}}, {{bm:解答１}}, ...). Each part
' ends with a blank line, the last one too: the Ichitaro paths end a copied range one line above
' its end point. Templates (.dot/.jtt) are the same form; samples are in 002_Xam17TS/templates.
'
' While an application is Visible its active document's text is shown in a read-only window and
' written, UTF-8 with LF, to the temp folder: Path.GetTempPath()/WordProcessor/<app>-<name>.txt,
' where <app> is Word or JXW and <name> the opened file's name, or DocumentN for Documents.Add.
' Word starts hidden and JXW visible, as the callers assume.
Option Strict On
Option Infer On

Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace WordProcessor

    Public Class WpDocument
        Public ReadOnly Name As String
        Public Text As String
        Public ReadOnly Bookmarks As New Dictionary(Of String, Integer)
        ' The selection runs between Anchor and Pos (the cursor); equal when collapsed.
        Public Anchor, Pos As Integer
        Private ReadOnly Owner As WpApplication

        Private Shared ClipText As String = ""
        Private Shared ClipMarks As New Dictionary(Of String, Integer)

        Public Sub New(owner As WpApplication, file As String, name As String)
            Me.Owner = owner : Me.Name = name
            Dim s = Norm(IO.File.ReadAllText(file)), last = 0, sb As New System.Text.StringBuilder
            For Each m As Match In Regex.Matches(s, "\{\{bm:(.*?)\}\}")
                sb.Append(s, last, m.Index - last)
                Bookmarks(m.Groups(1).Value) = sb.Length
                last = m.Index + m.Length
            Next
            Text = sb.Append(s.Substring(last)).ToString()
        End Sub

        Private Shared Function Norm(s As String) As String
            Return s.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
        End Function

        Public ReadOnly Property SelStart As Integer
            Get
                Return Math.Min(Anchor, Pos)
            End Get
        End Property
        Public ReadOnly Property SelEnd As Integer
            Get
                Return Math.Max(Anchor, Pos)
            End Get
        End Property

        Public Sub MoveTo(p As Integer, Optional extend As Boolean = False)
            Pos = Math.Max(0, Math.Min(p, Text.Length))
            If Not extend Then Anchor = Pos
        End Sub

        ' A missing bookmark fails like an automation error of the host.
        Public Function Bookmark(name As String) As Integer
            If Not Bookmarks.ContainsKey(name) Then Throw New COMException("ブックマーク「" & name & "」が見つかりません。", &H80004005)
            Return Bookmarks(name)
        End Function

        Public Function LineStart(p As Integer) As Integer
            Return If(p = 0, 0, Text.LastIndexOf(vbLf, p - 1, StringComparison.Ordinal) + 1)
        End Function
        Public Function NextLineStart(p As Integer) As Integer
            Dim i = Text.IndexOf(vbLf, p, StringComparison.Ordinal)
            Return If(i < 0, Text.Length, i + 1)
        End Function
        Public Function PrevLineStart(p As Integer) As Integer
            Dim ls = LineStart(p)
            Return If(ls = 0, 0, LineStart(ls - 1))
        End Function

        ' Replaces s..e with t (and the bookmarks marks, offsets into t); returns the end of t.
        Public Function Replace(s As Integer, e As Integer, t As String, Optional marks As Dictionary(Of String, Integer) = Nothing) As Integer
            t = Norm(t)
            Text = Text.Substring(0, s) & t & Text.Substring(e)
            For Each k In Bookmarks.Keys.ToList()
                If Bookmarks(k) >= e Then
                    Bookmarks(k) += t.Length - (e - s)
                ElseIf Bookmarks(k) > s Then
                    Bookmarks(k) = s
                End If
            Next
            If marks IsNot Nothing Then
                For Each k In marks.Keys : Bookmarks(k) = s + marks(k) : Next
            End If
            Owner.Refresh()
            Return s + t.Length
        End Function

        ' Typing: replaces the selection and leaves the cursor after the new text.
        Public Sub Type(t As String, Optional marks As Dictionary(Of String, Integer) = Nothing)
            MoveTo(Replace(SelStart, SelEnd, t, marks))
        End Sub

        Public Sub Copy()
            Dim s = SelStart, e = SelEnd
            ClipText = Text.Substring(s, e - s)
            ClipMarks = Bookmarks.Where(Function(b) b.Value >= s And b.Value < e).ToDictionary(Function(b) b.Key, Function(b) b.Value - s)
        End Sub

        Public Sub Paste()
            Type(ClipText, ClipMarks)
        End Sub
    End Class

    Public Class WpDocuments
        Private ReadOnly App As WpApplication
        Private Shared Count As Integer

        Public Sub New(app As WpApplication)
            Me.App = app
        End Sub

        ' Word: Open(file, , ReadOnly); JXW: Open(file, , , , , , , 3). Only the file is used.
        Public Sub Open(FileName As String, Optional p2 As Object = Nothing, Optional p3 As Object = Nothing, Optional p4 As Object = Nothing,
                        Optional p5 As Object = Nothing, Optional p6 As Object = Nothing, Optional p7 As Object = Nothing, Optional p8 As Object = Nothing)
            App.AddDoc(New WpDocument(App, FileName, Path.GetFileName(FileName.Replace("\", "/"))))
        End Sub

        ' A new document holding the template's text.
        Public Sub Add(Template As String)
            Count += 1
            App.AddDoc(New WpDocument(App, Template, "Document" & Count))
        End Sub

        Public Sub Close()
            App.Docs.Clear()
            App.Refresh()
        End Sub
    End Class

    Public Class WpApplication
        Friend ReadOnly Docs As New List(Of WpDocument)
        Private ReadOnly Kind As String
        Private pVisible As Boolean
        Private Viewer As Form
        Private ViewerBox As TextBox

        Public ReadOnly Property Documents As WpDocuments

        Protected Sub New(kind As String, visible As Boolean)
            Me.Kind = kind : pVisible = visible
            Documents = New WpDocuments(Me)
        End Sub

        Public ReadOnly Property Application As Object
            Get
                Return Me
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return pVisible
            End Get
            Set(value As Boolean)
                pVisible = value
                Refresh()
            End Set
        End Property

        Public Sub Activate()
            Refresh()
            If Viewer IsNot Nothing AndAlso Viewer.Visible Then Viewer.Activate()
        End Sub

        Public Sub Quit()
            Docs.Clear()
            If Viewer IsNot Nothing Then Viewer.Dispose()
            Viewer = Nothing
        End Sub

        Friend ReadOnly Property ActiveDoc As WpDocument
            Get
                If Docs.Count = 0 Then Throw New COMException("文書が開かれていません。", &H80004005)
                Return Docs(Docs.Count - 1)
            End Get
        End Property

        Friend Sub AddDoc(d As WpDocument)
            Docs.Add(d)
            Refresh()
        End Sub

        ' Closes the active document; the one opened before it becomes active again.
        Friend Sub CloseActive()
            Docs.Remove(ActiveDoc)
            Refresh()
        End Sub

        ' Shows the active document (window and text file) while visible; hides the window otherwise.
        Friend Sub Refresh()
            If Not pVisible OrElse Docs.Count = 0 Then
                If Viewer IsNot Nothing Then Viewer.Hide()
                Return
            End If
            Dim d = ActiveDoc
            Dim f = Path.Combine(Path.GetTempPath(), "WordProcessor", Kind & "-" & d.Name & ".txt")
            Directory.CreateDirectory(Path.GetDirectoryName(f))
            IO.File.WriteAllText(f, d.Text)
            If Viewer Is Nothing OrElse Viewer.IsDisposed Then
                ViewerBox = New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
                Viewer = New Form With {.Width = 720, .Height = 800}
                Viewer.Controls.Add(ViewerBox)
            End If
            Viewer.Text = Kind & " - " & d.Name
            ViewerBox.Text = d.Text.Replace(vbLf, vbCrLf)
            Viewer.Show()
        End Sub
    End Class

End Namespace
