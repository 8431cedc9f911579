Option Strict Off

Imports System.Reflection
Imports System.Runtime.Serialization
Imports Xunit
Imports WebUpdateT

' The program's Jet SQL on SQLite files made from the shipped schemas, through the OleDb stand-in.
Public Class DatabaseTests

    ''' <summary>
    ''' Private instance methods are reached by reflection, and an exception thrown inside them
    ''' arrives wrapped in TargetInvocationException.
    ''' </summary>
    Private Shared Function CallForm(ByVal f As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(frmWebUpdate).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    <Fact>
    Public Sub UpdateLog_AddUpdateLogThenHistory_ReadsDatesBackNewestDayFirst()
        ' The form is made without running its constructor, so only fields set here hold values.
        ' The log path points at a fresh database holding one 2016 row.
        Dim f As Object = FormatterServices.GetUninitializedObject(GetType(frmWebUpdate))
        GetType(frmWebUpdate).GetField("pv_sLogFillName", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, _
            NewDb("db/UpdateLog_T.sql", "INSERT INTO WebUpdateLog VALUES (2016,1,'2016-05-01 00:00:00','old.pdf','2016-05-02 08:00:00','old',1,1,0)"))
        For Each iID As Integer In {9, 8}
            ' The padded text with an apostrophe checks quoting in the insert and trimming on
            ' read, and it is expected back as it's.
            Assert.Equal("", CallForm(f, "AddUpdateLog", New UPDATE_LOG With {.iXamYear = 2017, .iID = iID, .dDate = #4/3/2017#, _
                .sFileName = "Index.mdb", .sText = " it's ", .iPriority = 2, .iVersion = 1, .iRelease = 0}))
        Next

        Assert.Equal("", CallForm(f, "Get_AllDataLogMDB", 1))
        ' Both new rows are stamped with today's update date rather than dDate, and they come
        ' before the 2016 row.
        Assert.Equal({8, 9, 1}, strctUpdateLog.Select(Function(l) l.iID))
        Assert.Equal(#4/3/2017#, strctUpdateLog(0).dDate)
        Assert.Equal(Today, strctUpdateLog(0).dUpdDate.Date)
        Assert.Equal("it's", strctUpdateLog(0).sText)
        Assert.Equal(#5/2/2016 8:00:00 AM#, strctUpdateLog(2).dUpdDate)
    End Sub

    ' TOP, a #date# literal against stored dates and a LIKE class in the update index's query.
    <Fact>
    Public Sub UpdateIndex_NewestDateQuery_HonoursTopDateLiteralAndLikeClass()
        Dim sDb As String = NewDb("db/WebUpdate_T.sql", "INSERT INTO WebUpdate (ID,Date,Year,FileName) VALUES " & _
            "(1,'2017-04-01 00:00:00',2017,'a.pdf'),(2,'2017-04-02 00:00:00',0,'b.mdb'),(6,'2017-04-02 00:00:00',2017,'setup.EXE'),(5,'2017-04-03 10:00:00',2017,'c.txt')")
        ' All four rows pass the year test. ID 5 fails the date literal and setup.EXE fails the
        ' case-insensitive class, leaving 4/1 with MAX 1 and 4/2 with MAX 2, so TOP 1 gives ID 2.
        Dim t As DataTable = Fill(sDb, "SELECT TOP 1 MAX(ID),Date FROM WebUpdate WHERE Year IN(0,2017) AND Date < #2017/04/03#" & _
            " AND FileName NOT LIKE '%.[eE][xX][eE]' GROUP BY Date ORDER BY MAX(ID) DESC")
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(2L, CLng(t.Rows(0)(0)))
        Assert.Equal(#4/2/2017#, t.Rows(0)("Date"))
    End Sub

    ' The search SQL mdlCommon builds: the saved query's Table.Column names, a user word with
    ' LIKE escapes ([[] [%]), LEFT/RIGHT of numbers compared with numbers, and True.
    <Fact>
    Public Sub SearchSql_BuiltByMakeJoken_FindsOnlyTheMatchingQuestion()
        ' Row 2 differs in Bunrui1, row 3 in ExamText, row 4 in FileID and row 5 in DocExistCode,
        ' so only row 1 should meet every condition.
        pb_sIndexFilePath = NewDb("../002_Xam17TS/db/IndexTbl_T.sql", "INSERT INTO MainIndex (FileID,DaimonID,NendoCode,DocExistCode,Bunrui1,ExamText) VALUES " & _
            "(1234135,1,2017,1,3100,'x a[1]% y'),(1234135,2,2017,1,2100,'x a[1]% y'),(1234135,3,2017,1,3100,'a[1]x'),(1234145,1,2017,1,3100,'a[1]%'),(1234135,4,2017,0,3100,'a[1]%')")
        pb_sMappingNameTbl1 = {"ﾁｪｯｸ", "新着", "編集", "解答", "年度", "校種", "県名", "大学", "学部学科", "日程", "大問", "分類１", "分類２", "分類３", "分類４", _
            "分類５", "分類６", "分類７", "分類８", "難易度", "解答方式", "メモ", "問題ｺｰﾄﾞ", "CommonNo", "NyushiInfo", "FileID", "検索条件"}
        strctMySubject.b2017 = True
        InitSQL()
        MakeJokenNendo(2017)
        ' Row 3 holds a[1] followed by x, so it drops out only if the brackets and % are matched
        ' as literal characters.
        MakeJokenWord(3, "a[1]%")
        MakeJokenBunruiNew({"3100"}, False)
        MakeJokenHensyuUmu(True)

        Dim t As DataTable = Fill(pb_sIndexFilePath, pb_sSQLstring)
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal({1234135, 1}, {CInt(t.Rows(0)("FileID")), CInt(t.Rows(0)("大問"))})
    End Sub

End Class
