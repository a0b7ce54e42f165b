' Runs the main window of a startup-entry manager: link labels choose one of nine lists, named
' after Run-style registry keys and StartUp locations, and the buttons, context menu and list
' checkboxes add, edit, run, disable, restore, delete or move entries in that list. The shared
' StartUp value records which list is shown and steers every Select Case here. blnLoading is
' raised around each reload so the ItemChecked and ColumnWidthChanged handlers ignore anything
' that happens while the list is refilled. A timer copies the selected row into strName and
' strPath and shapes the buttons and menus, and the remove, delete and send-to actions then work
' on those cached values. The machine-wide lists are gated by blnHKLMRight, and window bounds,
' column widths and the current tab are stored under the program's key in the current user's hive.
Imports Microsoft.Win32

Public Class frmMain

#Region " FormClosing "

    ''' <summary>
    ''' Saves the window bounds, the shown list and Version and Build values as the form closes.
    ''' Because of On Error Resume Next, any step that fails is skipped and closing goes on. For
    ''' example, if the key is missing, OpenSubKey returns Nothing and each SetValue call after it
    ''' throws and is skipped.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        On Error Resume Next

        ' The window is set back to Normal first, so Location, Width and Height below give the
        ' restored window's bounds rather than those of a minimized or maximized window.
        Me.WindowState = FormWindowState.Normal


        Dim objRegKey As RegistryKey

        ' The key is opened writable, as the True argument asks. It is only opened here and never
        ' created, so it must already exist for any value to be stored.
        objRegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List", True)

        ' Str$ puts a leading space before a non-negative number, so a left edge of 120 is stored
        ' as the text " 120". The other three bounds are stored the same way.
        objRegKey.SetValue("WindowLeft", Str$(Me.Location.X))
        objRegKey.SetValue("WindowTop", Str$(Me.Location.Y))
        objRegKey.SetValue("WindowWidth", Str$(Me.Width))
        objRegKey.SetValue("WindowHeight", Str$(Me.Height))
        ' Version and Build are written twice: here into the current user's key, and again after
        ' the machine key is opened below.
        objRegKey.SetValue("Version", "1.1")
        objRegKey.SetValue("Build", "3")

        ' The shown list is saved by its name as CurrentTab. A StartUp value outside the nine
        ' cases writes nothing and leaves the earlier CurrentTab as it was.
        Select Case StartUp

            Case List.HKCURun : objRegKey.SetValue("CurrentTab", "HKCURun")
            Case List.HKCURunOnce : objRegKey.SetValue("CurrentTab", "HKCURunOnce")
            Case List.HKLMRun : objRegKey.SetValue("CurrentTab", "HKLMRun")
            Case List.HKLMRunOnce : objRegKey.SetValue("CurrentTab", "HKLMRunOnce")
            Case List.HKLMRunOnceEx : objRegKey.SetValue("CurrentTab", "HKLMRunOnceEx")
            Case List.HKLMRunServices : objRegKey.SetValue("CurrentTab", "HKLMRunServices")
            Case List.HKLMRunServicesOnce : objRegKey.SetValue("CurrentTab", "HKLMRunServicesOnce")
            Case List.StartUpAll : objRegKey.SetValue("CurrentTab", "StartUpAll")
            Case List.StartUpUser : objRegKey.SetValue("CurrentTab", "StartUpUser")

        End Select

        ' The same subkey under the machine hive is opened writable, only to write Version and
        ' Build. Under Resume Next, a failure to open or write it is skipped without a message.
        objRegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List", True)

        objRegKey.SetValue("Version", "1.1")
        objRegKey.SetValue("Build", "3")

        Me.WindowState = FormWindowState.Minimized

    End Sub

#End Region

#Region " FormLoad "

    ''' <summary>
    ''' Fills the menu-style choices on the settings form and then loads the stored settings. It
    ''' then calls the resize handler directly to lay out the controls for those settings. All
    ''' errors are skipped, as in FormClosing.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error Resume Next

        ' The combo box is cleared first, so loading the form a second time does not add the two
        ' entries twice.
        frmSettings.cmbMenuStyle.Items.Clear()
        frmSettings.cmbMenuStyle.Items.Add("Windows")
        frmSettings.cmbMenuStyle.Items.Add("Office 2003")

        LoadSettings()

        ' sender and e are passed straight through; frmMain_Resize does not read either of them.
        frmMain_Resize(sender, e)

    End Sub

#End Region

#Region " HKLMRun LinkClickEvents "

    ''' <summary>
    ''' Each link handler follows one pattern: raise blnLoading, fill the list, set StartUp to
    ''' match, mark only its own link as visited, then lower blnLoading. While blnLoading is up,
    ''' lstView_ItemChecked and lstView_ColumnWidthChanged return at once, so no check or width
    ''' change raised during the fill is written back.
    ''' </summary>
    Private Sub lblRegistryAllRun_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblRegistryAllRun.LinkClicked

        blnLoading = True
        GetHKLMRunList()
        StartUp = List.HKLMRun

        ' LinkVisited marks the one active list. All nine links are set each time so the earlier
        ' choice is cleared, which means a new list link must be added to every one of these
        ' handlers.
        Me.lblRegistryAllRun.LinkVisited = True
        Me.lblRegistryAllRunOnce.LinkVisited = False
        Me.lblRegistryAllRunOnceEx.LinkVisited = False
        Me.lblRegistryAllRunServices.LinkVisited = False
        Me.lblRegistryAllRunServicesOnce.LinkVisited = False
        Me.lblRegistryUserRun.LinkVisited = False
        Me.lblRegistryUserRunOnce.LinkVisited = False
        Me.lblStartupUser.LinkVisited = False
        Me.lblStartUpAll.LinkVisited = False
        blnLoading = False

    End Sub

    ''' <summary>
    ''' Same pattern as the handler above, for the HKLMRunOnce list.
    ''' </summary>
    Private Sub lblRegistryAllRunOnce_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblRegistryAllRunOnce.LinkClicked

        blnLoading = True
        GetHKLMRunOnceList()
        StartUp = List.HKLMRunOnce

        Me.lblRegistryAllRun.LinkVisited = False
        Me.lblRegistryAllRunOnce.LinkVisited = True
        Me.lblRegistryAllRunOnceEx.LinkVisited = False
        Me.lblRegistryAllRunServices.LinkVisited = False
        Me.lblRegistryAllRunServicesOnce.LinkVisited = False
        Me.lblRegistryUserRun.LinkVisited = False
        Me.lblRegistryUserRunOnce.LinkVisited = False
        Me.lblStartupUser.LinkVisited = False
        Me.lblStartUpAll.LinkVisited = False
        blnLoading = False

    End Sub

    ''' <summary>
    ''' Same pattern, for the HKLMRunOnceEx list.
    ''' </summary>
    Private Sub lblRegistryAllRunOnceEx_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblRegistryAllRunOnceEx.LinkClicked

        blnLoading = True
        GetHKLMRunOnceExList()
        StartUp = List.HKLMRunOnceEx

        Me.lblRegistryAllRun.LinkVisited = False
        Me.lblRegistryAllRunOnce.LinkVisited = False
        Me.lblRegistryAllRunOnceEx.LinkVisited = True
        Me.lblRegistryAllRunServices.LinkVisited = False
        Me.lblRegistryAllRunServicesOnce.LinkVisited = False
        Me.lblRegistryUserRun.LinkVisited = False
        Me.lblRegistryUserRunOnce.LinkVisited = False
        Me.lblStartupUser.LinkVisited = False
        Me.lblStartUpAll.LinkVisited = False
        blnLoading = False

    End Sub

    ''' <summary>
    ''' Same pattern, for the HKLMRunServices list.
    ''' </summary>
    Private Sub lblRegistryAllRunServices_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblRegistryAllRunServices.LinkClicked

        blnLoading = True
        GetHKLMRunServicesList()
        StartUp = List.HKLMRunServices

        Me.lblRegistryAllRun.LinkVisited = False
        Me.lblRegistryAllRunOnce.LinkVisited = False
        Me.lblRegistryAllRunOnceEx.LinkVisited = False
        Me.lblRegistryAllRunServices.LinkVisited = True
        Me.lblRegistryAllRunServicesOnce.LinkVisited = False
        Me.lblRegistryUserRun.LinkVisited = False
        Me.lblRegistryUserRunOnce.LinkVisited = False
        Me.lblStartupUser.LinkVisited = False
        Me.lblStartUpAll.LinkVisited = False
        blnLoading = False

    End Sub

    ''' <summary>
    ''' Here StartUp is set after the link states rather than before. blnLoading stays up until the
    ''' end, and nothing between those steps reads StartUp, so the result is the same as in the
    ''' other handlers.
    ''' </summary>
    Private Sub lblRegistryAllRunServicesOnce_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblRegistryAllRunServicesOnce.LinkClicked

        blnLoading = True
        GetHKLMRunServicesOnceList()

        Me.lblRegistryAllRun.LinkVisited = False
        Me.lblRegistryAllRunOnce.LinkVisited = False
        Me.lblRegistryAllRunOnceEx.LinkVisited = False
        Me.lblRegistryAllRunServices.LinkVisited = False
        Me.lblRegistryAllRunServicesOnce.LinkVisited = True
        Me.lblRegistryUserRun.LinkVisited = False
        Me.lblRegistryUserRunOnce.LinkVisited = False
        Me.lblStartupUser.LinkVisited = False
        Me.lblStartUpAll.LinkVisited = False
        StartUp = List.HKLMRunServicesOnce
        blnLoading = False

    End Sub

    ''' <summary>
    ''' Same pattern, for the current user's Run list; none of the user-side lists checks
    ''' blnHKLMRight.
    ''' </summary>
    Private Sub lblRegistryUserRun_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblRegistryUserRun.LinkClicked

        blnLoading = True
        GetHKCURunList()
        StartUp = List.HKCURun

        Me.lblRegistryAllRun.LinkVisited = False
        Me.lblRegistryAllRunOnce.LinkVisited = False
        Me.lblRegistryAllRunOnceEx.LinkVisited = False
        Me.lblRegistryAllRunServices.LinkVisited = False
        Me.lblRegistryAllRunServicesOnce.LinkVisited = False
        Me.lblRegistryUserRun.LinkVisited = True
        Me.lblRegistryUserRunOnce.LinkVisited = False
        Me.lblStartupUser.LinkVisited = False
        Me.lblStartUpAll.LinkVisited = False
        blnLoading = False

    End Sub

    ''' <summary>
    ''' Same pattern, for the current user's RunOnce list.
    ''' </summary>
    Private Sub lblRegistryUserRunOnce_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblRegistryUserRunOnce.LinkClicked

        blnLoading = True
        GetHKCURunOnceList()
        StartUp = List.HKCURunOnce

        Me.lblRegistryAllRun.LinkVisited = False
        Me.lblRegistryAllRunOnce.LinkVisited = False
        Me.lblRegistryAllRunOnceEx.LinkVisited = False
        Me.lblRegistryAllRunServices.LinkVisited = False
        Me.lblRegistryAllRunServicesOnce.LinkVisited = False
        Me.lblRegistryUserRun.LinkVisited = False
        Me.lblRegistryUserRunOnce.LinkVisited = True
        Me.lblStartupUser.LinkVisited = False
        Me.lblStartUpAll.LinkVisited = False
        blnLoading = False

    End Sub

