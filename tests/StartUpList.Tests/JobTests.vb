Imports System.IO

''' <summary>
''' New, Edit, Run now, Refresh, Settings, language, Control Panel icon and About, through the
''' program's own forms.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' Relative key path, opened here under Registry.CurrentUser, so it names the per-user Run list
    ''' that every test in this class starts on.
    ''' </summary>
    Const Run As String = CurrentVersion & "\Run"

    ''' <summary>
    ''' Writes two live values before the main form starts, Alpha with an argument and Beta without,
    ''' so the first list shows those two rows; the count of 3 asserted after New rests on them.
    ''' </summary>
    Private Function StartWithUserRun() As frmMain
        Seed("HKCURun")
        Values(Registry.CurrentUser, Run, "Alpha", "/bin/alpha -a", "Beta", "/bin/beta")
        Return StartMain()
    End Function

    <Fact>
    Public Sub NewWritesTheEntryAndRefusesAnEmptyNameOrPath()
        Dim Main = StartWithUserRun()
        Dim NewEntry = StartUp_List.My.MyProject.Forms.frmNew
        ' OK with a path but no name must refuse, leaving only LANG_ERR_NEWNAME in Messages.
        NewEntry.txtPath.Text = "/usr/bin/tool"
        Handler(NewEntry, "btnOK_Click", EventArgs.Empty)
        Assert.Equal(LANG_ERR_NEWNAME, Messages)
        NewEntry.txtName.Text = "Tool"
        NewEntry.txtPath.Text = ""
        Handler(NewEntry, "btnOK_Click", EventArgs.Empty)
        ' Messages keeps every text shown since start, so the second refusal appends
        ' LANG_ERR_NEWPATH to the first one; nothing reaches the Run key.
        Assert.Equal(LANG_ERR_NEWNAME & LANG_ERR_NEWPATH, Messages)
        Assert.Null(Value(Registry.CurrentUser, Run, "Tool"))

        NewEntry.txtPath.Text = "/usr/bin/tool -q"
        ' Browse must leave the typed path, arguments included, as it was.
        Handler(NewEntry, "btnBrowse_Click", EventArgs.Empty)
        Assert.Equal("/usr/bin/tool -q", NewEntry.txtPath.Text)
        Handler(NewEntry, "btnOK_Click", EventArgs.Empty)
        ' The name becomes the value name and the whole path text, arguments included, becomes its
        ' data; the row count of 3 (two seeded plus Tool) shows the list was reloaded.
        Assert.Equal("/usr/bin/tool -q", Value(Registry.CurrentUser, Run, "Tool"))
        Assert.Equal("/usr/bin/tool -q", Row(Main, "Tool").SubItems(1).Text)
        Assert.Equal(3, Main.lstView.Items.Count)
    End Sub

    <Fact>
    Public Sub EditIsFilledFromTheRowAndBrowseKeepsItOpen()
        Dim Main = StartWithUserRun()
        Dim Edit = StartUp_List.My.MyProject.Forms.frmEdit
        Dim Filled As String = ""
        ' Beta is selected first, because Edit is filled from the selected row.
        SelectRow(Main, "Beta")
        ' The first action opens Edit; the second reads its fields and presses Browse, and the
        ' third still finds the dialog open to change the path and press OK.
        WhileShown(Edit, Sub() Handler(Main, "btnEdit_Click", EventArgs.Empty),
                   Sub()
                       Filled = Edit.txtName.Text & "=" & Edit.txtPath.Text
                       Edit.btnBrowse.PerformClick()
                   End Sub,
                   Sub()
                       Edit.txtPath.Text = "/bin/beta --new"
                       Edit.btnOK.PerformClick()
                   End Sub)
        Assert.Equal("Beta=/bin/beta", Filled)
        Assert.Equal("/bin/beta --new", Value(Registry.CurrentUser, Run, "Beta"))
        ' Alpha keeps its value, so only the edited entry was written.
        Assert.Equal("/bin/alpha -a", Value(Registry.CurrentUser, Run, "Alpha"))
        Assert.Equal("/bin/beta --new", Row(Main, "Beta").SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub RunNowStartsTheCommandWithItsArguments()
        Dim Main = StartWithUserRun()
        ' A fresh name in the temp folder keeps runs from sharing one import file.
        Dim Import = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".reg")
        ' A REGEDIT4 file with one key and one string value; regedit writes Done=Yes under
        ' SOFTWARE\RunNow when it imports it.
        File.WriteAllLines(Import, {"REGEDIT4", "[HKEY_CURRENT_USER\SOFTWARE\RunNow]", """Done""=""Yes"""})
        ' The quoted program path is followed by /s and the file; regedit takes the last argument
        ' as the file to import.
        Values(Registry.CurrentUser, Run, "Import", """" & Environment.GetEnvironmentVariable("windir") & "/regedit.exe"" /s " & Import)
        ' Refresh is needed before the Import row can be selected.
        Handler(Main, "btnRefresh_Click", EventArgs.Empty)
        SelectRow(Main, "Import")
        Handler(Main, "btnRun_Click", EventArgs.Empty)
        ' Run now starts a separate process, so the registry is polled up to 200 times at 100 ms,
        ' about 20 seconds, stopping once Done appears.
        For Wait As Integer = 1 To 200
            If Value(Registry.CurrentUser, "SOFTWARE\RunNow", "Done") IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("Yes", Value(Registry.CurrentUser, "SOFTWARE\RunNow", "Done"))
    End Sub

    <Fact>
    Public Sub RefreshShowsChangesMadeBehindTheWindow()
        Dim Main = StartWithUserRun()
        ' Changes written straight to the registry after start stay hidden until Refresh, as the
        ' Null on Gamma shows.
        Values(Registry.CurrentUser, Run, "Gamma", "/bin/gamma")
        Registry.CurrentUser.OpenSubKey(Run, True).DeleteValue("Alpha")
        Assert.Null(Row(Main, "Gamma"))
        Handler(Main, "btnRefresh_Click", EventArgs.Empty)
        Assert.Equal("/bin/gamma", Row(Main, "Gamma").SubItems(1).Text)
        Assert.Null(Row(Main, "Alpha"))
        Assert.NotNull(Row(Main, "Beta"))
    End Sub

    <Fact>
    Public Sub SettingsOkKeepsTheIconSizesItShows()
        Seed("HKCURun")
        ' Sizes are written before StartMain so they are applied at start; the menu scaling takes
        ' width 20 and height 30.
        Values(Registry.CurrentUser, SettingsKey, "MenuIconSizeWidth", "20", "MenuIconSizeHeight", "30", "ButtonImageSizeWidth", "16", "ButtonImageSizeHeight", "24")
        Dim Main = StartMain()
        Assert.Equal(New Drawing.Size(20, 30), Main.pmnuContext.ImageScalingSize)
        ' OK on an untouched dialog must write back the same four numbers, which shows the dialog
        ' was filled from the stored sizes.
        Handler(StartUp_List.My.MyProject.Forms.frmSettings, "btnOK_Click", EventArgs.Empty)
        Assert.Equal("20", Value(Registry.CurrentUser, SettingsKey, "MenuIconSizeWidth"))
        Assert.Equal("30", Value(Registry.CurrentUser, SettingsKey, "MenuIconSizeHeight"))
        Assert.Equal("16", Value(Registry.CurrentUser, SettingsKey, "ButtonImageSizeWidth"))
        Assert.Equal("24", Value(Registry.CurrentUser, SettingsKey, "ButtonImageSizeHeight"))
        Assert.Equal(New Drawing.Size(20, 30), Main.pmnuContext.ImageScalingSize)
    End Sub

    <Fact>
    Public Sub AnotherLanguageChosenInSettingsShowsItsTexts()
        ' A second language file is put in the Language folder beside the test binaries; each line
        ' is control name=text. Finally removes it so later tests see only English.
        Dim Second = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Language", "Second.lng")
        File.WriteAllLines(Second, {"lblRegistry=Registre", "lblAbout=Au sujet"})
        Try
            Dim Main = StartWithUserRun()
            Dim Settings = StartUp_List.My.MyProject.Forms.frmSettings
            ' Sorted first, so the assertion does not depend on the order the combo lists them in.
            Assert.Equal({"English", "Second"}, Settings.cmbLanguage.Items.Cast(Of String).OrderBy(Function(Name) Name))
            Settings.cmbLanguage.Text = "Second"
            Handler(Settings, "btnOK_Click", EventArgs.Empty)
            Assert.Equal("Second", Value(Registry.CurrentUser, SettingsKey, "Language"))
            Assert.Equal("Registre", Main.lblRegistry.Text)
            Assert.Equal("Au sujet", Main.lblAbout.Text)
        Finally
            File.Delete(Second)
        End Try
    End Sub

    <Fact>
    Public Sub ControlPanelIconIsAddedAndRemoved()
        Dim Main = StartWithUserRun()
        ' The CLSID and ControlPanel NameSpace parent keys are created before the dialog writes
        ' beneath them.
        Registry.ClassesRoot.CreateSubKey("CLSID")
        Registry.LocalMachine.CreateSubKey(CurrentVersion & "\Explorer\ControlPanel\NameSpace")
        Dim Settings = StartUp_List.My.MyProject.Forms.frmSettings
        ' The icon can only be added with write rights to the machine hive.
        Assert.True(blnHKLMRight)
        Settings.chkIconCPL.Checked = True
        Handler(Settings, "btnOK_Click", EventArgs.Empty)
        Assert.True(CheckCLSID())
        Assert.NotNull(Registry.LocalMachine.OpenSubKey(CurrentVersion & "\Explorer\ControlPanel\NameSpace\{D59F86C0-4FE2-4da8-B988-C967557F4A25}"))
        Assert.True(Settings.chkIconCPL.Checked)

        ' Unchecking and pressing OK again must remove both the CLSID entry and the NameSpace key.
        Settings.chkIconCPL.Checked = False
        Handler(Settings, "btnOK_Click", EventArgs.Empty)
        Assert.False(CheckCLSID())
        Assert.Null(Registry.LocalMachine.OpenSubKey(CurrentVersion & "\Explorer\ControlPanel\NameSpace\{D59F86C0-4FE2-4da8-B988-C967557F4A25}"))
    End Sub

    <Fact>
    Public Sub AboutOpensWithItsTexts()
        Dim Main = StartWithUserRun()
        Dim About = StartUp_List.My.MyProject.Forms.frmAbout
        Dim Shown As String = ""
        WhileShown(About, Sub() Handler(Main, "lblAbout_LinkClicked"),
                   Sub()
                       Shown = About.Text & "|" & About.lblVersion.Text
                       About.btnOK.PerformClick()
                   End Sub)
        ' The caption and the version label, read while the dialog is open.
        Assert.Equal("About|StartUp List v 1.1", Shown)
        Assert.False(About.Visible)
    End Sub
End Class
