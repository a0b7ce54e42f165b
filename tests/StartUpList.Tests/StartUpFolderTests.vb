Imports System.IO

''' <summary>
''' The two Startup folders, with real shortcut files in folders of the test's own.
''' </summary>
Public Class StartUpFolderTests
    ''' <summary>
    ''' Disabled Startup entries are kept as values under this key: in HKCU for the user folder and
    ''' in HKLM for the all-users folder, as the tests seed them.
    ''' </summary>
    Const Deleted As String = SettingsKey & "\Deleted\StartUp"
    ''' <summary>
    ''' Each folder sits under a new GUID in the temp path, so runs never share files. xUnit makes a
    ''' new instance for each test, so every test gets its own pair of folders.
    ''' </summary>
    ReadOnly AllFolder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString(), "All Users")
    ReadOnly UserFolder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString(), "Current User")

    ''' <summary>
    ''' Points both Shell Folders values at the test's folders and puts two shortcuts and one
    ''' disabled HKCU entry, "Old", in place. It then opens the window on the user Startup list.
    ''' </summary>
    Private Function StartWithUserFolder() As frmMain
        Seed("StartUpUser")
        Directory.CreateDirectory(AllFolder)
        Directory.CreateDirectory(UserFolder)
        Values(Registry.LocalMachine, CurrentVersion & "\Explorer\Shell Folders", "Common Startup", AllFolder)
        Values(Registry.CurrentUser, CurrentVersion & "\Explorer\Shell Folders", "Startup", UserFolder)
        Link(UserFolder, "Editor", "/usr/bin/editor", "-x")
        Link(UserFolder, "Viewer", "/usr/bin/viewer", "")
        Values(Registry.CurrentUser, Deleted, "Old", "/bin/old")
        Return StartMain()
    End Function

    ''' <summary>
    ''' Writes a real .lnk through the WSH shell object. Target and arguments are stored apart, and
    ''' the list is expected to show them joined by a space.
    ''' </summary>
    Private Sub Link(ByVal Folder As String, ByVal Name As String, ByVal Target As String, ByVal Arguments As String)
        Dim Shortcut = New IWshRuntimeLibrary.WshShell().CreateShortcut(Path.Combine(Folder, Name & ".lnk"))
        Shortcut.TargetPath = Target
        Shortcut.Arguments = Arguments
        Shortcut.Save()
    End Sub

    ''' <summary>
    ''' Checks that the file exists first, because CreateShortcut also opens a path with no file, as
    ''' Link relies on.
    ''' </summary>
    Private Function Target(ByVal Folder As String, ByVal Name As String) As String
        Assert.True(File.Exists(Path.Combine(Folder, Name & ".lnk")))
        Return New IWshRuntimeLibrary.WshShell().CreateShortcut(Path.Combine(Folder, Name & ".lnk")).TargetPath
    End Function

    <Fact>
    Public Sub BothFoldersListShortcutsOtherFilesAndDisabledEntries()
        Dim Main = StartWithUserFolder()
        Assert.Equal(List.StartUpUser, StartUp)
        ' Two shortcuts plus the one disabled entry make three rows. A disabled row is unchecked
        ' and shows its saved command.
        Assert.Equal(3, Main.lstView.Items.Count)
        Assert.Equal("/usr/bin/editor -x", Row(Main, "Editor").SubItems(1).Text)
        Assert.True(Row(Main, "Viewer").Checked)
        Assert.False(Row(Main, "Old").Checked)
        Assert.Equal("/bin/old", Row(Main, "Old").SubItems(1).Text)

        ' The all-users folder gets two shortcuts, a plain file and a dot file, plus a disabled
        ' HKLM entry, yet only four rows appear: the dot file is left out. The plain file is named
        ' without its extension and shows the folder and name joined by a backslash.
        Link(AllFolder, "Player", "/usr/bin/player", "--quiet")
        Link(AllFolder, "Mixer", "/usr/bin/mixer", "")
        File.WriteAllText(Path.Combine(AllFolder, "notes.txt"), "")
        File.WriteAllText(Path.Combine(AllFolder, ".hidden"), "")
        Values(Registry.LocalMachine, Deleted, "Clock", "/usr/bin/clock -s")
        Handler(Main, "lblStartUpAll_LinkClicked")
        Assert.Equal(List.StartUpAll, StartUp)
        Assert.Equal(4, Main.lstView.Items.Count)
        Assert.Equal("/usr/bin/player --quiet", Row(Main, "Player").SubItems(1).Text)
        Assert.True(Row(Main, "Player").Checked)
        Assert.True(Row(Main, "Mixer").Checked)
        Assert.Equal(AllFolder & "\notes.txt", Row(Main, "notes").SubItems(1).Text)
        Assert.True(Row(Main, "notes").Checked)
        Assert.Equal("/usr/bin/clock -s", Row(Main, "Clock").SubItems(1).Text)
        Assert.False(Row(Main, "Clock").Checked)
    End Sub

    <Fact>
    Public Sub NewWritesAShortcut()
        Dim Main = StartWithUserFolder()
        ' frmNew is filled through its default instance and its OK handler is called directly.
        ' Since the user list is open, the shortcut lands in the user folder, and no message box
        ' may appear.
        StartUp_List.My.MyProject.Forms.frmNew.txtName.Text = "Tool"
        StartUp_List.My.MyProject.Forms.frmNew.txtPath.Text = "/usr/bin/tool"
        Handler(StartUp_List.My.MyProject.Forms.frmNew, "btnOK_Click", EventArgs.Empty)
        Assert.Equal("/usr/bin/tool", Target(UserFolder, "Tool"))
        Assert.True(Row(Main, "Tool").Checked)
        Assert.Equal("", Messages)
    End Sub

    <Fact>
    Public Sub DisableDeletesTheShortcutAndRestoreRebuildsIt()
        Dim Main = StartWithUserFolder()
        ' Disabling removes the .lnk and stores its full command in the Deleted key, leaving other
        ' rows alone. Checking the row again rebuilds the shortcut with the whole stored line as
        ' its target and drops only that record.
        SelectRow(Main, "Editor")
        Handler(Main, "btnRemove_Click", EventArgs.Empty)
        Assert.False(File.Exists(Path.Combine(UserFolder, "Editor.lnk")))
        Assert.Equal("/usr/bin/editor -x", Value(Registry.CurrentUser, Deleted, "Editor"))
        Assert.False(Row(Main, "Editor").Checked)
        Assert.True(Row(Main, "Viewer").Checked)

        Row(Main, "Editor").Checked = True
        Assert.Equal("/usr/bin/editor -x", Target(UserFolder, "Editor"))
        Assert.Null(Value(Registry.CurrentUser, Deleted, "Editor"))
        Assert.Equal("/bin/old", Value(Registry.CurrentUser, Deleted, "Old"))
    End Sub

    <Fact>
    Public Sub DeleteFromListForgetsTheRecord()
        Dim Main = StartWithUserFolder()
        ' Deleting a disabled row forgets its record and removes its row, leaving two rows.
        SelectRow(Main, "Old")
        Handler(Main, "mnuDelete_Click", EventArgs.Empty)
        Assert.Null(Value(Registry.CurrentUser, Deleted, "Old"))
        Assert.Null(Row(Main, "Old"))
        Assert.Equal(2, Main.lstView.Items.Count)
    End Sub

    <Fact>
    Public Sub SendToMovesBetweenTheRegistryAndTheFolder()
        Dim Main = StartWithUserFolder()
        ' Sending a Run entry to the folder removes it from Run and writes a shortcut whose target
        ' is its whole command, then switches to the user list. Sending a folder entry back writes
        ' its command into Run, removes the .lnk without leaving a Deleted record, and switches to
        ' the Run list.
        Values(Registry.CurrentUser, CurrentVersion & "\Run", "Alpha", "/bin/alpha -a", "Beta", "/bin/beta")
        Handler(Main, "lblRegistryUserRun_LinkClicked")
        SelectRow(Main, "Alpha")
        Handler(Main, "mnuSendToStartUpuser_Click", EventArgs.Empty)
        Assert.Null(Value(Registry.CurrentUser, CurrentVersion & "\Run", "Alpha"))
        Assert.Equal("/bin/alpha -a", Target(UserFolder, "Alpha"))
        Assert.Equal(List.StartUpUser, StartUp)
        Assert.True(Row(Main, "Alpha").Checked)

        SelectRow(Main, "Editor")
        Handler(Main, "mnuSendToHKCURun_Click", EventArgs.Empty)
        Assert.False(File.Exists(Path.Combine(UserFolder, "Editor.lnk")))
        Assert.Null(Value(Registry.CurrentUser, Deleted, "Editor"))
        Assert.Equal("/usr/bin/editor -x", Value(Registry.CurrentUser, CurrentVersion & "\Run", "Editor"))
        Assert.Equal(List.HKCURun, StartUp)
    End Sub
End Class