#End Region

#Region " StartUp LinkClickEvents "

    ''' <summary>
    ''' The StartUp links follow the same pattern as the registry links. The Get call runs before
    ''' StartUp changes, so StartUp still names the previous list while the fill is under way.
    ''' </summary>
    Private Sub lblStartUpAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblStartUpAll.LinkClicked

        blnLoading = True
        GetStartUpAllList()
        StartUp = List.StartUpAll

        Me.lblRegistryAllRun.LinkVisited = False
        Me.lblRegistryAllRunOnce.LinkVisited = False
        Me.lblRegistryAllRunOnceEx.LinkVisited = False
        Me.lblRegistryAllRunServices.LinkVisited = False
        Me.lblRegistryAllRunServicesOnce.LinkVisited = False
        Me.lblRegistryUserRun.LinkVisited = False
        Me.lblRegistryUserRunOnce.LinkVisited = False
        Me.lblStartupUser.LinkVisited = False
        Me.lblStartUpAll.LinkVisited = True
        blnLoading = False

    End Sub

    ''' <summary>
    ''' Same pattern, for the StartUpUser list.
    ''' </summary>
    Private Sub lblStartupUser_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblStartupUser.LinkClicked

        blnLoading = True
        GetStartUpUserList()
        StartUp = List.StartUpUser

        Me.lblRegistryAllRun.LinkVisited = False
        Me.lblRegistryAllRunOnce.LinkVisited = False
        Me.lblRegistryAllRunOnceEx.LinkVisited = False
        Me.lblRegistryAllRunServices.LinkVisited = False
        Me.lblRegistryAllRunServicesOnce.LinkVisited = False
        Me.lblRegistryUserRun.LinkVisited = False
        Me.lblRegistryUserRunOnce.LinkVisited = False
        Me.lblStartupUser.LinkVisited = True
        Me.lblStartUpAll.LinkVisited = False
        blnLoading = False

    End Sub

#End Region

#Region " New "

    ''' <summary>
    ''' Opens the add dialog modally. This handler does not reload the list after the dialog closes.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        frmNew.ShowDialog()

    End Sub

#End Region

#Region " Edit "

    ''' <summary>
    ''' Reads the live selection rather than the timer's strName and strPath, so the dialog gets the
    ''' row that is selected at the moment of the click.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        ' With nothing selected, SelectedItems(0) throws and the jump to Error1 skips the dialog.
        ' The name and path are placed in frmEdit before it opens.
        On Error GoTo Error1

        frmEdit.txtName.Text = Me.lstView.SelectedItems(0).SubItems(0).Text
        frmEdit.txtPath.Text = Me.lstView.SelectedItems(0).SubItems(1).Text

        frmEdit.ShowDialog()
