' Runs the form's full-text search: it reads the free-word combo box, normalizes the text and
' builds a label string that starts with ">" plus a constant chosen by whichever of rdoDaigaku,
' rdoMondai, rdoMemo or rdoBunrui is checked, and ends with "]". When rdoMondai is checked, the
' text is first parsed into up to three quoted phrases joined by AND, OR or a space, with an
' optional "-term" before or after them, or else into at most five plain keywords. The label is
' checked with IsExistSearchTree, and only a label not found there goes on to InsertKeyWord,
' Del_KeyIndex, SetKeyWord and JKFreeWord. A nonzero JKFreeWord result adds the label through
' AddSearchTree; zero calls RollbackSQLHistory instead.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "メソッド"

#Region "全文検索　一覧"
    ''' <summary>
    ''' Returns True only after the search dispatch has run; every validation failure, duplicate
    ''' label or caught exception leaves it False. The steps run in this order: normalize the text,
    ''' parse it, build the label, check for a duplicate, update keywords, search, then record or
    ''' roll back.
    ''' </summary>
    Private Function ZenbunKensaku() As Boolean
        ' HATEName holds a "-term" written before the phrases and JoinKeyName one written after
        ' them. Phrase holds each quoted phrase with its quotes kept, and Logicals(i) holds the
        ' operator between Phrase(i) and Phrase(i + 1). SplitStr holds the space-separated words
        ' of the normalized text.
        Dim TMPName, JoinKeyName, TargetKeyWord, FreeWord, HATEName As String
        Dim Phrase() As String
        Dim Logicals() As String
        Dim FreeWordString As String
        Dim SplitStr() As String

        ' Set to False first, so every Exit Function below reports failure.
        ZenbunKensaku = False

        TargetKeyWord = ""
        HATEName = ""
        JoinKeyName = ""

        Try
            DelFocus()
            PlaySound("Click4.wav")

            ' Full-width spaces become half-width before trimming, so the regex tests below only
            ' need to handle the ASCII space.
            FreeWord = Trim(cboFreeWord.Text.Replace("　", " "))
            ' Collapses runs of spaces to one. The single-phrase branches rebuild text from
            ' SplitStr and cut it by character index, and both steps rely on single spaces.
            Do While 0 < InStr(FreeWord, "  ", CompareMethod.Text)
                FreeWord = FreeWord.Replace("  ", " ")
            Loop

            ' Typographic opening and closing quotes become the plain double quote, the only quote
            ' character that the phrase patterns and IndexOf calls look for.
            FreeWord = FreeWord.Replace("“", Chr(34))
            FreeWord = FreeWord.Replace("”", Chr(34))

            ' Writes the normalized text back, so the combo box shows what is actually searched.
            cboFreeWord.Text = FreeWord

            ' Empty input, or input that is just an empty pair of quotes, ends the method with
            ' False before any search or label work.
            If FreeWord = "" Or FreeWord = Chr(34) & Chr(34) Then Exit Function
            ' The label always starts with ">". The mode constant follows it, then the query text,
            ' and "]" closes it at the end.
            FreeWordString = ">"
            Phrase = Nothing
            Logicals = Nothing

            Dim i As Integer

            ' Only the rdoMondai branch parses phrases and exclusion terms. The other three modes
            ' pass the normalized FreeWord unchanged, with HATEName and JoinKeyName left empty.
            If rdoDaigaku.Checked = True Then
                '全文検索　大学の場合
                FreeWordString += STR_TREEFREEDAIGAKU

            ElseIf rdoMondai.Checked = True Then
                '全文検索　問題の場合

                SplitStr = Split(FreeWord, " ", -1, CompareMethod.Text)

                ' Text that both starts and ends with a quote holds phrases only, with no "-term".
                ' Each pattern is anchored with ^ and $, phrases cannot contain a quote, and
                ' operators match in any letter case.
                If (Chr(34) = VB.Left(FreeWord, 1) And Chr(34) = VB.Right(FreeWord, 1)) Then 'Andorフレーズ
                    ' Three phrases joined by two ORs, e.g. "ab" OR "cd" or "ef".
                    If System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Oo][Rr] *""[^""]+"" *[Oo][Rr] *""[^""]+""$") Then
                        ' sp and ep walk the quotes in pairs. For "ab" OR "cd" the first pass
                        ' finds quotes at 0 and 3 and takes "ab" with its quotes; sp becomes 4,
                        ' and the next pair at 8 and 11 gives "cd". The regex match above
                        ' guarantees every IndexOf finds a quote.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(2)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next

                        ' One operator fewer than phrases: three phrases give Logicals(0..1).
                        ReDim Logicals(UBound(Phrase) - 1)

                        ' The stored operators are always uppercase, whatever case was typed, so
                        ' the label and JKFreeWord see one form.
                        Logicals(0) = "OR"
                        Logicals(1) = "OR"

                        ' An empty FreeWord marks that the query now lives in Phrase and Logicals;
                        ' the label builder and the trim step below both branch on this.
                        FreeWord = ""

                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Aa][Nn][Dd] *""[^""]+"" *[Aa][Nn][Dd] *""[^""]+""$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" +""[^""]+"" *[Aa][Nn][Dd] *""[^""]+""$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Aa][Nn][Dd] *""[^""]+"" +""[^""]+""$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" +""[^""]+"" +""[^""]+""$") Then
                        ' Three phrases joined only by AND. A bare space between two phrases also
                        ' counts as AND, so "a" "b" AND "c" and "a" "b" "c" both land here.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(2)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "AND"
                        Logicals(1) = "AND"

                        FreeWord = ""

                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Aa][Nn][Dd] *""[^""]+"" *[Oo][Rr] *""[^""]+""$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" +""[^""]+"" *[Oo][Rr] *""[^""]+""$") Then
                        ' First join is AND (written or a space) and the second is OR, e.g. "a"
                        ' "b" OR "c" gives AND, OR.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(2)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "AND"
                        Logicals(1) = "OR"

                        FreeWord = ""

                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Oo][Rr] *""[^""]+"" *[Aa][Nn][Dd] *""[^""]+""$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Oo][Rr] *""[^""]+"" +""[^""]+""$") Then
                        ' First join is OR and the second is AND, written or a space, e.g. "a" OR
                        ' "b" "c" gives OR, AND.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(2)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "OR"
                        Logicals(1) = "AND"

                        FreeWord = ""

                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Oo][Rr] *""[^""]+""$") Then

                        ' Two phrases joined by OR; Phrase is sized to two entries and Logicals to
                        ' one.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(1)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "OR"

                        FreeWord = ""

                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Aa][Nn][Dd] *""[^""]+""$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" +""[^""]+""$") Then
                        ' Two phrases joined by AND or by a space.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(1)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "AND"

                        FreeWord = ""

                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+""$") Then
                        ' A single quoted phrase goes through as plain FreeWord with its quotes,
                        ' and Phrase stays Nothing. Joining SplitStr with spaces restores the text
                        ' plus one trailing space, which the Trim below removes.
                        FreeWord = ""
                        For i = 0 To UBound(SplitStr)
                            FreeWord = FreeWord + SplitStr(i) + " "
                        Next

                    Else
                        ' The difference in length is the number of quote characters. More than
                        ' six means more than three phrases, e.g. four phrases have eight quotes
                        ' and get the phrase-limit message; any other mismatch gets the general
                        ' message.
                        If 6 < FreeWord.Length - FreeWord.Replace(Chr(34), "").Length Then
                            MsgBox("フレーズは3個以下で指定してください。", MsgBoxStyle.Exclamation, "エラー")
                        Else
                            MsgBox("検索文字列を確認してください。", MsgBoxStyle.Exclamation, "エラー")
                        End If
                        Exit Function
                    End If

                    ' FreeWord is non-empty here only in the single-phrase case.
                    If FreeWord <> "" Then
                        FreeWord = Trim(FreeWord)
                    Else
                        For i = 0 To UBound(Phrase)
                            Phrase(i) = Trim(Phrase(i))
                        Next
                    End If
                ElseIf Chr(34) = VB.Right(FreeWord, 1) And "-" = VB.Left(FreeWord, 1) Or Chr(34) = VB.Left(FreeWord, 1) And Chr(34) <> VB.Right(FreeWord, 1) Then
                    ' Reached when the text begins with "-" and ends with a quote (a leading
                    ' "-term"), or begins with a quote and does not end with one (a trailing
                    ' "-term"). And binds tighter than Or in this condition. These patterns mirror
                    ' the phrase-only ones, each with a trailing -term that has no space or quote.
                    If System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Oo][Rr] *""[^""]+"" *[Oo][Rr] *""[^""]+"" *-[^ ""]+$") Then
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(2)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next
                        ' The search for "-" starts after the last closing quote, so a hyphen
                        ' inside a phrase is not taken. For "a-b" OR "c" OR "d" -x the result is
                        ' "x".
                        JoinKeyName = FreeWord.Substring(FreeWord.IndexOf("-", sp) + 1)

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "OR"
                        Logicals(1) = "OR"

                        FreeWord = ""

                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Aa][Nn][Dd] *""[^""]+"" *[Aa][Nn][Dd] *""[^""]+"" *-[^ ""]+$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" +""[^""]+"" *[Aa][Nn][Dd] *""[^""]+"" *-[^ ""]+$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Aa][Nn][Dd] *""[^""]+"" +""[^""]+"" *-[^ ""]+$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" +""[^""]+"" +""[^""]+"" *-[^ ""]+$") Then
                        ' AND forms (written or spaces) followed by a trailing -term, parsed the
                        ' same way as the phrase-only AND branch.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(2)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next
                        JoinKeyName = FreeWord.Substring(FreeWord.IndexOf("-", sp) + 1)

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "AND"
                        Logicals(1) = "AND"

                        FreeWord = ""
                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Aa][Nn][Dd] *""[^""]+"" *[Oo][Rr] *""[^""]+"" *-[^ ""]+$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" +""[^""]+"" *[Oo][Rr] *""[^""]+"" *-[^ ""]+$") Then
                        ' AND then OR, followed by a trailing -term.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(2)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next
                        JoinKeyName = FreeWord.Substring(FreeWord.IndexOf("-", sp) + 1)

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "AND"
                        Logicals(1) = "OR"

                        FreeWord = ""

                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Oo][Rr] *""[^""]+"" *[Aa][Nn][Dd] *""[^""]+"" *-[^ ""]+$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Oo][Rr] *""[^""]+"" +""[^""]+"" *-[^ ""]+$") Then
                        ' OR then AND, followed by a trailing -term.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(2)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next
                        JoinKeyName = FreeWord.Substring(FreeWord.IndexOf("-", sp) + 1)

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "OR"
                        Logicals(1) = "AND"

                        FreeWord = ""

                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Oo][Rr] *""[^""]+"" *-[^ ""]+$") Then
                        ' Two phrases joined by OR, followed by a trailing -term.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(1)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next
                        JoinKeyName = FreeWord.Substring(FreeWord.IndexOf("-", sp) + 1)

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "OR"

                        FreeWord = ""
                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *[Aa][Nn][Dd] *""[^""]+"" *-[^ ""]+$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" +""[^""]+"" *-[^ ""]+$") Then
                        ' Two phrases joined by AND or a space, followed by a trailing -term.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(1)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next
                        JoinKeyName = FreeWord.Substring(FreeWord.IndexOf("-", sp) + 1)

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "AND"

                        FreeWord = ""

                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^""[^""]+"" *-[^ ""]+$") Then
                        ' One phrase followed by a -term. sp is left just past the closing quote.
                        ' For "ab" -cd, sp is 4 and JoinKeyName is "cd", and cutting the rebuilt
                        ' text at sp keeps only the quoted phrase. A phrase that holds spaces,
                        ' such as "a b" -cd, also survives because the rebuild keeps single
                        ' spaces.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        sp = FreeWord.IndexOf(Chr(34), sp)
                        ep = FreeWord.IndexOf(Chr(34), sp + 1)
                        sp = ep + 1
                        JoinKeyName = FreeWord.Substring(FreeWord.IndexOf("-", sp) + 1)

                        FreeWord = ""

                        For i = 0 To UBound(SplitStr)
                            FreeWord = FreeWord + SplitStr(i) + " "
                        Next
                        FreeWord = FreeWord.Substring(0, sp)

                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+ *""[^""]+"" *[Oo][Rr] *""[^""]+"" *[Oo][Rr] *""[^""]+""$") Then
                        ' Leading -term followed by three phrases joined by two ORs; the -term
                        ' goes into HATEName and the phrases are read as in the phrase-only
                        ' branches.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(2)
                        ' The leading term is the text between "-" and the first space or quote. It can
                        ' hold no quote, so the first IndexOf in the loop lands on the opening
                        ' quote of phrase one.
                        HATEName = FreeWord.Substring(1, FreeWord.IndexOfAny(New Char() {" "c, Chr(34)}) - 1)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "OR"
                        Logicals(1) = "OR"

                        FreeWord = ""
                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+ *""[^""]+"" *[Aa][Nn][Dd] *""[^""]+"" *[Aa][Nn][Dd] *""[^""]+""$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+ *""[^""]+"" +""[^""]+"" *[Aa][Nn][Dd] *""[^""]+""$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+ *""[^""]+"" *[Aa][Nn][Dd] *""[^""]+"" +""[^""]+""$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+ *""[^""]+"" +""[^""]+"" +""[^""]+""$") Then
                        ' Leading -term followed by three phrases joined only by AND or spaces.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(2)
                        HATEName = FreeWord.Substring(1, FreeWord.IndexOfAny(New Char() {" "c, Chr(34)}) - 1)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "AND"
                        Logicals(1) = "AND"

                        FreeWord = ""
                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+ *""[^""]+"" *[Aa][Nn][Dd] *""[^""]+"" *[Oo][Rr] *""[^""]+""$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+ *""[^""]+"" +""[^""]+"" *[Oo][Rr] *""[^""]+""$") Then
                        ' Leading -term, then AND (or a space) and then OR between the three
                        ' phrases.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(2)
                        HATEName = FreeWord.Substring(1, FreeWord.IndexOfAny(New Char() {" "c, Chr(34)}) - 1)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "AND"
                        Logicals(1) = "OR"

                        FreeWord = ""
                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+ *""[^""]+"" *[Oo][Rr] *""[^""]+"" *[Aa][Nn][Dd] *""[^""]+""$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+ *""[^""]+"" *[Oo][Rr] *""[^""]+"" +""[^""]+""$") Then
                        ' Leading -term, then OR and then AND (or a space) between the three
                        ' phrases.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(2)
                        HATEName = FreeWord.Substring(1, FreeWord.IndexOfAny(New Char() {" "c, Chr(34)}) - 1)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "OR"
                        Logicals(1) = "AND"

                        FreeWord = ""
                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+ *""[^""]+"" *[Oo][Rr] *""[^""]+""$") Then
                        ' Leading -term followed by two phrases joined by OR.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(1)
                        HATEName = FreeWord.Substring(1, FreeWord.IndexOfAny(New Char() {" "c, Chr(34)}) - 1)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "OR"

                        FreeWord = ""
                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+ *""[^""]+"" *[Aa][Nn][Dd] *""[^""]+""$") Or System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+ *""[^""]+"" +""[^""]+""$") Then
                        ' Leading -term followed by two phrases joined by AND or a space.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        ReDim Phrase(1)
                        HATEName = FreeWord.Substring(1, FreeWord.IndexOfAny(New Char() {" "c, Chr(34)}) - 1)
                        For i = 0 To UBound(Phrase)
                            sp = FreeWord.IndexOf(Chr(34), sp)
                            ep = FreeWord.IndexOf(Chr(34), sp + 1)
                            Phrase(i) = FreeWord.Substring(sp, ep - sp + 1)
                            sp = ep + 1
                        Next

                        ReDim Logicals(UBound(Phrase) - 1)

                        Logicals(0) = "AND"

                        FreeWord = ""
                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+ *""[^""]+""$") Then
                        ' Leading -term and one phrase, where the pattern allows no space between
                        ' them. For -cd "ab", IndexOfAny returns 3 and HATEName is "cd".
                        ' Rebuilding the text as "-cd" plus a space plus the phrase forces a split
                        ' point, so the loop can start at index 1 to drop the term and rejoin the
                        ' phrase, including any spaces inside it.
                        Dim sp As Integer
                        Dim ep As Integer
                        sp = 0
                        ep = 0
                        HATEName = FreeWord.Substring(1, FreeWord.IndexOfAny(New Char() {" "c, Chr(34)}) - 1)
                        SplitStr = Split("-" & HATEName & " " & FreeWord.Substring(HATEName.Length + 1).Trim(), " ", -1, CompareMethod.Text)

                        FreeWord = ""
                        For i = 1 To UBound(SplitStr)
                            FreeWord = FreeWord + SplitStr(i) + " "
                        Next
                    Else
                        ' Same quote count check as in the phrase-only path: more than six quotes
                        ' gets the phrase-limit message.
                        If 6 < FreeWord.Length - FreeWord.Replace(Chr(34), "").Length Then
                            MsgBox("フレーズは3個以下で指定してください。", MsgBoxStyle.Exclamation, "エラー")
                        Else
                            MsgBox("検索文字列を確認してください。", MsgBoxStyle.Exclamation, "エラー")
                        End If
                        Exit Function
                    End If

                    ' FreeWord is non-empty here only for the two single-phrase forms with an
                    ' exclusion term.
                    If FreeWord <> "" Then
                        FreeWord = Trim(FreeWord)
                    Else
                        For i = 0 To UBound(Phrase)
                            Phrase(i) = Trim(Phrase(i))
                        Next
                    End If
                Else
                    ' Reached for text with no quote at either end or with a quote at only one
                    ' end. A lone -term may not contain a space or a quote. It becomes HATEName
                    ' alone, with FreeWord empty and Phrase still Nothing.
                    If "-" = VB.Left(FreeWord, 1) And Chr(34) <> VB.Right(FreeWord, 1) Then
                        If System.Text.RegularExpressions.Regex.IsMatch(FreeWord, "^-[^ ""]+$") Then
                            HATEName = FreeWord.Substring(1)
                            FreeWord = ""
                        Else
                            MsgBox("検索文字列を確認してください。", MsgBoxStyle.Exclamation, "エラー")
                            Exit Function
                        End If

                    ElseIf Chr(34) = VB.Left(FreeWord, 1) And Chr(34) <> VB.Right(FreeWord, 1) Or Chr(34) <> VB.Left(FreeWord, 1) And Chr(34) = VB.Right(FreeWord, 1) Then
                        ' A quote at only one end that matched no form above is rejected here.
                        MsgBox("検索文字列を確認してください。", MsgBoxStyle.Exclamation, "エラー")
                        Exit Function

                    Else
                        ' Plain keywords are counted from the split of the normalized text, so six
                        ' or more words, e.g. "a b c d e f", are rejected.
                        If 5 < SplitStr.Length Then
                            MsgBox("キーワードは" & 5 & "個以下で指定してください。", MsgBoxStyle.Exclamation, "エラー")
                            Exit Function
                        End If

                    End If
                End If

                ' The rdoMondai label constant is added only after parsing succeeds, because every
                ' failed check above has already left the method.
                FreeWordString += STR_TREEFREEMONDAI

            ElseIf rdoMemo.Checked = True Then
                '全文検索　備考の場合
                FreeWordString += STR_TREEFREEMEMO
            ElseIf rdoBunrui.Checked = True Then
                '全文検索　分類の場合
                FreeWordString += STR_TREEFREEBUNRUI
            End If

            ' A non-empty FreeWord covers plain keywords, a single phrase and every non-rdoMondai
            ' mode. For -cd "ab" this gives "-cd " plus the phrase plus "]", and for "ab" -cd it
            ' gives the phrase, " -cd" and "]".
            If FreeWord <> "" Then
                FreeWordString &= IIf("" <> HATEName, "-" & HATEName & " ", "") & FreeWord & IIf("" <> JoinKeyName, " -" & JoinKeyName, "") & "]"
            Else
                ' Phrase is Nothing with FreeWord empty only after a lone -term, so this gives
                ' "-term]" after the mode constant.
                If Phrase Is Nothing Then
                    FreeWordString &= IIf("" <> HATEName, "-" & HATEName, "")
                    FreeWordString &= IIf("" <> JoinKeyName, "-" & JoinKeyName, "")
                    FreeWordString += "]"
                Else
                    FreeWordString &= IIf("" <> HATEName, "-" & HATEName & " ", "")
                    ' Each phrase but the last is followed by its operator. For "a", "b", "c" with
                    ' OR, AND and JoinKeyName x, the label ends with "a" OR "b" AND "c" -x], with
                    ' the phrases still quoted.
                    For i = 0 To UBound(Phrase) - 1
                        FreeWordString += Phrase(i) & " " & Logicals(i) & " "
                    Next
                    FreeWordString &= Phrase(UBound(Phrase)) & IIf("" <> JoinKeyName, " -" & JoinKeyName, "") & "]"
                End If

            End If
            ' An existing label with the same text ends the method with False before any keyword
            ' or search call runs, so repeating a search adds nothing.
            If IsExistSearchTree(FreeWordString) Then Exit Function

            ' These keyword calls run before the search, and the rollback below is the only step
            ' taken when the search returns zero.
            Call InsertKeyWord()
            TMPName = Del_KeyIndex(TargetKeyWord)
            Call SetKeyWord()

            If rdoMemo.Checked = True Then
                ' Each mode passes its own number to JKFreeWord: 1 for rdoMemo, 2 for rdoDaigaku,
                ' 3 for rdoMondai and 4 for rdoBunrui.
                If JKFreeWord(1, FreeWord) <> 0 Then
                    Call AddSearchTree(FreeWordString)
                Else
                    Call RollbackSQLHistory()
                End If
            ElseIf rdoDaigaku.Checked = True Then
                If JKFreeWord(2, FreeWord) <> 0 Then
                    Call AddSearchTree(FreeWordString)
                Else
                    Call RollbackSQLHistory()
                End If
            ElseIf rdoMondai.Checked = True Then
                ' Only the rdoMondai search receives Phrase, Logicals and both exclusion terms.
                ' Phrase is Nothing when the query is plain keywords, a single phrase or a lone
                ' -term.
                If JKFreeWord(3, FreeWord, Phrase, Logicals, HATEName, JoinKeyName) <> 0 Then
                    Call AddSearchTree(FreeWordString)
                Else
                    Call RollbackSQLHistory()
                End If
            ElseIf rdoBunrui.Checked = True Then
                If JKFreeWord(4, FreeWord) <> 0 Then
                    Call AddSearchTree(FreeWordString)
                Else
                    Call RollbackSQLHistory()
                End If
            End If

            ' Reached even when no radio button is checked; in that case no search runs.
            ZenbunKensaku = True

        Catch ex As Exception
            ' The message shows the error number and description from the VB Err object, and the
            ' method returns False because the result was never set to True.
            MessageBox.Show("(btnGo_Click)" & "エラー番号：" & VB.Err.Number & vbCrLf & _
                             VB.Err.Description, "エラー")
        End Try

    End Function
#End Region

#End Region

End Class
