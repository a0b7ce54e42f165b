''' <summary>
''' Disable, restore, delete, Send To, Settings and window memory on the registry lists, each with
''' a live entry beside the one acted on and a disabled one, so that a wrong row would show.
''' </summary>
Public Class RegistryListTests
    ''' <summary>
    ''' Relative path of the per-user Run key.
    ''' </summary>
    Const Run As String = CurrentVersion & "\Run"
    ''' <summary>
    ''' Backup key where disabled Run entries are kept as values, name to command.
    ''' </summary>
    Const Deleted As String = SettingsKey & "\Deleted\Registry\Run"
    ''' <summary>
    ''' Maps each all-users key to the link that shows its list; handler names are built by
    ''' appending "_LinkClicked".
    ''' </summary>
    ReadOnly AllUsersLinks As New Dictionary(Of String, String) From {{"Run", "lblRegistryAllRun"}, {"RunOnce", "lblRegistryAllRunOnce"}, {"RunOnceEx", "lblRegistryAllRunOnceEx"}, {"RunServices", "lblRegistryAllRunServices"}, {"RunServicesOnce", "lblRegistryAllRunServicesOnce"}}

    ''' <summary>
    ''' Alpha and Beta are live and Gamma is only in the backup key, so the list starts with two
    ''' checked rows and one unchecked.
    ''' </summary>
    Private Function StartWithUserRun() As frmMain
        Seed("HKCURun")
        Values(Registry.CurrentUser, Run, "Alpha", "/bin/alpha -a", "Beta", "/bin/beta")
        Values(Registry.CurrentUser, Deleted, "Gamma", "/bin/gamma -g")
        Return StartMain()
    End Function

    <Fact>
    Public Sub DisableByButtonAndByUncheckingMovesTheEntryToTheBackupKey()
        Dim Main = StartWithUserRun()
        ' Remove on a live row moves its value into the backup key and unchecks only that row.
        SelectRow(Main, "Beta")
        Handler(Main, "btnRemove_Click", EventArgs.Empty)
        Assert.Null(Value(Registry.CurrentUser, Run, "Beta"))
        Assert.Equal("/bin/beta", Value(Registry.CurrentUser, Deleted, "Beta"))
        Assert.False(Row(Main, "Beta").Checked)
        Assert.True(Row(Main, "Alpha").Checked)

        ' Unchecking a row alone disables it; Gamma's record is untouched.
        Row(Main, "Alpha").Checked = False
        Assert.Null(Value(Registry.CurrentUser, Run, "Alpha"))
        Assert.Equal("/bin/alpha -a", Value(Registry.CurrentUser, Deleted, "Alpha"))
        Assert.Equal("/bin/gamma -g", Value(Registry.CurrentUser, Deleted, "Gamma"))

        ' For each all-users key, its backup key is removed first; Remove on Delta must then leave
        ' Delta live in that key.
        For Each Live In AllUsersLinks.Keys
            Values(Registry.LocalMachine, CurrentVersion & "\" & Live, "Delta", "/bin/delta")
            Registry.LocalMachine.DeleteSubKey(SettingsKey & "\Deleted\Registry\" & Live)
            Handler(Main, AllUsersLinks(Live) & "_LinkClicked")
            SelectRow(Main, "Delta")
            Handler(Main, "btnRemove_Click", EventArgs.Empty)
            Assert.Equal("/bin/delta", Value(Registry.LocalMachine, CurrentVersion & "\" & Live, "Delta"))
        Next
    End Sub

    <Fact>
    Public Sub RestoreByButtonAndByCheckingPutsTheEntryBack()
        Dim Main = StartWithUserRun()
        ' A disabled row is unchecked, and selecting it relabels the Remove button Restore.
        Assert.False(Row(Main, "Gamma").Checked)
        SelectRow(Main, "Gamma")
        Assert.Equal("Restore", Main.btnRemove.Text)
        Handler(Main, "btnRemove_Click", EventArgs.Empty)
        Assert.Equal("/bin/gamma -g", Value(Registry.CurrentUser, Run, "Gamma"))
        Assert.Null(Value(Registry.CurrentUser, Deleted, "Gamma"))
        Assert.True(Row(Main, "Gamma").Checked)

        ' Unchecking then checking returns Beta to Run and leaves no backup record.
        Row(Main, "Beta").Checked = False
        Row(Main, "Beta").Checked = True
        Assert.Equal("/bin/beta", Value(Registry.CurrentUser, Run, "Beta"))
        Assert.Null(Value(Registry.CurrentUser, Deleted, "Beta"))
    End Sub

    <Fact>
    Public Sub DeleteFromListForgetsTheDisabledEntry()
        Dim Main = StartWithUserRun()
        SelectRow(Main, "Gamma")
        ' With an empty name selected, Delete must leave Gamma's record in place.
        SelectRow(Main, "")
        Handler(Main, "mnuDelete_Click", EventArgs.Empty)
        Assert.Equal("/bin/gamma -g", Value(Registry.CurrentUser, Deleted, "Gamma"))
        SelectRow(Main, "Gamma")
        ' Deleting a disabled entry removes its record, writes no live value and drops the row,
        ' leaving Alpha and Beta.
        Handler(Main, "mnuDelete_Click", EventArgs.Empty)
        Assert.Null(Value(Registry.CurrentUser, Deleted, "Gamma"))
        Assert.Null(Value(Registry.CurrentUser, Run, "Gamma"))
        Assert.Null(Row(Main, "Gamma"))
        Assert.Equal(2, Main.lstView.Items.Count)
    End Sub

    <Fact>
    Public Sub SendToMovesTheEntryAndShowsItsNewList()
        Dim Main = StartWithUserRun()
        SelectRow(Main, "Alpha")
        ' Alpha leaves the user Run key without a backup record, lands in the machine RunOnce key,
        ' and the view switches to that list with its link marked visited.
        Handler(Main, "mnuSendToHKLMRunOnce_Click", EventArgs.Empty)
        Assert.Null(Value(Registry.CurrentUser, Run, "Alpha"))
        Assert.Null(Value(Registry.CurrentUser, Deleted, "Alpha"))
        Assert.Equal("/bin/alpha -a", Value(Registry.LocalMachine, CurrentVersion & "\RunOnce", "Alpha"))
        Assert.Equal(List.HKLMRunOnce, StartUp)
        Assert.True(Main.lblRegistryAllRunOnce.LinkVisited)
        Assert.Equal("/bin/alpha -a", Row(Main, "Alpha").SubItems(1).Text)
        Assert.Equal("/bin/beta", Value(Registry.CurrentUser, Run, "Beta"))

        Handler(Main, "lblRegistryUserRun_LinkClicked")
        ' With the whole machine CurrentVersion tree gone, each Send To must leave Beta in the
        ' user Run key.
        Registry.LocalMachine.DeleteSubKeyTree(CurrentVersion)
        For Each Live In AllUsersLinks.Keys
            SelectRow(Main, "Beta")
            Handler(Main, "mnuSendToHKLM" & Live & "_Click", EventArgs.Empty)
            Assert.Equal("/bin/beta", Value(Registry.CurrentUser, Run, "Beta"))
        Next

        ' The target already holds Beta with other data and the user backup key is gone; Send To
        ' then changes neither value.
        Values(Registry.LocalMachine, CurrentVersion & "\RunOnce", "Beta", "/bin/other")
        Registry.CurrentUser.DeleteSubKey(Deleted)
        SelectRow(Main, "Beta")
        Handler(Main, "mnuSendToHKLMRunOnce_Click", EventArgs.Empty)
        Assert.Equal("/bin/beta", Value(Registry.CurrentUser, Run, "Beta"))
        Assert.Equal("/bin/other", Value(Registry.LocalMachine, CurrentVersion & "\RunOnce", "Beta"))
    End Sub

    <Fact>
    Public Sub HeldEntriesShowTheirPathWhereTheLiveKeyIsMissing()
        ' Only backup records are written, so each list must show Held and its path from the
        ' record alone.
        Seed("HKCURun")
        For Each Live In {"Run", "RunOnce"}
            Values(Registry.CurrentUser, SettingsKey & "\Deleted\Registry\" & Live, "Held", "/bin/held")
        Next
        For Each Live In AllUsersLinks.Keys
            Values(Registry.LocalMachine, SettingsKey & "\Deleted\Registry\" & Live, "Held", "/bin/held")
        Next
        Dim Main = StartMain()
        For Each Link In AllUsersLinks.Values.Concat({"lblRegistryUserRun", "lblRegistryUserRunOnce"})
            Handler(Main, Link & "_LinkClicked")
            Assert.Equal("/bin/held", Row(Main, "Held").SubItems(1).Text)
        Next
    End Sub

    <Fact>
    Public Sub SettingsOkSavesTheDialogAndLoadSettingsAppliesIt()
        Dim Main = StartWithUserRun()
        Assert.False(Main.lstView.GridLines)
        StartUp_List.My.MyProject.Forms.frmSettings.chkGridShow.Checked = True
        ' Saved values are strings: "Yes" and "40"; the panel height follows the button, 40 giving
        ' 60.
        StartUp_List.My.MyProject.Forms.frmSettings.nupButton.Value = 40
        Handler(StartUp_List.My.MyProject.Forms.frmSettings, "btnOK_Click", EventArgs.Empty)
        Assert.Equal("Yes", Value(Registry.CurrentUser, SettingsKey, "ShowGrid"))
        Assert.Equal("40", Value(Registry.CurrentUser, SettingsKey, "ButtonHeight"))
        Assert.True(Main.lstView.GridLines)
        Assert.Equal(40, Main.btnNew.Height)
        Assert.Equal(60, Main.PanelDownRight.Height)
    End Sub

    <Fact>
    Public Sub ClosingRemembersListBoundsAndColumnWidths()
        Dim Main = StartWithUserRun()
        Values(Registry.LocalMachine, CurrentVersion & "\RunOnce", "Delta", "/bin/delta")
        Handler(Main, "lblRegistryAllRunOnce_LinkClicked")
        ' Closing stores the current list by name, the window bounds and the column widths; Val
        ' turns the stored text back into numbers.
        Main.Bounds = New Drawing.Rectangle(30, 40, 900, 500)
        Main.lstView.Columns(0).Width = 123
        Main.Close()
        Assert.Equal("HKLMRunOnce", Value(Registry.CurrentUser, SettingsKey, "CurrentTab"))
        Assert.Equal(30, Val(Value(Registry.CurrentUser, SettingsKey, "WindowLeft")))
        Assert.Equal(900, Val(Value(Registry.CurrentUser, SettingsKey, "WindowWidth")))

        ' A restart reopens the machine RunOnce list with Delta, the 900 by 500 size and the 123
        ' column width.
        Main = StartMain()
        Assert.Equal(List.HKLMRunOnce, StartUp)
        Assert.NotNull(Row(Main, "Delta"))
        Assert.Equal(New Drawing.Size(900, 500), Main.Size)
        Assert.Equal(123, Main.lstView.Columns(0).Width)
    End Sub

    <Fact>
    Public Sub AllUsersEditIsRefusedWithoutRights()
        Seed("HKLMRun")
        Values(Registry.LocalMachine, CurrentVersion & "\Run", "Alpha", "/bin/alpha", "Beta", "/bin/beta")
        Dim Main = StartMain()
        ' Rights are taken away after start, so Remove must show LANG_ERR_ADMINRIGHT and neither
        ' move Beta nor write a backup record.
        blnHKLMRight = False
        SelectRow(Main, "Beta")
        Handler(Main, "btnRemove_Click", EventArgs.Empty)
        Assert.Equal(LANG_ERR_ADMINRIGHT, Messages)
        Assert.Equal("/bin/beta", Value(Registry.LocalMachine, CurrentVersion & "\Run", "Beta"))
        Assert.Null(Value(Registry.LocalMachine, SettingsKey & "\Deleted\Registry\Run", "Beta"))
    End Sub
End Class