Error1:
    End Sub

#End Region

#Region " RunNow "

    ''' <summary>
    ''' Starts the selected entry from its path column. GetCommandLineFileName and
    ''' GetCommandLineAttributes produce Process.Start's file name and argument string from that
    ''' text. Under Resume Next, having no selection or a failed start simply does nothing and shows
    ''' no message.
    ''' </summary>
    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click

        On Error Resume Next

        Process.Start(GetCommandLineFileName(Me.lstView.SelectedItems(0).SubItems(1).Text), GetCommandLineAttributes(Me.lstView.SelectedItems(0).SubItems(1).Text))

    End Sub

#End Region

#Region " Refresh "

    ''' <summary>
    ''' Reloads whichever list StartUp names, wrapping the fill in blnLoading as the link handlers
    ''' do, but leaves the links and StartUp alone. Other handlers call it after a failed change,
    ''' and it always ends with blnLoading False, whatever the flag was on entry.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        ' A StartUp value outside the nine cases reloads nothing.
        Select Case StartUp

            Case List.HKCURun
                blnLoading = True
                GetHKCURunList()
                blnLoading = False

            Case List.HKCURunOnce
                blnLoading = True
                GetHKCURunOnceList()
                blnLoading = False

            Case List.HKLMRun
                blnLoading = True
                GetHKLMRunList()
                blnLoading = False

            Case List.HKLMRunOnce
                blnLoading = True
                GetHKLMRunOnceList()
                blnLoading = False

            Case List.HKLMRunOnceEx
                blnLoading = True
                GetHKLMRunOnceExList()
                blnLoading = False

            Case List.HKLMRunServices
                blnLoading = True
                GetHKLMRunServicesList()
                blnLoading = False

            Case List.HKLMRunServicesOnce
                blnLoading = True
                GetHKLMRunServicesOnceList()
                blnLoading = False

            Case List.StartUpAll
                blnLoading = True
                GetStartUpAllList()
                blnLoading = False

            Case List.StartUpUser
                blnLoading = True
                GetStartUpUserList()
                blnLoading = False

        End Select

    End Sub

#End Region

