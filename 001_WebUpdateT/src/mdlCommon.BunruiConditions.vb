' Builds the shared WHERE-clause text pb_sSQLstringWhere from arrays of classification codes,
' testing each code against the eight columns MainIndex.Bunrui1 through Bunrui8. Each public
' builder appends " AND " if the text already holds a condition, then " NOT" on request, then one
' parenthesised group per code joined by OR, and finally calls MakeBaseSQL. A code matches either
' exactly, through MakeJokenBunrui2, or by its leading digits when its trailing digits are zeros.
' MakeJokenBunrui takes that depth from the caller's iCase, while MakeJokenBunruiNew infers it
' from the count of trailing zeros. Neither builder ever clears pb_sSQLstringWhere, so a fresh
' condition needs it emptied before the first call.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Cryptography


Module mdlCommon      'モジュール名の設定
#Region "定数"
'定数
    Public Const JK_PHRASE_OR As String = "OR"              '条件文にORを入れるときに使用
#End Region
  
#Region "モジュール変数"
    ''' <summary>
    ''' Accumulates across calls. Each builder only appends to it, so conditions from earlier calls
    ''' are kept and combined with AND.
    ''' </summary>
    Public pb_sSQLstringWhere As String                 '検索条件(汎用)

#End Region

    '
    '分類指定文字列生成(作り直し
    Public Sub MakeJokenBunrui(ByRef sCode() As String, ByRef iCase As Integer, ByRef bNot As Boolean)
        ' Appends one OR-list for every element of sCode. iCase picks the level: 1 tests the first
        ' character, 2 tests the first two characters, and 3 always compares the whole code.
        Dim iStart As Integer
        Dim i As Integer
        Dim sKey As String
        Dim sKey1 As String
        Dim sKey2 As String
        Dim sCode1 As String
        Dim sCode2 As String
        ' Joins this list to any condition already built, so separate calls combine as AND.
        If pb_sSQLstringWhere <> "" Then                            '何か入っていたら・・・ 
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "       '条件指定の先頭に" AND "を追加
        End If
        ' With iStart = 1, case 1 compares 1 leading character and checks the last 3 against
        ' sKey1, and case 2 compares 2 leading characters and checks the last 2 against sKey2.
        iStart = 1
        sKey1 = "000"
        sKey2 = "00"
        ' Comes before both the optional outer parenthesis and each group's own parenthesis, so
        ' NOT always negates the whole list, whether it holds one code or several.
        If bNot = True Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & " NOT"
        End If
        ' Outer parentheses are added only when the array has more than one element (UBound above
        ' 0 for a zero-based array). A single group is already parenthesised.
        If 0 < UBound(sCode) Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & "("         '括弧を追加
        End If
        For i = LBound(sCode) To UBound(sCode)
            Select Case iCase
                Case 1          '大分類
                    ' Example: "3000" ends in "000", so each column is tested with
                    ' LEFT(MainIndex.BunruiN,1)=3. "3100" does not end in "000" and falls through
                    ' to an exact match.
                    If Right(sCode(i), 4 - iStart) = sKey1 Then
                        pb_sSQLstringWhere = pb_sSQLstringWhere _
                                            & "(  (NOT ISNULL(MainIndex.Bunrui1))AND LEFT(MainIndex.Bunrui1," & iStart & ")=" & Left(sCode(i), iStart) _
                                            & " OR(NOT ISNULL(MainIndex.Bunrui2))AND LEFT(MainIndex.Bunrui2," & iStart & ")=" & Left(sCode(i), iStart) _
                                            & " OR(NOT ISNULL(MainIndex.Bunrui3))AND LEFT(MainIndex.Bunrui3," & iStart & ")=" & Left(sCode(i), iStart) _
                                            & " OR(NOT ISNULL(MainIndex.Bunrui4))AND LEFT(MainIndex.Bunrui4," & iStart & ")=" & Left(sCode(i), iStart) _
                                            & " OR(NOT ISNULL(MainIndex.Bunrui5))AND LEFT(MainIndex.Bunrui5," & iStart & ")=" & Left(sCode(i), iStart) _
                                            & " OR(NOT ISNULL(MainIndex.Bunrui6))AND LEFT(MainIndex.Bunrui6," & iStart & ")=" & Left(sCode(i), iStart) _
                                            & " OR(NOT ISNULL(MainIndex.Bunrui7))AND LEFT(MainIndex.Bunrui7," & iStart & ")=" & Left(sCode(i), iStart) _
                                            & " OR(NOT ISNULL(MainIndex.Bunrui8))AND LEFT(MainIndex.Bunrui8," & iStart & ")=" & Left(sCode(i), iStart) & ")"
                    Else
                        ' The code is not a top-level code, so it must equal a column value
                        ' exactly.
                        Call MakeJokenBunrui2(sCode(i))
                    End If
                Case 2          '中分類
                    ' Example: "3100" ends in "00", so the test becomes
                    ' LEFT(MainIndex.BunruiN,2)=31. "3120" is matched exactly instead.
                    If Right(sCode(i), 4 - (iStart + 1)) = sKey2 Then
                        pb_sSQLstringWhere = pb_sSQLstringWhere _
                                             & "(  (NOT ISNULL(MainIndex.Bunrui1))AND LEFT(MainIndex.Bunrui1," & (iStart + 1) & ")=" & Left(sCode(i), (iStart + 1)) _
                                             & " OR(NOT ISNULL(MainIndex.Bunrui2))AND LEFT(MainIndex.Bunrui2," & (iStart + 1) & ")=" & Left(sCode(i), (iStart + 1)) _
                                             & " OR(NOT ISNULL(MainIndex.Bunrui3))AND LEFT(MainIndex.Bunrui3," & (iStart + 1) & ")=" & Left(sCode(i), (iStart + 1)) _
                                             & " OR(NOT ISNULL(MainIndex.Bunrui4))AND LEFT(MainIndex.Bunrui4," & (iStart + 1) & ")=" & Left(sCode(i), (iStart + 1)) _
                                             & " OR(NOT ISNULL(MainIndex.Bunrui5))AND LEFT(MainIndex.Bunrui5," & (iStart + 1) & ")=" & Left(sCode(i), (iStart + 1)) _
                                             & " OR(NOT ISNULL(MainIndex.Bunrui6))AND LEFT(MainIndex.Bunrui6," & (iStart + 1) & ")=" & Left(sCode(i), (iStart + 1)) _
                                             & " OR(NOT ISNULL(MainIndex.Bunrui7))AND LEFT(MainIndex.Bunrui7," & (iStart + 1) & ")=" & Left(sCode(i), (iStart + 1)) _
                                             & " OR(NOT ISNULL(MainIndex.Bunrui8))AND LEFT(MainIndex.Bunrui8," & (iStart + 1) & ")=" & Left(sCode(i), (iStart + 1)) & ")"
                    Else
                        Call MakeJokenBunrui2(sCode(i))
                    End If
                Case 3          '小分類
                    ' At this level the code is never shortened.
                    Call MakeJokenBunrui2(sCode(i))
            End Select
            ' The separator goes between elements only, so the last group is not followed by a
            ' dangling OR.
            If i < UBound(sCode) Then                               '最終じゃなかったら・・・
                pb_sSQLstringWhere = pb_sSQLstringWhere & JK_PHRASE_OR '"OR"を追加
            End If
        Next i
        If 0 < UBound(sCode) Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & ")"         '括弧を追加
        End If
        ' Called only after the list and its closing parenthesis are complete, so MakeBaseSQL sees
        ' a finished condition.
        Call MakeBaseSQL()
    End Sub
    ''' <summary>
    ''' Appends one exact-match group for a single code. AND binds tighter than OR, so each "NOT
    ''' ISNULL … AND … =" pair forms one alternative, and the outer parentheses keep the eight
    ''' alternatives together against the surrounding OR and NOT. The code is inserted without
    ''' quotes, so it reaches the SQL as a bare literal.
    ''' </summary>
    Private Sub MakeJokenBunrui2(ByRef sCode As String)
        pb_sSQLstringWhere = pb_sSQLstringWhere & _
                        "(  (NOT ISNULL(MainIndex.Bunrui1))AND MainIndex.Bunrui1=" & sCode
        pb_sSQLstringWhere = pb_sSQLstringWhere & _
                        " OR(NOT ISNULL(MainIndex.Bunrui2))AND MainIndex.Bunrui2=" & sCode
        pb_sSQLstringWhere = pb_sSQLstringWhere & _
                        " OR(NOT ISNULL(MainIndex.Bunrui3))AND MainIndex.Bunrui3=" & sCode
        pb_sSQLstringWhere = pb_sSQLstringWhere & _
                        " OR(NOT ISNULL(MainIndex.Bunrui4))AND MainIndex.Bunrui4=" & sCode
        pb_sSQLstringWhere = pb_sSQLstringWhere & _
                        " OR(NOT ISNULL(MainIndex.Bunrui5))AND MainIndex.Bunrui5=" & sCode
        pb_sSQLstringWhere = pb_sSQLstringWhere & _
                        " OR(NOT ISNULL(MainIndex.Bunrui6))AND MainIndex.Bunrui6=" & sCode
        pb_sSQLstringWhere = pb_sSQLstringWhere & _
                        " OR(NOT ISNULL(MainIndex.Bunrui7))AND MainIndex.Bunrui7=" & sCode
        pb_sSQLstringWhere = pb_sSQLstringWhere & _
                        " OR(NOT ISNULL(MainIndex.Bunrui8))AND MainIndex.Bunrui8=" & sCode & ")"
    End Sub

    ''' <summary>
    ''' Works like MakeJokenBunrui but has no level argument. The prefix length comes from how many
    ''' trailing zeros each code has.
    ''' </summary>
    Public Sub MakeJokenBunruiNew(ByRef sCode() As String, ByRef bNot As Boolean)
        Dim i As Integer

        If pb_sSQLstringWhere <> "" Then                            '何か入っていたら・・・ 
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "       '条件指定の先頭に" AND "を追加
        End If
        If bNot = True Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & " NOT"
        End If
        If 0 < UBound(sCode) Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & "("         '括弧を追加
        End If
        ' Each element adds exactly one parenthesised group, so the OR separators and the outer
        ' parentheses stay balanced.
        For i = LBound(sCode) To UBound(sCode)
            ' The longest run of zeros is checked first. Otherwise "10000" would also satisfy the
            ' shorter checks and be matched on too many leading digits.
            If Right(sCode(i), 4) = "0000" Then
                pb_sSQLstringWhere = pb_sSQLstringWhere _
                                    & "(  (NOT ISNULL(MainIndex.Bunrui1))AND LEFT(MainIndex.Bunrui1,1)=" & Left(sCode(i), 1) _
                                    & " OR(NOT ISNULL(MainIndex.Bunrui2))AND LEFT(MainIndex.Bunrui2,1)=" & Left(sCode(i), 1) _
                                    & " OR(NOT ISNULL(MainIndex.Bunrui3))AND LEFT(MainIndex.Bunrui3,1)=" & Left(sCode(i), 1) _
                                    & " OR(NOT ISNULL(MainIndex.Bunrui4))AND LEFT(MainIndex.Bunrui4,1)=" & Left(sCode(i), 1) _
                                    & " OR(NOT ISNULL(MainIndex.Bunrui5))AND LEFT(MainIndex.Bunrui5,1)=" & Left(sCode(i), 1) _
                                    & " OR(NOT ISNULL(MainIndex.Bunrui6))AND LEFT(MainIndex.Bunrui6,1)=" & Left(sCode(i), 1) _
                                    & " OR(NOT ISNULL(MainIndex.Bunrui7))AND LEFT(MainIndex.Bunrui7,1)=" & Left(sCode(i), 1) _
                                    & " OR(NOT ISNULL(MainIndex.Bunrui8))AND LEFT(MainIndex.Bunrui8,1)=" & Left(sCode(i), 1) & ")"
            ElseIf Right(sCode(i), 3) = "000" Then
                ' Example: "12000" fails the "0000" check but ends in "000", so the test is
                ' LEFT(MainIndex.BunruiN,2)=12.
                pb_sSQLstringWhere = pb_sSQLstringWhere _
                                     & "(  (NOT ISNULL(MainIndex.Bunrui1))AND LEFT(MainIndex.Bunrui1,2)=" & Left(sCode(i), 2) _
                                     & " OR(NOT ISNULL(MainIndex.Bunrui2))AND LEFT(MainIndex.Bunrui2,2)=" & Left(sCode(i), 2) _
                                     & " OR(NOT ISNULL(MainIndex.Bunrui3))AND LEFT(MainIndex.Bunrui3,2)=" & Left(sCode(i), 2) _
                                     & " OR(NOT ISNULL(MainIndex.Bunrui4))AND LEFT(MainIndex.Bunrui4,2)=" & Left(sCode(i), 2) _
                                     & " OR(NOT ISNULL(MainIndex.Bunrui5))AND LEFT(MainIndex.Bunrui5,2)=" & Left(sCode(i), 2) _
                                     & " OR(NOT ISNULL(MainIndex.Bunrui6))AND LEFT(MainIndex.Bunrui6,2)=" & Left(sCode(i), 2) _
                                     & " OR(NOT ISNULL(MainIndex.Bunrui7))AND LEFT(MainIndex.Bunrui7,2)=" & Left(sCode(i), 2) _
                                     & " OR(NOT ISNULL(MainIndex.Bunrui8))AND LEFT(MainIndex.Bunrui8,2)=" & Left(sCode(i), 2) & ")"
            ElseIf Right(sCode(i), 2) = "00" Then
                ' Example: "12300" ends in "00", so the test becomes
                ' LEFT(MainIndex.BunruiN,3)=123.
                pb_sSQLstringWhere = pb_sSQLstringWhere _
                        & "(  (NOT ISNULL(MainIndex.Bunrui1))AND LEFT(MainIndex.Bunrui1,3)=" & Left(sCode(i), 3) _
                        & " OR(NOT ISNULL(MainIndex.Bunrui2))AND LEFT(MainIndex.Bunrui2,3)=" & Left(sCode(i), 3) _
                        & " OR(NOT ISNULL(MainIndex.Bunrui3))AND LEFT(MainIndex.Bunrui3,3)=" & Left(sCode(i), 3) _
                        & " OR(NOT ISNULL(MainIndex.Bunrui4))AND LEFT(MainIndex.Bunrui4,3)=" & Left(sCode(i), 3) _
                        & " OR(NOT ISNULL(MainIndex.Bunrui5))AND LEFT(MainIndex.Bunrui5,3)=" & Left(sCode(i), 3) _
                        & " OR(NOT ISNULL(MainIndex.Bunrui6))AND LEFT(MainIndex.Bunrui6,3)=" & Left(sCode(i), 3) _
                        & " OR(NOT ISNULL(MainIndex.Bunrui7))AND LEFT(MainIndex.Bunrui7,3)=" & Left(sCode(i), 3) _
                        & " OR(NOT ISNULL(MainIndex.Bunrui8))AND LEFT(MainIndex.Bunrui8,3)=" & Left(sCode(i), 3) & ")"
            ElseIf Right(sCode(i), 1) = "0" Then
                ' Example: "12340" ends in a single "0", so the test becomes
                ' LEFT(MainIndex.BunruiN,4)=1234.
                pb_sSQLstringWhere = pb_sSQLstringWhere _
                        & "(  (NOT ISNULL(MainIndex.Bunrui1))AND LEFT(MainIndex.Bunrui1,4)=" & Left(sCode(i), 4) _
                        & " OR(NOT ISNULL(MainIndex.Bunrui2))AND LEFT(MainIndex.Bunrui2,4)=" & Left(sCode(i), 4) _
                        & " OR(NOT ISNULL(MainIndex.Bunrui3))AND LEFT(MainIndex.Bunrui3,4)=" & Left(sCode(i), 4) _
                        & " OR(NOT ISNULL(MainIndex.Bunrui4))AND LEFT(MainIndex.Bunrui4,4)=" & Left(sCode(i), 4) _
                  & " OR(NOT ISNULL(MainIndex.Bunrui5))AND LEFT(MainIndex.Bunrui5,4)=" & Left(sCode(i), 4) _
                  & " OR(NOT ISNULL(MainIndex.Bunrui6))AND LEFT(MainIndex.Bunrui6,4)=" & Left(sCode(i), 4) _
                  & " OR(NOT ISNULL(MainIndex.Bunrui7))AND LEFT(MainIndex.Bunrui7,4)=" & Left(sCode(i), 4) _
                  & " OR(NOT ISNULL(MainIndex.Bunrui8))AND LEFT(MainIndex.Bunrui8,4)=" & Left(sCode(i), 4) & ")"

            Else
                ' No trailing zero, for example "12345", so every column is compared with the
                ' whole code. This inlines the same text that MakeJokenBunrui2 builds.
                pb_sSQLstringWhere = pb_sSQLstringWhere & _
                                "(  (NOT ISNULL(MainIndex.Bunrui1))AND MainIndex.Bunrui1=" & sCode(i)
                pb_sSQLstringWhere = pb_sSQLstringWhere & _
                                " OR(NOT ISNULL(MainIndex.Bunrui2))AND MainIndex.Bunrui2=" & sCode(i)
                pb_sSQLstringWhere = pb_sSQLstringWhere & _
                                " OR(NOT ISNULL(MainIndex.Bunrui3))AND MainIndex.Bunrui3=" & sCode(i)
                pb_sSQLstringWhere = pb_sSQLstringWhere & _
                                " OR(NOT ISNULL(MainIndex.Bunrui4))AND MainIndex.Bunrui4=" & sCode(i)
                pb_sSQLstringWhere = pb_sSQLstringWhere & _
                                " OR(NOT ISNULL(MainIndex.Bunrui5))AND MainIndex.Bunrui5=" & sCode(i)
                pb_sSQLstringWhere = pb_sSQLstringWhere & _
                                " OR(NOT ISNULL(MainIndex.Bunrui6))AND MainIndex.Bunrui6=" & sCode(i)
                pb_sSQLstringWhere = pb_sSQLstringWhere & _
                                " OR(NOT ISNULL(MainIndex.Bunrui7))AND MainIndex.Bunrui7=" & sCode(i)
                pb_sSQLstringWhere = pb_sSQLstringWhere & _
                                " OR(NOT ISNULL(MainIndex.Bunrui8))AND MainIndex.Bunrui8=" & sCode(i) & ")"
            End If

            ' An OR is placed between groups only, never after the last one.
            If i < UBound(sCode) Then                               '最終じゃなかったら・・・
                pb_sSQLstringWhere = pb_sSQLstringWhere & JK_PHRASE_OR '"OR"を追加
            End If
        Next i
        If 0 < UBound(sCode) Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & ")"         '括弧を追加
        End If
        ' As in MakeJokenBunrui, this runs once the condition text is fully closed.
        Call MakeBaseSQL()
    End Sub
End Module
