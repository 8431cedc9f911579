Option Strict Off
Option Explicit On

Imports DataGridExLib

Partial Module mdlCommon
    '2003/08/05データベースをUnicode形式に統一。関係する部分の修正！
    '2007/03/02のビルド：この版ではVerUpの処理・AKLSの処理が必須部分にはいっている・ＤＢ→Unicode形式
    'VERSION2.0は今回のみ（.net版）

    'DBアクセスモジュール

    '新しくSQL文を作成するときはこのWord変数をクリアする
    '進むときのSQL文
    '進むときのSQL文のWhere部分（過去に遡るために）
    '戻るときのためのSQL文の配列
    Public pb_sSQLHistory() As String
    Public pb_iSearchTreeIndex As Integer

    Public Const MSGTTL_ERR As String = "エラー"

#Region "条件指定WHERE文字の作成***********************************************************************"
    '2007/04/06:追加

    '最終的なSQLの条件文を作る関数
    'iCase値：1=模範解答,2=入試情報,3=問題文,4=分類．引数
    '既にWhere部分がある場合は，条件を追加する…．
    '引数　sFreeWordには，語句検索の語句,Or検索の語句，フレーズなし検索の語句を入れる．Boolean検索とフレーズ検索に自動対応する．
    '引数　sPhraseには，フレーズ検索の語句を入れる．複数可！
    '引数　sPhraseJoinには，フレーズ検索のJoin語句{and or not}を入れる．
    '引数　sExcludeLには，数値の左辺一致を排除するための設定条件を文字列にして入れる．
    '引数　sExcludeRには，数値の右辺一致を排除するための設定条件を文字列にして入れる．

    Public Sub MakeJokenWord(ByVal iCase As Integer, ByVal sFreeWord As String, _
    Optional ByRef sPhrase() As String = Nothing, Optional ByRef sPhraseJoin() As String = Nothing, _
    Optional ByVal sExcludeL As String = "", Optional ByVal sExcludeR As String = "")

        '既にWhere部分がある場合は，条件を追加する．
        If pb_sSQLstringWhere <> "" Then pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "

        ' l walks the pieces of a multi-word free word in case 3, and sWords holds those pieces.
        Dim i As Integer, l As Integer
        Dim bPhraseMode As Boolean
        Dim sWords() As String

        'フレーズ検索の判定部分
        If "" & """" = Left$(sFreeWord, 1) And "" & """" = Right$(sFreeWord, 1) Then
            ' A free word wrapped in double quotes (`"` on both ends) switches to phrase mode and
            ' loses its two quote characters, e.g. `"abc"` becomes abc. When a quoted free word
            ' and sPhrase are both given, this branch wins: sPhrase is neither stripped nor used
            ' later.
            bPhraseMode = True
            sFreeWord = sFreeWord.Substring(1, sFreeWord.Length - 2)
        ElseIf Not sPhrase Is Nothing Then
            bPhraseMode = True
            ' The first and last character of every phrase are cut off whether or not they are
            ' quotes. sPhrase is ByRef, so the caller's array is changed in place.
            For i = LBound(sPhrase) To UBound(sPhrase)
                sPhrase(i) = sPhrase(i).Substring(1, sPhrase(i).Length - 2)
            Next
        Else
            bPhraseMode = False
        End If

        ' Apostrophes in the exclusion strings become the full-width ’, so they cannot end the '…'
        ' SQL literals they are placed in.
        sExcludeL = Replace(sExcludeL, "'", "’", , , CompareMethod.Text)
        sExcludeR = Replace(sExcludeR, "'", "’", , , CompareMethod.Text)

        ' The free word is escaped for LIKE. Each special character, from both the * ? # and the %
        ' _ wildcard sets plus - + ., is wrapped in brackets so it matches literally.
        If sFreeWord <> "" Then '語句の単体を検索
            sFreeWord = Replace(sFreeWord, "'", "’", , , CompareMethod.Text)
            ' "[" must be escaped before any other character. Each later step inserts new "["
            ' characters, and escaping them again would turn "[*]" into "[[]*]".
            If InStr(sFreeWord, "[", CompareMethod.Text) > 0 Then
                sFreeWord = Replace(sFreeWord, "[", "[[]", , , CompareMethod.Text)
            End If
            If InStr(sFreeWord, "*", CompareMethod.Text) > 0 Then
                sFreeWord = Replace(sFreeWord, "*", "[*]", , , CompareMethod.Text)
            End If
            If InStr(sFreeWord, "?", CompareMethod.Text) > 0 Then
                sFreeWord = Replace(sFreeWord, "?", "[?]", , , CompareMethod.Text)
            End If
            If InStr(sFreeWord, "#", CompareMethod.Text) > 0 Then
                sFreeWord = Replace(sFreeWord, "#", "[#]", , , CompareMethod.Text)
            End If
            If InStr(sFreeWord, "-", CompareMethod.Text) > 0 Then
                sFreeWord = Replace(sFreeWord, "-", "[-]", , , CompareMethod.Text)
            End If
            If InStr(sFreeWord, "+", CompareMethod.Text) > 0 Then
                sFreeWord = Replace(sFreeWord, "+", "[+]", , , CompareMethod.Text)
            End If
            If InStr(sFreeWord, ".", CompareMethod.Text) > 0 Then
                sFreeWord = Replace(sFreeWord, ".", "[.]", , , CompareMethod.Text)
            End If
            If InStr(sFreeWord, "%", CompareMethod.Text) > 0 Then
                sFreeWord = Replace(sFreeWord, "%", "[%]", , , CompareMethod.Text)
            End If
            If InStr(sFreeWord, "_", CompareMethod.Text) > 0 Then
                sFreeWord = Replace(sFreeWord, "_", "[_]", , , CompareMethod.Text)
            End If
            ' "^" is swapped for the full-width ＾ instead of being bracketed.
            If InStr(sFreeWord, "^", CompareMethod.Text) > 0 Then
                sFreeWord = Replace(sFreeWord, "^", "＾", , , CompareMethod.Text)
            End If
        ElseIf sPhrase Is Nothing Then
            ' The exclusion strings get full bracket escaping only in this branch, when the free
            ' word is empty and no phrases are given. In the other branches they carry only the
            ' apostrophe replacement made above.
            sExcludeL = Replace(sExcludeL, "'", "’", , , CompareMethod.Text)
            If InStr(sExcludeL, "[", CompareMethod.Text) > 0 Then
                sExcludeL = Replace(sExcludeL, "[", "[[]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeL, "*", CompareMethod.Text) > 0 Then
                sExcludeL = Replace(sExcludeL, "*", "[*]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeL, "?", CompareMethod.Text) > 0 Then
                sExcludeL = Replace(sExcludeL, "?", "[?]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeL, "#", CompareMethod.Text) > 0 Then
                sExcludeL = Replace(sExcludeL, "#", "[#]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeL, "-", CompareMethod.Text) > 0 Then
                sExcludeL = Replace(sExcludeL, "-", "[-]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeL, "+", CompareMethod.Text) > 0 Then
                sExcludeL = Replace(sExcludeL, "+", "[+]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeL, ".", CompareMethod.Text) > 0 Then
                sExcludeL = Replace(sExcludeL, ".", "[.]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeL, "%", CompareMethod.Text) > 0 Then
                sExcludeL = Replace(sExcludeL, "%", "[%]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeL, "_", CompareMethod.Text) > 0 Then
                sExcludeL = Replace(sExcludeL, "_", "[_]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeL, "^", CompareMethod.Text) > 0 Then
                sExcludeL = Replace(sExcludeL, "^", "＾", , , CompareMethod.Text)
            End If

            sExcludeR = Replace(sExcludeR, "'", "’", , , CompareMethod.Text)
            If InStr(sExcludeR, "[", CompareMethod.Text) > 0 Then
                sExcludeR = Replace(sExcludeR, "[", "[[]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeR, "*", CompareMethod.Text) > 0 Then
                sExcludeR = Replace(sExcludeR, "*", "[*]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeR, "?", CompareMethod.Text) > 0 Then
                sExcludeR = Replace(sExcludeR, "?", "[?]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeR, "#", CompareMethod.Text) > 0 Then
                sExcludeR = Replace(sExcludeR, "#", "[#]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeR, "-", CompareMethod.Text) > 0 Then
                sExcludeR = Replace(sExcludeR, "-", "[-]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeR, "+", CompareMethod.Text) > 0 Then
                sExcludeR = Replace(sExcludeR, "+", "[+]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeR, ".", CompareMethod.Text) > 0 Then
                sExcludeR = Replace(sExcludeR, ".", "[.]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeR, "%", CompareMethod.Text) > 0 Then
                sExcludeR = Replace(sExcludeR, "%", "[%]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeR, "_", CompareMethod.Text) > 0 Then
                sExcludeR = Replace(sExcludeR, "_", "[_]", , , CompareMethod.Text)
            End If
            If InStr(sExcludeR, "^", CompareMethod.Text) > 0 Then
                sExcludeR = Replace(sExcludeR, "^", "＾", , , CompareMethod.Text)
            End If
        Else
            ' Each phrase is escaped in place with the same rules and order as the free word, so
            ' the caller's array holds the escaped text afterwards.
            For i = LBound(sPhrase) To UBound(sPhrase)
                sPhrase(i) = Replace(sPhrase(i), "'", "’", , , CompareMethod.Text)
                If InStr(sPhrase(i), "[", CompareMethod.Text) > 0 Then
                    sPhrase(i) = Replace(sPhrase(i), "[", "[[]", , , CompareMethod.Text)
                End If
                If InStr(sPhrase(i), "*", CompareMethod.Text) > 0 Then
                    sPhrase(i) = Replace(sPhrase(i), "*", "[*]", , , CompareMethod.Text)
                End If
                If InStr(sPhrase(i), "?", CompareMethod.Text) > 0 Then
                    sPhrase(i) = Replace(sPhrase(i), "?", "[?]", , , CompareMethod.Text)
                End If
                If InStr(sPhrase(i), "#", CompareMethod.Text) > 0 Then
                    sPhrase(i) = Replace(sPhrase(i), "#", "[#]", , , CompareMethod.Text)
                End If
                If InStr(sPhrase(i), "-", CompareMethod.Text) > 0 Then
                    sPhrase(i) = Replace(sPhrase(i), "-", "[-]", , , CompareMethod.Text)
                End If
                If InStr(sPhrase(i), "+", CompareMethod.Text) > 0 Then
                    sPhrase(i) = Replace(sPhrase(i), "+", "[+]", , , CompareMethod.Text)
                End If
                If InStr(sPhrase(i), ".", CompareMethod.Text) > 0 Then
                    sPhrase(i) = Replace(sPhrase(i), ".", "[.]", , , CompareMethod.Text)
                End If
                If InStr(sPhrase(i), "%", CompareMethod.Text) > 0 Then
                    sPhrase(i) = Replace(sPhrase(i), "%", "[%]", , , CompareMethod.Text)
                End If
                If InStr(sPhrase(i), "_", CompareMethod.Text) > 0 Then
                    sPhrase(i) = Replace(sPhrase(i), "_", "[_]", , , CompareMethod.Text)
                End If
                If InStr(sPhrase(i), "^", CompareMethod.Text) > 0 Then
                    sPhrase(i) = Replace(sPhrase(i), "^", "＾", , , CompareMethod.Text)
                End If
            Next
        End If

        ' iCase selects which columns the LIKE terms test: 1 the MainIndex memo/source columns, 2
        ' the FileIndex info columns, 3 ExamText, 4 the eight BunruiName aliases.
        Select Case iCase
            Case 1
                ' The OR list is wrapped in parentheses so it stays one condition after the " AND
                ' " that may have been appended to an existing WHERE part.
                pb_sSQLstringWhere = pb_sSQLstringWhere & "(MainIndex.MainMemo LIKE '%" & sFreeWord & "%' OR " & _
                        "MainIndex.ExtraMemo LIKE '%" & sFreeWord & "%' OR " & _
                        "MainIndex.SourceText LIKE '%" & sFreeWord & "%')"
            Case 2

                pb_sSQLstringWhere = pb_sSQLstringWhere & "(FileIndex.NyushiInfo LIKE '%" & sFreeWord & "%' OR " & _
                        "FileIndex.GakubuInfo LIKE '%" & sFreeWord & "%')"
            Case 3
                ' In phrase mode a non-empty sFreeWord means a quoted free word. When sFreeWord is
                ' empty, the condition is built from the sPhrase array instead.
                If bPhraseMode = True Then
                    If sFreeWord <> "" Then
                        '「フレーズ」形式だがブーリアン検索もあり！

                        If "" <> sExcludeL Then
                            '「フレーズ」形式だがブーリアン検索もあり！NOT付き(左辺数値)
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "("
                            ' sExcludeL is checked first and wins, so at most one exclusion is
                            ' applied. Example: word abc with sExcludeL 1 gives
                            ' (MainIndex.ExamText LIKE '%abc%') AND NOT (MainIndex.ExamText LIKE
                            ' '%1%').
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sFreeWord & "%'"
                            pb_sSQLstringWhere = pb_sSQLstringWhere & ") AND NOT ("
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sExcludeL & "%'"
                            pb_sSQLstringWhere = pb_sSQLstringWhere & ")"
                        ElseIf "" <> sExcludeR Then
                            '「フレーズ」形式だがブーリアン検索もあり！NOT付き(右辺数値)
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "("
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sFreeWord & "%'"
                            pb_sSQLstringWhere = pb_sSQLstringWhere & ") AND NOT ("
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sExcludeR & "%'"
                            pb_sSQLstringWhere = pb_sSQLstringWhere & ")"

                        Else
                            'ブーリアン検索のみ！(「が無いから)

                            pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sFreeWord & "%'"

                        End If
                    Else
                        '「フレーズ」形式である．

                        pb_sSQLstringWhere = pb_sSQLstringWhere & "("

                        ' An exclusion needs an inner opening parenthesis, so the joined phrases
                        ' can be closed off before ") AND NOT (" and the whole group stays inside
                        ' the outer parentheses.
                        If "" <> sExcludeL Then
                            '「フレーズ」形式だが数値の左辺のみのNOT
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "("
                            'カッコつけ！
                        ElseIf "" <> sExcludeR Then
                            '「フレーズ」形式だが数値の右辺のみのNOT
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "("
                            'カッコつけ！
                        End If

                        '「フレーズ」形式である．
                        pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sPhrase(0) & "%'"

                        ' Only sPhrase(0) to sPhrase(2) are used, joined by sPhraseJoin(0) and
                        ' sPhraseJoin(1); further phrases are ignored. Example: phrases a, b with
                        ' join "or" and sExcludeL x give ((MainIndex.ExamText LIKE '%a%' or
                        ' MainIndex.ExamText LIKE '%b%') AND NOT (MainIndex.ExamText LIKE '%x%')).
                        If sPhrase.Length > 1 Then
                            pb_sSQLstringWhere = pb_sSQLstringWhere & " " & GetPhraseJoinWord(sPhraseJoin(0)) & " MainIndex.ExamText LIKE '%" & sPhrase(1) & "%'"
                        End If
                        If sPhrase.Length > 2 Then
                            pb_sSQLstringWhere = pb_sSQLstringWhere & " " & GetPhraseJoinWord(sPhraseJoin(1)) & " MainIndex.ExamText LIKE '%" & sPhrase(2) & "%'"
                        End If

                        If "" <> sExcludeL Then
                            '「フレーズ」形式だが数値の左辺のみのNOT
                            pb_sSQLstringWhere = pb_sSQLstringWhere & ") AND NOT ("
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sExcludeL & "%'"
                            pb_sSQLstringWhere = pb_sSQLstringWhere & ")"
                        ElseIf "" <> sExcludeR Then
                            '「フレーズ」形式だが数値の右辺のみのNOT
                            pb_sSQLstringWhere = pb_sSQLstringWhere & ") AND NOT ("
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sExcludeR & "%'"
                            pb_sSQLstringWhere = pb_sSQLstringWhere & ")"
                        End If
                        pb_sSQLstringWhere = pb_sSQLstringWhere & ")"

                    End If
                Else
                    ' Without phrase mode and with an empty free word, the exclusion is the whole
                    ' condition, e.g. sExcludeR 2 gives (NOT (MainIndex.ExamText LIKE '%2%')).
                    If "" = sFreeWord Then

                        pb_sSQLstringWhere = pb_sSQLstringWhere & "("
                        If "" <> sExcludeL Then
                            '「フレーズ」形式だが数値の左辺のみのNOT
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "NOT ("
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sExcludeL & "%'"
                            pb_sSQLstringWhere = pb_sSQLstringWhere & ")"
                        ElseIf "" <> sExcludeR Then
                            '「フレーズ」形式だが数値の右辺のみのNOT
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "NOT ("
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sExcludeR & "%'"
                            pb_sSQLstringWhere = pb_sSQLstringWhere & ")"
                        End If
                        pb_sSQLstringWhere = pb_sSQLstringWhere & ")"

                    Else
                        '単語検索である．
                        sWords = Split(sFreeWord, " ", 5, CompareMethod.Text)

                        ' The split used a limit of 5, so the fifth piece keeps the rest of the
                        ' text, spaces included. Every piece, even an empty one from doubled
                        ' spaces, becomes its own LIKE term, and all terms are ANDed. Example: "a
                        ' b" gives (MainIndex.ExamText LIKE '%a%' AND MainIndex.ExamText LIKE
                        ' '%b%'). The exclusion strings are not used on this path.
                        If sWords.Length > 1 Then
                            '単語二つ以上
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "("
                            For l = LBound(sWords) To UBound(sWords) - 1
                                pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sWords(l) & "%' AND "
                            Next
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sWords(UBound(sWords)) & "%')"
                        Else
                            '単語，一つ
                            pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.ExamText LIKE '%" & sFreeWord & "%'"
                        End If

                    End If

                End If

            Case 4
                ' The same escaped free word is tested against BunruiIndex and its aliases _1 to
                ' _7, any match being enough.
                pb_sSQLstringWhere = pb_sSQLstringWhere & "(BunruiIndex.BunruiName LIKE '%" & sFreeWord & "%' OR "
                pb_sSQLstringWhere = pb_sSQLstringWhere & " BunruiIndex_1.BunruiName LIKE '%" & sFreeWord & "%' OR "
                pb_sSQLstringWhere = pb_sSQLstringWhere & " BunruiIndex_2.BunruiName LIKE '%" & sFreeWord & "%' OR "
                pb_sSQLstringWhere = pb_sSQLstringWhere & " BunruiIndex_3.BunruiName LIKE '%" & sFreeWord & "%' OR "
                pb_sSQLstringWhere = pb_sSQLstringWhere & " BunruiIndex_4.BunruiName LIKE '%" & sFreeWord & "%' OR "
                pb_sSQLstringWhere = pb_sSQLstringWhere & " BunruiIndex_5.BunruiName LIKE '%" & sFreeWord & "%' OR "
                pb_sSQLstringWhere = pb_sSQLstringWhere & " BunruiIndex_6.BunruiName LIKE '%" & sFreeWord & "%' OR "
                pb_sSQLstringWhere = pb_sSQLstringWhere & " BunruiIndex_7.BunruiName LIKE '%" & sFreeWord & "%')"
        End Select

        ' MakeBaseSQL runs only after pb_sSQLstringWhere holds the new condition.
        MakeBaseSQL()

    End Sub

    'フレーズ検索のJoin語句{and or not}を確認して返す
    Private Function GetPhraseJoinWord(ByVal sJoin As String) As String
        ' Appending "" turns Nothing into an empty string. Spaces and tabs split the tokens, and
        ' empty entries are dropped, so "  and   not " gives the tokens and, not.
        Dim sTokens() As String = (sJoin & "").Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
        If sTokens.Length = 0 Then
            Throw New ArgumentException("sPhraseJoin")
        End If
        For Each sToken As String In sTokens
            ' UCase$ makes the check case-insensitive. Any token other than AND, OR or NOT, or an
            ' empty input, throws ArgumentException, so only these keywords reach the SQL text.
            Select Case UCase$(sToken)
                Case "AND", "OR", "NOT"
                Case Else
                    Throw New ArgumentException("sPhraseJoin")
            End Select
        Next
        ' The tokens come back joined by single spaces in their original case, e.g. "and not".
        Return Join(sTokens, " ")
    End Function
#End Region

    Public Sub RollbackSQLHistory()

        ' pb_iSearchTreeIndex must already point at a filled slot of pb_sSQLHistory. An index out
        ' of range is not caught here.
        pb_sSQLstring = pb_sSQLHistory(pb_iSearchTreeIndex)
        'Where条件句作成・・・過去SQLの部分
        SetWhereHistory(pb_sSQLstring)

    End Sub

    Public Sub AddSQLhistory()

        ' The new entry goes right after the current position, and ReDim Preserve cuts off
        ' anything beyond it. Example: index 2 on a history of slots 0..5 leaves slots 0..3, with
        ' slot 3 set to the current SQL. The index itself is not advanced here.
        pb_iSQLHistoryCount = pb_iSearchTreeIndex + 1
        ReDim Preserve pb_sSQLHistory(pb_iSQLHistoryCount)

        pb_sSQLHistory(pb_iSQLHistoryCount) = pb_sSQLstring

    End Sub

    Public Sub SetWhereHistory(ByVal sSql As String)

        Dim i As Integer
        Dim j As Integer

        Dim sWork As String

        Try

            ' IndexOf is 0-based but Mid$ is 1-based. Example: in "SELECT * FROM T WHERE a=1 ORDER
            ' BY x", WHERE is at 16 and ORDER at 26, so i is 22 and Mid$(sSql, 22, 4) gives "
            ' a=1", starting with the space after WHERE.
            i = sSql.IndexOf("WHERE")
            i = i + (Len("WHERE") + 1)
            j = sSql.IndexOf("ORDER")

            ' Without "ORDER", j is -1 and the length is negative. Mid$ then throws, the message
            ' box below is shown, and pb_sSQLstringWhere keeps its old value.
            sWork = Mid$(sSql, i, j - i)
            pb_sSQLstringWhere = sWork

        Catch ex As Exception

            MessageBox.Show("(SetWhereHistory)エラー番号：" & Err.Number & vbCrLf & Err.Description, MSGTTL_ERR)

        End Try

    End Sub

    '*******************************************************************************
    '入替える（Grid操作を伴う）
    'グリッドの上にいるものを選んでいる
    'isFrom,isTo = Gridのrow情報！
    'データグリッドの構造とデータセットの構造が違っている
    'icolは入替列の数をいれる・・・最終：最後の行****に移動するため該当列無し(1から始まる)
    '仕様
    '選択されたレコードをいったん識別してグリッドを構築しなおす
    Public Sub SwapRecord(ByVal iFrom As Integer, ByVal iTo As Integer, ByRef grdData As clsDataGridEx, ByVal iCol As Integer)
        ' Moves row iFrom of the bound DataTable to position iTo and shifts the rows between by
        ' one. Grid row numbers are used directly as DataTable row indexes.
        Dim dst As DataSet
        Dim dtb As DataTable
        Dim i As Integer
        Dim j As Integer
        Dim sWork() As String

        '列の数を数える???指定する！
        dst = grdData.DataSource
        ' DataSource is taken as a DataSet and DataMember names its table. These lines run before
        ' the Try, so a failure here is not caught by this method.
        dtb = dst.Tables(grdData.DataMember)

        Try
            'From = Targetの時は処理無し！
            If iFrom = iTo Then
                Exit Sub
            End If

            ' ReDim sWork(iCol) gives iCol + 1 slots, so columns 0 through iCol are moved and any
            ' later columns stay where they are.
            ReDim sWork(iCol)

            For j = LBound(sWork) To UBound(sWork)
                ' Values are stored as strings: appending "" turns every cell, including empty
                ' ones, into text before it is written back.
                sWork(j) = dtb.Rows(iFrom).Item(j) & ""
            Next

            If iTo < iFrom Then

                ' Moving up, the loop runs from iFrom - 1 downward, so each row is copied one
                ' place down before it is overwritten. Example: iFrom 3 and iTo 1 turn rows A, B,
                ' C, D into A, D, B, C.
                For i = iFrom - 1 To iTo Step -1
                    For j = LBound(sWork) To UBound(sWork)
                        dtb.Rows(i + 1).Item(j) = dtb.Rows(i).Item(j) & ""
                    Next
                Next

            Else
                ' Moving down, the loop runs upward for the same reason. Example: iFrom 1 and iTo
                ' 3 turn rows A, B, C, D into A, C, D, B.
                For i = iFrom + 1 To iTo
                    For j = LBound(sWork) To UBound(sWork)
                        dtb.Rows(i - 1).Item(j) = dtb.Rows(i).Item(j) & ""
                    Next
                Next

            End If

            ' The saved iFrom row fills the slot at iTo, which the shift has left free.
            For j = LBound(sWork) To UBound(sWork)
                dtb.Rows(iTo).Item(j) = sWork(j)
            Next

            Exit Sub
        Catch ex As Exception
            MessageBox.Show("mdlCommon:SwapRecord：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '********************************************
    'Gridの指定位置の値を戻す
    '引数　データグリッド
    '        行
    '        数：最初の（一行目）の列を0にします．
    '        数：指定された値がDB内部情報なのか，文字列なのかは関数外部．
    '戻る値　文字列
    '2003/09/30追加
    Public Function GetStringFromDataGrid(ByVal oDataGrid As clsDataGridEx, ByVal iRow As Integer, ByVal iCol As Integer) As String


        ' The empty result is set first, so a caught exception still returns "".
        GetStringFromDataGrid = ""

        Try
            ' iCol counts from 0 for the first column. Concatenating "" gives "" for an empty cell
            ' and a string otherwise.
            Dim s As String
            '末尾が&?にならないと文字列化されないため接続しておくこと
            s = oDataGrid.Item(iRow, iCol) & ""
            GetStringFromDataGrid = s

        Catch ex As Exception
            MessageBox.Show("(GetStringFromDataGrid)エラー番号：" & Err.Number & vbCrLf & Err.Description, MSGTTL_ERR)
        End Try

    End Function
End Module