#Region " MakeBTN "

    ''' <summary>
    ''' On each tick, caches the selected row and shapes the Remove button and the context menu to
    ''' fit it. A checked row gets Remove and Send To, and an unchecked one gets Restore and Delete
    ''' with Send To hidden, so only checked entries can be moved to another list.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick

        On Error Resume Next

        ' With no selection, SelectedItems(0) throws and Resume Next skips the assignment. strName
        ' and strPath then keep the values of the row selected last.
        strName = Me.lstView.SelectedItems(0).SubItems(0).Text
        strPath = Me.lstView.SelectedItems(0).SubItems(1).Text

        ' Checked is read from the selection again on every tick, so the button text follows a
        ' check that changed since the last tick.
        If Me.lstView.SelectedItems(0).Checked = False Then

            ' ImageIndex 5 and 4 choose the image that goes with the Restore and Remove texts.
            ' Each index must stay paired with its text across the two branches.
            Me.btnRemove.Text = LANG_BUTTONS_RESTORE
            Me.btnRemove.ImageIndex = 5
            Me.mnuRemove.Visible = False
            Me.mnuRestore.Visible = True
            Me.mnuDelete.Visible = True
            Me.mnuSendTo.Visible = False

        Else

            Me.btnRemove.Text = LANG_BUTTONS_REMOVE
            Me.btnRemove.ImageIndex = 4
            Me.mnuRemove.Visible = True
            Me.mnuRestore.Visible = False
            Me.mnuDelete.Visible = False
            Me.mnuSendTo.Visible = True

        End If

        ' In each case, the Send To item for the list being shown is hidden and the other eight
        ' are shown, so an entry cannot be sent to the list it is already in. For example, on
        ' HKLMRun only mnuSendToHKLMRun is hidden.
        Select Case StartUp

            Case List.HKCURun

                Me.mnuSendToHKCURun.Visible = False
                Me.mnuSendToHKCURunOnce.Visible = True
                Me.mnuSendToHKLMRun.Visible = True
                Me.mnuSendToHKLMRunOnce.Visible = True
                Me.mnuSendToHKLMRunOnceEx.Visible = True
                Me.mnuSendToHKLMRunServices.Visible = True
                Me.mnuSendToHKLMRunServicesOnce.Visible = True
                Me.mnuSendtoStartupAll.Visible = True
                Me.mnuSendToStartUpuser.Visible = True

            Case List.HKCURunOnce

                Me.mnuSendToHKCURun.Visible = True
                Me.mnuSendToHKCURunOnce.Visible = False
                Me.mnuSendToHKLMRun.Visible = True
                Me.mnuSendToHKLMRunOnce.Visible = True
                Me.mnuSendToHKLMRunOnceEx.Visible = True
                Me.mnuSendToHKLMRunServices.Visible = True
                Me.mnuSendToHKLMRunServicesOnce.Visible = True
                Me.mnuSendtoStartupAll.Visible = True
                Me.mnuSendToStartUpuser.Visible = True

            Case List.HKLMRun

                Me.mnuSendToHKCURun.Visible = True
                Me.mnuSendToHKCURunOnce.Visible = True
                Me.mnuSendToHKLMRun.Visible = False
                Me.mnuSendToHKLMRunOnce.Visible = True
                Me.mnuSendToHKLMRunOnceEx.Visible = True
                Me.mnuSendToHKLMRunServices.Visible = True
                Me.mnuSendToHKLMRunServicesOnce.Visible = True
                Me.mnuSendtoStartupAll.Visible = True
                Me.mnuSendToStartUpuser.Visible = True

            Case List.HKLMRunOnce

                Me.mnuSendToHKCURun.Visible = True
                Me.mnuSendToHKCURunOnce.Visible = True
                Me.mnuSendToHKLMRun.Visible = True
                Me.mnuSendToHKLMRunOnce.Visible = False
                Me.mnuSendToHKLMRunOnceEx.Visible = True
                Me.mnuSendToHKLMRunServices.Visible = True
                Me.mnuSendToHKLMRunServicesOnce.Visible = True
                Me.mnuSendtoStartupAll.Visible = True
                Me.mnuSendToStartUpuser.Visible = True

            Case List.HKLMRunOnceEx

                Me.mnuSendToHKCURun.Visible = True
                Me.mnuSendToHKCURunOnce.Visible = True
                Me.mnuSendToHKLMRun.Visible = True
                Me.mnuSendToHKLMRunOnce.Visible = True
                Me.mnuSendToHKLMRunOnceEx.Visible = False
                Me.mnuSendToHKLMRunServices.Visible = True
                Me.mnuSendToHKLMRunServicesOnce.Visible = True
                Me.mnuSendtoStartupAll.Visible = True
                Me.mnuSendToStartUpuser.Visible = True

            Case List.HKLMRunServices

                Me.mnuSendToHKCURun.Visible = True
                Me.mnuSendToHKCURunOnce.Visible = True
                Me.mnuSendToHKLMRun.Visible = True
                Me.mnuSendToHKLMRunOnce.Visible = True
                Me.mnuSendToHKLMRunOnceEx.Visible = True
                Me.mnuSendToHKLMRunServices.Visible = False
                Me.mnuSendToHKLMRunServicesOnce.Visible = True
                Me.mnuSendtoStartupAll.Visible = True
                Me.mnuSendToStartUpuser.Visible = True

            Case List.HKLMRunServicesOnce

                Me.mnuSendToHKCURun.Visible = True
                Me.mnuSendToHKCURunOnce.Visible = True
                Me.mnuSendToHKLMRun.Visible = True
                Me.mnuSendToHKLMRunOnce.Visible = True
                Me.mnuSendToHKLMRunOnceEx.Visible = True
                Me.mnuSendToHKLMRunServices.Visible = True
                Me.mnuSendToHKLMRunServicesOnce.Visible = False
                Me.mnuSendtoStartupAll.Visible = True
                Me.mnuSendToStartUpuser.Visible = True

            Case List.StartUpAll

                Me.mnuSendToHKCURun.Visible = True
                Me.mnuSendToHKCURunOnce.Visible = True
                Me.mnuSendToHKLMRun.Visible = True
                Me.mnuSendToHKLMRunOnce.Visible = True
                Me.mnuSendToHKLMRunOnceEx.Visible = True
                Me.mnuSendToHKLMRunServices.Visible = True
                Me.mnuSendToHKLMRunServicesOnce.Visible = True
                Me.mnuSendtoStartupAll.Visible = False
                Me.mnuSendToStartUpuser.Visible = True

            Case List.StartUpUser

                Me.mnuSendToHKCURun.Visible = True
                Me.mnuSendToHKCURunOnce.Visible = True
                Me.mnuSendToHKLMRun.Visible = True
                Me.mnuSendToHKLMRunOnce.Visible = True
                Me.mnuSendToHKLMRunOnceEx.Visible = True
                Me.mnuSendToHKLMRunServices.Visible = True
                Me.mnuSendToHKLMRunServicesOnce.Visible = True
                Me.mnuSendtoStartupAll.Visible = True
                Me.mnuSendToStartUpuser.Visible = False

        End Select

    End Sub

