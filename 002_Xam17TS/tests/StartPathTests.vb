Imports System.IO
Imports Microsoft.Win32
Imports Xunit
Imports Xam17T_S

' The start path: the subject's settings read from an install laid out in a registry of its own.
Public Class StartPathTests

    <Fact>
    Public Sub Set_SubjectCode_ReadsTheInstallOfEarth()
        Dim sRoot As String = Path.Combine(Path.GetTempPath(), "xam17ts-tests")
        Dim sKey As String = "HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\Earth"
        ' Mono keeps HKLM under MONO_REGISTRY_PATH, read on first use: the machine's own stays
        ' untouched. Mono writes it back at exit, so the folder stays.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(sRoot, "registry"))
        Directory.CreateDirectory(Path.Combine(sRoot, "Data16"))
        Registry.SetValue(sKey, "InstallDir", Path.Combine(sRoot, "Install"))
        Registry.SetValue(sKey, "DatabaseDir", Path.Combine(sRoot, "Database"))
        Registry.SetValue(sKey, "DataDir16", Path.Combine(sRoot, "Data16"))
        Registry.SetValue(sKey, "DataDir17", Path.Combine(sRoot, "Data17"))
        Registry.SetValue(sKey & "\INFO", "INSTDATE", "2017/04/01 10:00:00")

        Set_SubjectCode()

        Assert.Equal("地学", strctMySubject.sSubjectNameJP)
        Assert.Equal(Path.Combine(sRoot, "Database"), strctMySubject.sDatabaseDir)
        Assert.Equal(Path.Combine(sRoot, "Data16"), strctMySubject.sDataDir(16))
        Assert.False(pb_bRefNone2016)
        Assert.True(pb_bRefNone2017)
        Assert.Equal(#4/1/2017 10:00:00 AM#, strctMySubject.dtInstallDate)
    End Sub

End Class
