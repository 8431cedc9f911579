Option Strict Off
Option Explicit On

Imports Microsoft.Win32

' The members of mdlCommon that its pieces and the forms use and that no piece declared.
Partial Module mdlCommon

    Public Declare Function IsUserAnAdmin Lib "shell32.dll" () As Boolean

    Public Const PROJECT_NAME As String = "Xam2017"

    'Webアップデート：スプラッシュの中止要求、自動アップデート、次回から表示しない
    Public pb_bRequestSkip As Boolean
    Public pb_bAutoUpdate As Boolean
    Public pb_bNoAlert As Boolean

    '優先度（1～4）の表示文字列
    Public pb_sPriorityText() As String = {"★", "★★", "★★★", "★★★★"}

    'アップデート履歴
    Public strctUpdateLog() As UPDATE_LOG

    '参照できない年度のデータフォルダ
    Public pb_bRefNone2000, pb_bRefNone2001, pb_bRefNone2002, pb_bRefNone2003, pb_bRefNone2004, pb_bRefNone2005 As Boolean
    Public pb_bRefNone2006, pb_bRefNone2007, pb_bRefNone2008, pb_bRefNone2009, pb_bRefNone2010, pb_bRefNone2011 As Boolean
    Public pb_bRefNone2012, pb_bRefNone2013, pb_bRefNone2014, pb_bRefNone2015, pb_bRefNone2016, pb_bRefNone2017 As Boolean

    ''' <summary>
    ''' The separator to put between a folder (or URL) and a name: "" when it already ends with one.
    ''' </summary>
    Public Function IsAppendSeparator(ByVal sPath As String) As String
        If sPath.EndsWith("\") Or sPath.EndsWith("/") Then Return ""
        Return IO.Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' Records the time of this update as HKCU WebUpdateTime, read back by Get_NewestDataUpdateMDB.
    ''' </summary>
    Public Sub RecordWebUpdateTime()
        SetRegValue("WebUpdateTime", Format(Now, "yyyy/MM/dd HH:mm:ss"))
    End Sub

    ''' <summary>
    ''' Records the automatic update mode (0 day, 1 week, 2 month, 3 manual) as HKCU WebUpdateMode.
    ''' </summary>
    Public Sub RecordWebUpdateMode(ByVal iMode As Integer)
        SetRegValue("WebUpdateMode", CStr(iMode))
        strctMySubject.iUpdateMode = iMode
    End Sub

End Module