#End Region

#Region " Remove Restore "

    ''' <summary>
    ''' Acts on strName and strPath as the timer last captured them, not on the selection read here,
    ''' so they can lag the current selection by up to one tick of 100 ms. A checked item is an
    ''' enabled entry and is removed; an unchecked one is restored. Nothing selected makes
    ''' SelectedItems(0) throw, which jumps to Error1 with nothing changed.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        On Error GoTo Error1

        If Me.lstView.SelectedItems(0).Checked = True Then

            ' Each case keeps one order: the rights test for machine-wide lists, then raise
            ' blnLoading, make the change, and reload. Every HKLM list and StartUpAll exit with a
            ' message when blnHKLMRight is False; the two HKCU lists and StartUpUser skip that
            ' test.
            Select Case StartUp

                Case List.HKCURun
                    blnLoading = True
                    ' On a False result the message is shown and btnRefresh_Click reloads the
                    ' list, then the next line reloads it once more.
                    If DeleteHKCURunKey(strName) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKCURunList()
                    blnLoading = False

                Case List.HKCURunOnce
                    blnLoading = True
                    If DeleteHKCURunOnceKey(strName) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKCURunOnceList()
                    blnLoading = False

                Case List.HKLMRun
                    ' Exit Sub here comes before blnLoading is raised, so the flag is left as it
                    ' was.
                    If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                    blnLoading = True
                    If DeleteHKLMRunKey(strName) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKLMRunList()
                    blnLoading = False

                Case List.HKLMRunOnce
                    If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                    blnLoading = True
                    If DeleteHKLMRunOnceKey(strName) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKLMRunOnceList()
                    blnLoading = False

                Case List.HKLMRunOnceEx
                    If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                    blnLoading = True
                    If DeleteHKLMRunOnceExKey(strName) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKLMRunOnceExList()
                    blnLoading = False

                Case List.HKLMRunServices
                    If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                    blnLoading = True
                    If DeleteHKLMRunServicesKey(strName) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKLMRunServicesList()
                    blnLoading = False

                Case List.HKLMRunServicesOnce
                    If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                    blnLoading = True
                    If DeleteHKLMRunServicesOnceKey(strName) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKLMRunServicesOnceList()
                    blnLoading = False

                Case List.StartUpAll
                    If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                    blnLoading = True
                    ' Removing from either StartUp list passes the path as well as the name.
                    ' Restoring in the other branch passes only the name, and failures report the
                    ' link error text rather than the registry one.
                    If DeleteStartUpAllKey(strName, strPath) = False Then MsgBox(LANG_ERR_LINKDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetStartUpAllList()
                    blnLoading = False

                Case List.StartUpUser
                    blnLoading = True
                    If DeleteStartUpUserKey(strName, strPath) = False Then MsgBox(LANG_ERR_LINKDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetStartUpUserList()
                    blnLoading = False

            End Select

        Else

            ' An unchecked row runs the Restore call for the current list, with the same rights
            ' tests, flag handling and reloads as the removal branch above.
            Select Case StartUp

                Case List.HKCURun
                    blnLoading = True
                    If RestoreHKCURunKey(strName) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKCURunList()
                    blnLoading = False

                Case List.HKCURunOnce
                    blnLoading = True
                    If RestoreHKCURunOnceKey(strName) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKCURunOnceList()
                    blnLoading = False

                Case List.HKLMRun
                    If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                    blnLoading = True
                    If RestoreHKLMRunKey(strName) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKLMRunList()
                    blnLoading = False

                Case List.HKLMRunOnce
                    If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                    blnLoading = True
                    If RestoreHKLMRunOnceKey(strName) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKLMRunOnceList()
                    blnLoading = False

                Case List.HKLMRunOnceEx
                    If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                    blnLoading = True
                    If RestoreHKLMRunOnceExKey(strName) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKLMRunOnceExList()
                    blnLoading = False

                Case List.HKLMRunServices
                    If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                    blnLoading = True
                    If RestoreHKLMRunServicesKey(strName) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKLMRunServicesList()
                    blnLoading = False

                Case List.HKLMRunServicesOnce
                    If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                    blnLoading = True
                    If RestoreHKLMRunServicesOnceKey(strName) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetHKLMRunServicesOnceList()
                    blnLoading = False

                Case List.StartUpAll
                    If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                    blnLoading = True
                    If RestoreStartUpAllKey(strName) = False Then MsgBox(LANG_ERR_LINKRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetStartUpAllList()
                    blnLoading = False

                Case List.StartUpUser
                    blnLoading = True
                    If RestoreStartUpUserKey(strName) = False Then MsgBox(LANG_ERR_LINKRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                    GetStartUpUserList()
                    blnLoading = False

            End Select

        End If
' Reached after any case finishes and on any error raised in the body, which then ends the handler
' without a message.
Error1:
    End Sub


#End Region

#Region " ContextMenu - Menu Events "

    ''' <summary>
    ''' Each context-menu item forwards its own sender and e to the matching button handler, so the
    ''' menu and the buttons share one code path.
    ''' </summary>
    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click

        btnNew_Click(sender, e)

    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click

        btnEdit_Click(sender, e)

    End Sub

    Private Sub mnuRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRun.Click

        btnRun_Click(sender, e)

    End Sub

    Private Sub mnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefresh.Click

        btnRefresh_Click(sender, e)

    End Sub

    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemove.Click

        btnRemove_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Restore shares btnRemove_Click, which picks remove or restore from the selected row's check
    ''' state. mnuRemove and mnuRestore therefore run the same code and differ only in which one the
    ''' timer makes visible.
    ''' </summary>
    Private Sub mnuRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestore.Click

        btnRemove_Click(sender, e)

    End Sub

    ''' <summary>
    ''' This menu item is only visible for disabled entries, as set by the timer. It uses the
    ''' MainKey calls, shows no message on failure, and only refreshes. With nothing selected it
    ''' does nothing, as strName still holds the row selected last.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click

        If Me.lstView.SelectedItems.Count = 0 Then Exit Sub

        Select Case StartUp

            Case List.HKCURun
                blnLoading = True
                If DeleteHKCURunMainKey(strName) = False Then btnRefresh_Click(sender, e)
                ' blnLoading is raised again because btnRefresh_Click, which runs when the delete
                ' fails, ends with blnLoading False. This keeps the flag up for the reload below
                ' whatever the delete returned.
                blnLoading = True
                GetHKCURunList()
                blnLoading = False

            Case List.HKCURunOnce
                blnLoading = True
                If DeleteHKCURunOnceMainKey(strName) = False Then btnRefresh_Click(sender, e)
                blnLoading = True
                GetHKCURunOnceList()
                blnLoading = False

            Case List.HKLMRun
                ' As in btnRemove_Click, the machine-wide lists and StartUpAll need blnHKLMRight
                ' and stop here with a message before anything is changed.
                If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                blnLoading = True
                If DeleteHKLMRunMainKey(strName) = False Then btnRefresh_Click(sender, e)
                blnLoading = True
                GetHKLMRunList()
                blnLoading = False

            Case List.HKLMRunOnce
                If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                blnLoading = True
                If DeleteHKLMRunOnceMainKey(strName) = False Then btnRefresh_Click(sender, e)
                blnLoading = True
                GetHKLMRunOnceList()
                blnLoading = False

            Case List.HKLMRunOnceEx
                If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                blnLoading = True
                If DeleteHKLMRunOnceExMainKey(strName) = False Then btnRefresh_Click(sender, e)
                blnLoading = True
                GetHKLMRunOnceExList()
                blnLoading = False


            Case List.HKLMRunServices
                If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                blnLoading = True
                If DeleteHKLMRunServicesMainKey(strName) = False Then btnRefresh_Click(sender, e)
                blnLoading = True
                GetHKLMRunServicesList()
                blnLoading = False


            Case List.HKLMRunServicesOnce
                If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                blnLoading = True
                If DeleteHKLMRunServicesOnceMainKey(strName) = False Then btnRefresh_Click(sender, e)
                blnLoading = True
                GetHKLMRunServicesOnceList()
                blnLoading = False

            Case List.StartUpAll
                If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub
                blnLoading = True
                ' Both StartUp lists are deleted here by name alone, while the Delete...Key calls
                ' used for removal also take the path.
                If DeleteStartUpAllMainKey(strName) = False Then btnRefresh_Click(sender, e)
                blnLoading = True
                GetStartUpAllList()
                blnLoading = False

            Case List.StartUpUser
                blnLoading = True
                If DeleteStartUpUserMainKey(strName) = False Then btnRefresh_Click(sender, e)
                blnLoading = True
                GetStartUpUserList()
                blnLoading = False

        End Select

    End Sub

    ''' <summary>
    ''' Moves the cached entry from the list StartUp names to HKLMRun through SendTo. Like every
    ''' machine-wide target and StartUpAll, this target needs blnHKLMRight; the source list is not
    ''' checked for rights here.
    ''' </summary>
    Private Sub mnuSendToHKLMRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendToHKLMRun.Click

        If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub

        ' strName and strPath are the timer's cached values, so the entry moved is the one
        ' selected at the last tick. This handler does not reload the list afterwards.
        SendTo(StartUp, List.HKLMRun, strName, strPath)

    End Sub

    Private Sub mnuSendToHKLMRunOnce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendToHKLMRunOnce.Click

        If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub

        SendTo(StartUp, List.HKLMRunOnce, strName, strPath)

    End Sub

    Private Sub mnuSendToHKLMRunOnceEx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendToHKLMRunOnceEx.Click

        If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub

        SendTo(StartUp, List.HKLMRunOnceEx, strName, strPath)

    End Sub

    Private Sub mnuSendToHKLMRunServices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendToHKLMRunServices.Click

        If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub

        SendTo(StartUp, List.HKLMRunServices, strName, strPath)

    End Sub

    Private Sub mnuSendToHKLMRunServicesOnce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendToHKLMRunServicesOnce.Click

        If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub

        SendTo(StartUp, List.HKLMRunServicesOnce, strName, strPath)

    End Sub

    ''' <summary>
    ''' The HKCURun, HKCURunOnce and StartUpUser targets have no blnHKLMRight test here, even when
    ''' the list being shown is a machine-wide one.
    ''' </summary>
    Private Sub mnuSendToHKCURun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendToHKCURun.Click

        SendTo(StartUp, List.HKCURun, strName, strPath)

    End Sub

    Private Sub mnuSendToHKCURunOnce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendToHKCURunOnce.Click

        SendTo(StartUp, List.HKCURunOnce, strName, strPath)

    End Sub

    Private Sub mnuSendtoStartupAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendtoStartupAll.Click

        If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : Exit Sub

        SendTo(StartUp, List.StartUpAll, strName, strPath)

    End Sub

    Private Sub mnuSendToStartUpuser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendToStartUpuser.Click

        SendTo(StartUp, List.StartUpUser, strName, strPath)

    End Sub

#End Region

#Region " Settings and About "

    ''' <summary>
    ''' Writes the window bounds to the same values that FormClosing uses, then runs LoadSettings
    ''' again and opens the settings dialog modally.
    ''' </summary>
    Private Sub lblSettings_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSettings.LinkClicked

        Dim objRegKey As RegistryKey

        objRegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List", True)

        ' Str$ gives the same leading-space text as in FormClosing, for example " 640" for a width
        ' of 640.
        objRegKey.SetValue("WindowLeft", Str$(Me.Location.X))
        objRegKey.SetValue("WindowTop", Str$(Me.Location.Y))
        objRegKey.SetValue("WindowWidth", Str$(Me.Width))
        objRegKey.SetValue("WindowHeight", Str$(Me.Height))
        LoadSettings()


        frmSettings.ShowDialog()

    End Sub

    Private Sub lblAbout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAbout.LinkClicked

        frmAbout.ShowDialog()

    End Sub

#End Region

#Region " ColumnWidthChanged Check "

    ''' <summary>
    ''' Saves both column widths whenever either one changes. It returns at once while blnLoading is
    ''' up, so widths changed during a list fill are not stored.
    ''' </summary>
    Private Sub lstView_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles lstView.ColumnWidthChanged

        On Error Resume Next

        If blnLoading Then
            Exit Sub
        End If

        Dim objRegKey As RegistryKey

        objRegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List", True)


        ' Both widths are written each time, not only the column in e.ColumnIndex, so the two
        ' stored values match the view after every change.
        objRegKey.SetValue("NameColumnSize", Str$(lstView.Columns(0).Width))
        objRegKey.SetValue("PathColumnSize", Str$(lstView.Columns(1).Width))

    End Sub

#End Region

#Region " ItemChecked "

    ''' <summary>
    ''' Turns a checkbox change straight into a stored change: clearing a check runs the current
    ''' list's Delete...Key call, and setting one runs its Restore...Key call. It uses e.Item rather
    ''' than the selection or strName, so it acts on the row whose box changed even if another row
    ''' is selected.
    ''' </summary>
    Private Sub lstView_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lstView.ItemChecked

        ' ItemChecked is raised for check changes made from code as well as by the user, and
        ' blnLoading is the only guard here.
        If blnLoading Then Exit Sub

        Select Case StartUp

            Case List.HKCURun
                If e.Item.Checked = False Then
                    If DeleteHKCURunKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                Else
                    If RestoreHKCURunKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                End If

            Case List.HKCURunOnce

                If e.Item.Checked = False Then
                    If DeleteHKCURunOnceKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                Else
                    If RestoreHKCURunOnceKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                End If
            Case List.HKLMRun
                ' For machine-wide lists without blnHKLMRight, the message is shown and
                ' btnRefresh_Click reloads the list before the handler leaves. btnRefresh_Click
                ' raises blnLoading while it reloads, so any ItemChecked raised during that reload
                ' returns at once.
                If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e) : Exit Sub
                If e.Item.Checked = False Then
                    If DeleteHKLMRunKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                Else
                    If RestoreHKLMRunKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                End If

            Case List.HKLMRunOnce
                If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e) : Exit Sub
                If e.Item.Checked = False Then
                    If DeleteHKLMRunOnceKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                Else
                    If RestoreHKLMRunOnceKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                End If

            Case List.HKLMRunOnceEx
                If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e) : Exit Sub
                If e.Item.Checked = False Then
                    If DeleteHKLMRunOnceExKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                Else
                    If RestoreHKLMRunOnceExKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                End If

            Case List.HKLMRunServices
                If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e) : Exit Sub
                If e.Item.Checked = False Then
                    If DeleteHKLMRunServicesKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                Else
                    If RestoreHKLMRunServicesKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                End If

            Case List.HKLMRunServicesOnce
                If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e) : Exit Sub
                If e.Item.Checked = False Then
                    If DeleteHKLMRunServicesOnceKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                Else
                    If RestoreHKLMRunServicesOnceKey(e.Item.Text) = False Then MsgBox(LANG_ERR_REGRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                End If

            Case List.StartUpAll
                If blnHKLMRight = False Then MsgBox(LANG_ERR_ADMINRIGHT, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e) : Exit Sub
                If e.Item.Checked = False Then
                    ' Deleting from a StartUp list also passes the path from the row's second
                    ' column, as the two-argument calls in btnRemove_Click do.
                    If DeleteStartUpAllKey(e.Item.Text, e.Item.SubItems(1).Text) = False Then MsgBox(LANG_ERR_LINKDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                Else
                    If RestoreStartUpAllKey(e.Item.Text) = False Then MsgBox(LANG_ERR_LINKRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                End If

            ' StartUpUser has no rights test, as in the other handlers.
            Case List.StartUpUser
                If e.Item.Checked = False Then
                    If DeleteStartUpUserKey(e.Item.Text, e.Item.SubItems(1).Text) = False Then MsgBox(LANG_ERR_LINKDELETE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                Else
                    If RestoreStartUpUserKey(e.Item.Text) = False Then MsgBox(LANG_ERR_LINKRESTORE, MsgBoxStyle.Critical, "StartUp List") : btnRefresh_Click(sender, e)
                End If

        End Select

    End Sub

#End Region

#Region " Form Resize "

    ''' <summary>
    ''' Lays out the right side from the form size. PanelRight is the form width less 200, and
    ''' lstView fills it with 10-pixel margins above a band kept for the buttons. button_stretch
    ''' chooses between five buttons stretched across the panel and a fixed row of 114-pixel buttons
    ''' centred in PanelRight.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize


        ' For example, a form 800 wide gives a PanelRight 600 wide and a lstView 580 wide.
        Me.PanelRight.Width = Me.Width - 200

        Dim objLocation As Point

        objLocation.X = 10
        objLocation.Y = 10
        Me.lstView.Location = objLocation
        ' The list's height leaves room for button_height plus 30. For example, a PanelRight 500
        ' high with button_height 40 gives a list 430 high.
        Me.lstView.Height = PanelRight.Height - button_height - 30
        Me.lstView.Width = PanelRight.Width - 20

        If button_stretch Then


            ' PanelDownRight's top is the form height less its own height less 30. Its width is
            ' PanelRight less 10, for example 590 for a PanelRight 600 wide.
            objLocation.Y = Me.Height - Me.PanelDownRight.Height - 30
            objLocation.X = 10
            Me.PanelDownRight.Location = objLocation
            Me.PanelDownRight.Width = PanelRight.Width - 10

            Dim intButtonWidth As Integer
            ' The five buttons share the panel width less 40 for gaps. For example, 590 gives
            ' CInt(550 / 5) = 110, and CInt rounds to the nearest whole number, so 553 / 5 = 110.6
            ' gives 111.
            intButtonWidth = CInt((Me.PanelDownRight.Width - 40) / 5)

            objLocation.Y = 7
            objLocation.X = 0
            Me.btnNew.Location = objLocation
            Me.btnNew.Width = intButtonWidth

            objLocation.Y = 7
            ' The starts are w+10, 2w+15, 3w+20 and 4w+25, leaving a 10-pixel gap after the first
            ' button and 5 after each of the others. With w = 110 they are 120, 235, 350 and 465,
            ' and the last button ends at 575, inside a 590-wide panel.
            objLocation.X = intButtonWidth + 10
            Me.btnEdit.Location = objLocation
            Me.btnEdit.Width = intButtonWidth

            objLocation.Y = 7
            objLocation.X = intButtonWidth * 2 + 15
            Me.btnRun.Location = objLocation
            Me.btnRun.Width = intButtonWidth

            objLocation.Y = 7
            objLocation.X = intButtonWidth * 3 + 20
            Me.btnRefresh.Location = objLocation
            Me.btnRefresh.Width = intButtonWidth

            objLocation.Y = 7
            objLocation.X = intButtonWidth * 4 + 25
            Me.btnRemove.Location = objLocation
            Me.btnRemove.Width = intButtonWidth

        Else

            objLocation.Y = Me.Height - Me.PanelDownRight.Height - 30
            ' X is half of PanelRight's width less 300, which centres a 600-pixel strip; for
            ' example, a PanelRight 800 wide puts it at 100. The panel's width is not set in this
            ' branch.
            objLocation.X = CInt(PanelRight.Width / 2 - 300)
            Me.PanelDownRight.Location = objLocation

            objLocation.X = 0
            objLocation.Y = 7
            Me.btnNew.Location = objLocation
            ' The fixed starts 0, 124, 243, 362 and 481 with width 114 leave a 10-pixel gap after
            ' the first button and 5 after the rest, and the last button ends at 595.
            Me.btnNew.Width = 114

            objLocation.Y = 7
            objLocation.X = 124
            Me.btnEdit.Location = objLocation
            Me.btnEdit.Width = 114

            objLocation.Y = 7
            objLocation.X = 243
            Me.btnRun.Location = objLocation
            Me.btnRun.Width = 114

            objLocation.Y = 7
            objLocation.X = 362
            Me.btnRefresh.Location = objLocation
            Me.btnRefresh.Width = 114

            objLocation.Y = 7
            objLocation.X = 481
            Me.btnRemove.Location = objLocation
            Me.btnRemove.Width = 114

        End If

    End Sub

    ''' <summary>
    ''' Public entry point so other code can run this layout again. e is cast with CType, so it must
    ''' be an EventArgs or Nothing, or an InvalidCastException is thrown.
    ''' </summary>
    Public Sub MainResize(ByVal sender As Object, ByVal e As Object)

        frmMain_Resize(sender, CType(e, EventArgs))

    End Sub

#End Region

End Class
