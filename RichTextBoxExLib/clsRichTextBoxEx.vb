Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Text.RegularExpressions

Namespace RichTextBoxExLib

    ''' <summary>
    ''' The question preview: a RichTextBox that shows where the search words stand in its text.
    ''' </summary>
    Public Class clsRichTextBoxEx
        Inherits System.Windows.Forms.RichTextBox

        Private pv_sKeyword As String = ""

        ''' <summary>
        ''' 合致入力機能 (input that agrees with the words searched) on or off. Every caller turns it
        ''' off and nothing here offers it, so the box takes input as a plain RichTextBox does.
        ''' </summary>
        Public Property AgreementWord() As Boolean

        ''' <summary>
        ''' The free-word text or index word to show, in the search box's form: words and "quoted
        ''' phrases" joined by spaces, AND or OR, a "-word" being left out. Setting it clears
        ''' what was shown; ShowKeyword shows the new one.
        ''' </summary>
        Public Property Keyword() As String
            Get
                Return pv_sKeyword
            End Get
            Set(ByVal value As String)
                pv_sKeyword = value & ""
                MarkWords(False)
            End Set
        End Property

        ''' <summary>
        ''' Marks in red on yellow every place in the text where a word of Keyword stands, letter
        ''' case aside (Mono draws the text colour only).
        ''' </summary>
        Public Sub ShowKeyword()
            MarkWords(True)
        End Sub

        Private Sub MarkWords(ByVal bShow As Boolean)
            Dim iStart As Integer = Me.SelectionStart
            Dim iLength As Integer = Me.SelectionLength
            Mark(0, Me.TextLength, False)
            For Each m As Match In Regex.Matches(If(bShow, pv_sKeyword, ""), """([^""]+)""|(\S+)")
                Dim sWord As String = m.Groups(1).Value & m.Groups(2).Value
                If sWord.StartsWith("-") Or sWord.ToUpper = "AND" Or sWord.ToUpper = "OR" Then Continue For
                Dim i As Integer = Me.Text.IndexOf(sWord, StringComparison.CurrentCultureIgnoreCase)
                Do While 0 <= i
                    Mark(i, sWord.Length, True)
                    i = Me.Text.IndexOf(sWord, i + sWord.Length, StringComparison.CurrentCultureIgnoreCase)
                Loop
            Next
            Me.Select(iStart, iLength)
        End Sub

        Private Sub Mark(ByVal iStart As Integer, ByVal iLength As Integer, ByVal bMark As Boolean)
            Me.Select(iStart, iLength)
            Me.SelectionColor = If(bMark, Color.Red, Me.ForeColor)
            Me.SelectionBackColor = If(bMark, Color.Yellow, Me.BackColor)
        End Sub

    End Class

End Namespace
