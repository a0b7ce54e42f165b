Imports System.IO

''' <summary>
''' The rules that the jobs rest on: splitting a command, language lines and the build checks.
''' </summary>
Public Class RuleTests
    <Fact>
    Public Sub CommandLinesLoseTheirQuotesAndSplitAfterTheExtension()
        ' The surrounding quotes are dropped and the switch after them stays, so a quoted path
        ' that holds a space comes back as one plain line.
        Assert.Equal("C:\a b\x.exe /s", ConvertCommandLine("""C:\a b\x.exe"" /s"))
        Assert.Equal("C:\Tools\app.exe", GetCommandLineFileName("""C:\Tools\app.exe"" /min"))
        Assert.Equal(" /min", GetCommandLineAttributes("""C:\Tools\app.exe"" /min"))
        ' "/usr/bin/tool -q" has no extension, so the whole line is expected as the file name and
        ' the attributes come back empty. The split happens only after an extension such as
        ' ".exe".
        Assert.Equal("/usr/bin/tool -q", GetCommandLineFileName("/usr/bin/tool -q"))
        Assert.Equal("", GetCommandLineAttributes("/usr/bin/tool -q"))
        ' Every space is expected to go, the inner ones too.
        Assert.Equal("RunNow", DelSpace("  Run  Now "))
    End Sub

    <Fact>
    Public Sub LanguageLinesAreFoundByTheirKey()
        Dim Language = Path.GetTempFileName()
        File.WriteAllLines(Language, {"btnEdit=Edit", "btnEditOK=Save", "errText=One, two"})
        Assert.Equal("Edit", CutStr(FindStr(Language, "btnEdit"), "btnEdit"))
        ' The key is asked for as "btnEditok" but the "btnEditOK" line is returned, so the lookup
        ' ignores case.
        Assert.Equal("Save", CutStr(FindStr(Language, "btnEditok"), "btnEditOK"))
        ' The value is cut at the comma, so only "One" is kept.
        Assert.Equal("One", CutStr(FindStr(Language, "errText"), "errText"))
        Assert.Equal("", FindStr(Language, "btnMissing"))
        ' A key that isn't found gives an empty string from FindStr, while CutStr on empty input
        ' gives Nothing.
        Assert.Null(CutStr("", "btnMissing"))
        Dim Missing As String = Nothing
        ' The missing file is read on a thread of its own with a 10-second limit, so a read that
        ' hangs fails the test instead of stalling the run. Missing stays Nothing unless FindStr
        ' returns.
        Dim Reader As New Threading.Thread(Sub() Missing = FindStr(Language & ".missing", "btnEdit"))
        Reader.Start()
        If Not Reader.Join(10000) Then Reader.Abort()
        Assert.Equal("", Missing)
    End Sub

    <Fact>
    Public Sub OnlyBuildThreeIsThisUsersAndANewerMachineBuildAsks()
        ' Seed writes Build 3 under HKCU, which CheckUser accepts. A value of 2, or no settings
        ' key at all, makes it false.
        Seed("HKCURun")
        StartMain()
        Assert.True(CheckUser())
        Values(Registry.CurrentUser, SettingsKey, "Build", "2")
        Assert.False(CheckUser())
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey)
        Assert.False(CheckUser())

        ' With no machine settings, or a machine Build equal to 3, CheckVersion passes with no
        ' message box. Build 4 under HKLM fails it and leaves LANG_ERR_VERSION as the only text
        ' the message boxes caught.
        Registry.LocalMachine.DeleteSubKeyTree(SettingsKey)
        Assert.True(CheckVersion())
        Assert.Equal("", Messages)
        Values(Registry.LocalMachine, SettingsKey, "Build", "3")
        Assert.True(CheckVersion())
        Assert.Equal("", Messages)
        Values(Registry.LocalMachine, SettingsKey, "Build", "4")
        Assert.False(CheckVersion())
        Assert.Equal(LANG_ERR_VERSION, Messages)
    End Sub
End Class
