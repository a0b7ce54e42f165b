' Restores the program's saved state from the registry at startup and creates the registry keys it
' relies on. LoadSettings is the entry point. It first makes sure the key tree exists in HKCU and
' HKLM. It then resets the user's settings to bundled defaults and restarts when the stored build
' mark is wrong, loads the chosen language, and confirms the HKLM build with the user. After that
' it decides whether HKLM can be written and copies each stored text value into controls on
' frmMain and frmSettings. The order matters: the language must be loaded before CheckVersion
' shows its message and before the button captions are read, and blnLoading stays True for the
' whole sequence.
Imports Microsoft.Win32

Module mdlSettings
    ''' <summary>
    ''' Set from the ButtonHeight value during loading and kept for code outside this module; it
    ''' holds the same number given to each button's Height.
    ''' </summary>
    Public button_height As Integer
    ''' <summary>
    ''' True unless ButtonStretch holds something other than "Yes"; a missing value counts as "Yes".
    ''' </summary>
    Public button_stretch As Boolean
    '/////////////////////////////// Checking for limited user ////////////////////////////////////////////////
    Declare Function IsNTAdmin Lib "advpack.dll" (ByVal dwReserved As Integer, ByRef lpdwReserved As Long) As Integer

    Public Sub LoadSettings()
        ' Any failing statement is skipped and loading goes on. For example, a missing image file
        ' adds nothing to the image list, and a missing value leaves its control unchanged. The
        ' flag reset at the end is still reached.
        On Error Resume Next
        ' Stays True until the very last step, after UpdateColumns, so the whole load runs with
        ' the flag set.
        blnLoading = True
        Dim reg As RegistryKey

        ' Runs before the settings key is opened, so that key exists even on a first run.
        CreateMainSubKeys()

        '//////////////////check ver/////////////////////
        If CheckUser() = False Then
            ' The HKCU build mark is not "3", so the bundled DefaultSettings.reg is imported
            ' silently with regedit /s. WaitForExit makes the import finish before a fresh copy of
            ' the program starts, and End stops this copy. The new process then reads the imported
            ' values from the start.
            Process.Start(Environ("windir") & "\regedit.exe", "/s " & Chr(34) & My.Application.Info.DirectoryPath & "\DefaultSettings.reg" & Chr(34)).WaitForExit()
            Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, My.Application.Info.AssemblyName & ".exe"))
            End
        End If
        GetLanguageList()
        ' Registry key names ignore case, so "Startup List" opens the same key that
        ' CreateMainSubKeys created as "StartUp List".
        reg = Registry.CurrentUser.OpenSubKey("SOFTWARE\" & "© Ivanov Pyotr Sergeevich" & "\" & "Startup List")
        ' The file name is the Language value plus ".lng" in the Language folder. For example,
        ' "English" gives <app folder>\Language\English.lng.
        LoadLanguage(My.Application.Info.DirectoryPath & "\Language\" & reg.GetValue("Language") & ".lng")
        frmSettings.cmbLanguage.Text = reg.GetValue("Language")

        '//////////////////////////////////////////////////////////////
        If CheckVersion() = False Then
            End
        End If

        '//////////////////////////////////////////////////////////////
        If IsNT() = True Then
            ' A missing AdminCheck value is not "No", so the rights check runs by default. Only
            ' "No" skips it and assumes HKLM write rights. On a platform other than NT there are
            ' no administrator rights to lack, so blnHKLMRight is True.
            If reg.GetValue("AdminCheck") <> "No" Then
                ' IsAdmin turns the advpack result into a Boolean: zero is False and any other
                ' value is True.
                blnHKLMRight = IsAdmin()
                frmSettings.chkAdminCheck.Checked = True
            Else
                blnHKLMRight = True
                frmSettings.chkAdminCheck.Checked = False
            End If
        Else
            blnHKLMRight = True
        End If

        Dim objSize As Size
        Dim objLocation As Point

        '----------------------- Load settings -----------------------
        If reg.GetValue("Memory") <> "No" Then
            ' CurrentTab chooses which startup list is read first and which link label shows as
            ' visited. A value matching no Case loads no list in this branch and leaves every
            ' label as it was.
            Select Case reg.GetValue("CurrentTab")
                Case "HKLMRun"
                    GetHKLMRunList()
                    ' In every Case exactly one label is marked visited, the one whose list was
                    ' just loaded, so the labels show the current tab.
                    StartUp = List.HKLMRun
                    frmMain.lblRegistryAllRun.LinkVisited = True
                    frmMain.lblRegistryAllRunOnce.LinkVisited = False
                    frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                    frmMain.lblRegistryAllRunServices.LinkVisited = False
                    frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                    frmMain.lblRegistryUserRun.LinkVisited = False
                    frmMain.lblRegistryUserRunOnce.LinkVisited = False
                    frmMain.lblStartupUser.LinkVisited = False
                    frmMain.lblStartUpAll.LinkVisited = False

                Case "HKLMRunOnce"
                    GetHKLMRunOnceList()
                    StartUp = List.HKLMRunOnce
                    frmMain.lblRegistryAllRun.LinkVisited = False
                    frmMain.lblRegistryAllRunOnce.LinkVisited = True
                    frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                    frmMain.lblRegistryAllRunServices.LinkVisited = False
                    frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                    frmMain.lblRegistryUserRun.LinkVisited = False
                    frmMain.lblRegistryUserRunOnce.LinkVisited = False
                    frmMain.lblStartupUser.LinkVisited = False
                    frmMain.lblStartUpAll.LinkVisited = False

                Case "HKLMRunOnceEx"
                    GetHKLMRunOnceExList()
                    StartUp = List.HKLMRunOnceEx
                    frmMain.lblRegistryAllRun.LinkVisited = False
                    frmMain.lblRegistryAllRunOnce.LinkVisited = False
                    frmMain.lblRegistryAllRunOnceEx.LinkVisited = True
                    frmMain.lblRegistryAllRunServices.LinkVisited = False
                    frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                    frmMain.lblRegistryUserRun.LinkVisited = False
                    frmMain.lblRegistryUserRunOnce.LinkVisited = False
                    frmMain.lblStartupUser.LinkVisited = False
                    frmMain.lblStartUpAll.LinkVisited = False


                Case "HKLMRunServices"
                    GetHKLMRunServicesList()
                    StartUp = List.HKLMRunServices
                    frmMain.lblRegistryAllRun.LinkVisited = False
                    frmMain.lblRegistryAllRunOnce.LinkVisited = False
                    frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                    frmMain.lblRegistryAllRunServices.LinkVisited = True
                    frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                    frmMain.lblRegistryUserRun.LinkVisited = False
                    frmMain.lblRegistryUserRunOnce.LinkVisited = False
                    frmMain.lblStartupUser.LinkVisited = False
                    frmMain.lblStartUpAll.LinkVisited = False

                Case "HKLMRunServicesOnce"
                    GetHKLMRunServicesOnceList()
                    StartUp = List.HKLMRunServicesOnce
                    frmMain.lblRegistryAllRun.LinkVisited = False
                    frmMain.lblRegistryAllRunOnce.LinkVisited = False
                    frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                    frmMain.lblRegistryAllRunServices.LinkVisited = False
                    frmMain.lblRegistryAllRunServicesOnce.LinkVisited = True
                    frmMain.lblRegistryUserRun.LinkVisited = False
                    frmMain.lblRegistryUserRunOnce.LinkVisited = False
                    frmMain.lblStartupUser.LinkVisited = False
                    frmMain.lblStartUpAll.LinkVisited = False

                Case "HKCURun"
                    GetHKCURunList()
                    StartUp = List.HKCURun
                    frmMain.lblRegistryAllRun.LinkVisited = False
                    frmMain.lblRegistryAllRunOnce.LinkVisited = False
                    frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                    frmMain.lblRegistryAllRunServices.LinkVisited = False
                    frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                    frmMain.lblRegistryUserRun.LinkVisited = True
                    frmMain.lblRegistryUserRunOnce.LinkVisited = False
                    frmMain.lblStartupUser.LinkVisited = False
                    frmMain.lblStartUpAll.LinkVisited = False

                Case "HKCURunOnce"
                    GetHKCURunOnceList()
                    StartUp = List.HKCURunOnce
                    frmMain.lblRegistryAllRun.LinkVisited = False
                    frmMain.lblRegistryAllRunOnce.LinkVisited = False
                    frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                    frmMain.lblRegistryAllRunServices.LinkVisited = False
                    frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                    frmMain.lblRegistryUserRun.LinkVisited = False
                    frmMain.lblRegistryUserRunOnce.LinkVisited = True
                    frmMain.lblStartupUser.LinkVisited = False
                    frmMain.lblStartUpAll.LinkVisited = False

                Case "StartUpAll"
                    GetStartUpAllList()
                    StartUp = List.StartUpAll
                    frmMain.lblRegistryAllRun.LinkVisited = False
                    frmMain.lblRegistryAllRunOnce.LinkVisited = False
                    frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                    frmMain.lblRegistryAllRunServices.LinkVisited = False
                    frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                    frmMain.lblRegistryUserRun.LinkVisited = False
                    frmMain.lblRegistryUserRunOnce.LinkVisited = False
                    frmMain.lblStartupUser.LinkVisited = False
                    frmMain.lblStartUpAll.LinkVisited = True

                Case "StartUpUser"
                    GetStartUpUserList()
                    StartUp = List.StartUpUser
                    frmMain.lblRegistryAllRun.LinkVisited = False
                    frmMain.lblRegistryAllRunOnce.LinkVisited = False
                    frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
                    frmMain.lblRegistryAllRunServices.LinkVisited = False
                    frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
                    frmMain.lblRegistryUserRun.LinkVisited = False
                    frmMain.lblRegistryUserRunOnce.LinkVisited = False
                    frmMain.lblStartupUser.LinkVisited = True
                    frmMain.lblStartUpAll.LinkVisited = False
            End Select

            frmSettings.chkMemory.Checked = True

            ' Val takes the leading number of the stored text; for example, "600" gives 600.
            frmMain.Height = Val(reg.GetValue("WindowHeight"))
            frmMain.Width = Val(reg.GetValue("WindowWidth"))

            ' The point is built in a local Point and assigned whole, so both coordinates land
            ' together.
            objLocation.X = Val(reg.GetValue("WindowLeft"))
            objLocation.Y = Val(reg.GetValue("WindowTop"))
            frmMain.Location = objLocation
        Else
            ' With Memory set to "No", the saved tab and window size and position are ignored. The
            ' HKLM Run list is always the starting view.
            GetHKLMRunList()
            StartUp = List.HKLMRun
            frmMain.lblRegistryAllRun.LinkVisited = True
            frmMain.lblRegistryAllRunOnce.LinkVisited = False
            frmMain.lblRegistryAllRunOnceEx.LinkVisited = False
            frmMain.lblRegistryAllRunServices.LinkVisited = False
            frmMain.lblRegistryAllRunServicesOnce.LinkVisited = False
            frmMain.lblRegistryUserRun.LinkVisited = False
            frmMain.lblRegistryUserRunOnce.LinkVisited = False
            frmMain.lblStartupUser.LinkVisited = False
            frmMain.lblStartUpAll.LinkVisited = False
            frmSettings.chkMemory.Checked = False
        End If

        '-------------------------- Main menu style -------------------------'
        Select Case reg.GetValue("Menu")
            ' Only the exact text "Office 2003" selects the Professional renderer. Any other or
            ' missing value falls to System rendering, and the settings combo then shows
            ' "Windows".
            Case "Office 2003"
                frmMain.pmnuContext.RenderMode = ToolStripRenderMode.Professional
                frmSettings.cmbMenuStyle.Text = "Office 2003"
            Case Else
                frmMain.pmnuContext.RenderMode = ToolStripRenderMode.System
                frmSettings.cmbMenuStyle.Text = "Windows"
        End Select

        '------------------------ Menu icons ----------------------------'
        objSize.Height = Val(reg.GetValue("MenuIconSizeHeight", "25"))
        ' Each registry value is read twice, once for the Size and once for the matching settings
        ' box. A missing value yields the text "25", which Val turns into 25.
        frmSettings.nupMenuIconWidth.Value = Val(reg.GetValue("MenuIconSizeWidth", "25"))
        objSize.Width = Val(reg.GetValue("MenuIconSizeWidth", "25"))
        frmSettings.nupMenuIconHeight.Value = Val(reg.GetValue("MenuIconSizeHeight", "25"))
        ' objSize is a Size structure, so the menu gets its own copy and reusing objSize below does
        ' not change it.
        frmMain.pmnuContext.ImageScalingSize = objSize

        '----------------------- Buttons load ------------------------'
        objSize.Height = Val(reg.GetValue("ButtonImageSizeHeight", "25"))
        ' Same pattern as the menu icons: width and height default to 25 each when their values
        ' are missing.
        frmSettings.nupButtonImageWidth.Value = Val(reg.GetValue("ButtonImageSizeWidth", "25"))
        objSize.Width = Val(reg.GetValue("ButtonImageSizeWidth", "25"))
        frmSettings.nupButtonImageHeight.Value = Val(reg.GetValue("ButtonImageSizeHeight", "25"))
        frmMain.ImageList.ImageSize = objSize
        ' Images are appended, not replaced. The button indexes below assume the list starts
        ' empty, giving New=0, Edit=1, Run=2, Refresh=3, Remove=4, Restore=5.
        frmMain.ImageList.Images.Add(Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "Images", "New.png")))
        frmMain.ImageList.Images.Add(Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "Images", "Edit.png")))
        frmMain.ImageList.Images.Add(Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "Images", "Run.png")))
        frmMain.ImageList.Images.Add(Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "Images", "Refresh.png")))
        frmMain.ImageList.Images.Add(Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "Images", "Remove.png")))
        frmMain.ImageList.Images.Add(Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "Images", "Restore.png")))

        ' Only these four buttons get an index here; btnRemove gets an image list below but no
        ' index in this module.
        frmMain.btnNew.ImageIndex = 0
        frmMain.btnEdit.ImageIndex = 1
        frmMain.btnRun.ImageIndex = 2
        frmMain.btnRefresh.ImageIndex = 3

        ' A missing ButtonShowImage value counts as "Yes". Only "No" detaches the image list from
        ' the buttons.
        Select Case reg.GetValue("ButtonShowImage", "Yes")
            Case "No"
                frmMain.btnEdit.ImageList = Nothing
                frmMain.btnNew.ImageList = Nothing
                frmMain.btnRefresh.ImageList = Nothing
                frmMain.btnRemove.ImageList = Nothing
                frmMain.btnRun.ImageList = Nothing

                ' The shared language strings are overwritten in place with their DelSpace
                ' results, so later readers of these strings see the changed text.
                LANG_BUTTONS_NEW = DelSpace(LANG_BUTTONS_NEW)
                LANG_BUTTONS_EDIT = DelSpace(LANG_BUTTONS_EDIT)
                LANG_BUTTONS_RUN = DelSpace(LANG_BUTTONS_RUN)
                LANG_BUTTONS_REFRESH = DelSpace(LANG_BUTTONS_REFRESH)
                LANG_BUTTONS_REMOVE = DelSpace(LANG_BUTTONS_REMOVE)
                LANG_BUTTONS_RESTORE = DelSpace(LANG_BUTTONS_RESTORE)

                frmMain.btnEdit.Text = LANG_BUTTONS_EDIT
                frmMain.btnNew.Text = LANG_BUTTONS_NEW
                frmMain.btnRefresh.Text = LANG_BUTTONS_REFRESH
                frmMain.btnRun.Text = LANG_BUTTONS_RUN

                frmSettings.chkButtonImage.Checked = False

            Case Else
                frmSettings.chkButtonImage.Checked = True
                frmMain.btnEdit.ImageList = frmMain.ImageList
                frmMain.btnNew.ImageList = frmMain.ImageList
                frmMain.btnRefresh.ImageList = frmMain.ImageList
                frmMain.btnRemove.ImageList = frmMain.ImageList
                frmMain.btnRun.ImageList = frmMain.ImageList
        End Select

        ' A missing ButtonHeight value gives 25 for the settings box, every button and
        ' button_height.
        frmSettings.nupButton.Value = Val(reg.GetValue("ButtonHeight", "25"))

        frmMain.btnEdit.Height = Val(reg.GetValue("ButtonHeight", "25"))
        frmMain.btnNew.Height = Val(reg.GetValue("ButtonHeight", "25"))
        frmMain.btnRefresh.Height = Val(reg.GetValue("ButtonHeight", "25"))
        frmMain.btnRemove.Height = Val(reg.GetValue("ButtonHeight", "25"))
        frmMain.btnRun.Height = Val(reg.GetValue("ButtonHeight", "25"))
        ' The panel is the button height plus 20; for example, a ButtonHeight of 25 makes the
        ' panel 45 high.
        frmMain.PanelDownRight.Height = Val(reg.GetValue("ButtonHeight", "25")) + 20
        button_height = Val(reg.GetValue("ButtonHeight", "25"))

        ' A missing ButtonStretch value reads as "Yes", so stretching is on by default.
        If reg.GetValue("ButtonStretch", "Yes") = "Yes" Then
            button_stretch = True
            frmSettings.chkAutoResize.Checked = True
        Else
            button_stretch = False
            frmSettings.chkAutoResize.Checked = False
        End If

        '-------------------------- Grid show ------------------------'
        If reg.GetValue("ShowGrid") = "Yes" Then
            frmMain.lstView.GridLines = True
            frmSettings.chkGridShow.Checked = True
        Else
            frmMain.lstView.GridLines = False
            frmSettings.chkGridShow.Checked = False
        End If

        '---------------------- Main menu show icons -----------------------'
        If reg.GetValue("MenuShowImage") = "No" Then
            ' A zero ImageScalingSize replaces the icon size set earlier, so no menu icons are
            ' drawn. Any value other than "No", including a missing one, keeps the icons.
            objSize.Height = 0
            objSize.Width = 0
            frmMain.pmnuContext.ImageScalingSize = objSize
            frmSettings.chkMenuImage.Checked = False
        Else : frmSettings.chkMenuImage.Checked = True
        End If

        '------------------------ Check of CLSID --------------------------
        frmSettings.chkIconCPL.Checked = CheckCLSID()

        ' Column widths are read last, just before loading is marked finished.
        UpdateColumns()
        blnLoading = False
    End Sub
    '///////////////////////////////////////////////////////////////////////
    Public Function IsNT() As Boolean
        ' True on Win32NT-family platforms; on every other PlatformID the caller assumes HKLM can
        ' be written.
        If System.Environment.OSVersion.Platform = PlatformID.Win32NT Then
            IsNT = True
        Else
            IsNT = False
        End If
    End Function

    Public Function IsAdmin() As Boolean
        ' The Integer returned by IsNTAdmin is converted to Boolean, so any nonzero result means
        ' administrator.
        IsAdmin = IsNTAdmin(0, 0)
    End Function
    '///////////////////////////////////////////////////////////////////////
    Public Sub CreateMainSubKeys()
        ' Each key is opened writable one level deeper and its children are created. CreateSubKey
        ' leaves an existing key as it is, so running this on every start keeps the tree without
        ' erasing stored values.
        On Error Resume Next
        Dim reg As RegistryKey

        '-------------------- HKCU ------------------'
        reg = Registry.CurrentUser.OpenSubKey("SOFTWARE", True)
        ' The program's own key is created under HKCU\SOFTWARE; every later path in this module
        ' goes through it.
        reg.CreateSubKey("© Ivanov Pyotr Sergeevich")

        reg = Registry.CurrentUser.OpenSubKey("SOFTWARE\" & "© Ivanov Pyotr Sergeevich", True)
        reg.CreateSubKey("StartUp List")

        reg = Registry.CurrentUser.OpenSubKey("SOFTWARE\" & "© Ivanov Pyotr Sergeevich\" & "StartUp List", True)
        reg.CreateSubKey("Deleted")

        reg = Registry.CurrentUser.OpenSubKey("SOFTWARE\" & "© Ivanov Pyotr Sergeevich\" & "Startup List\" & "Deleted", True)
        reg.CreateSubKey("Registry")
        reg.CreateSubKey("StartUp")

        reg = Registry.CurrentUser.OpenSubKey("SOFTWARE\" & "© Ivanov Pyotr Sergeevich\" & "StartUp List\" & "Deleted\" & "Registry", True)
        ' HKCU gets only Run and RunOnce under Deleted\Registry, matching the two HKCU lists that
        ' LoadSettings can show.
        reg.CreateSubKey("Run")
        reg.CreateSubKey("RunOnce")

        '------------------ HKLM --------------------------'
        ' Cleared first, so that an open refused for lack of rights leaves no HKCU key to create in.
        reg = Nothing
        ' Writing under HKLM can be refused to a limited user. The error handler skips each
        ' refused statement, so the HKLM tree may be partly or wholly absent afterwards.
        reg = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
        reg.CreateSubKey("© Ivanov Pyotr Sergeevich")

        reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\" & "© Ivanov Pyotr Sergeevich", True)
        reg.CreateSubKey("StartUp List")

        reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\" & "© Ivanov Pyotr Sergeevich\" & "StartUp List", True)
        reg.CreateSubKey("Deleted")

        reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\" & "© Ivanov Pyotr Sergeevich\" & "StartUp List\" & "Deleted", True)
        reg.CreateSubKey("StartUp")
        reg.CreateSubKey("Registry")

        reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\" & "© Ivanov Pyotr Sergeevich\" & "StartUp List\" & "Deleted\" & "Registry", True)
        ' HKLM gets five children under Deleted\Registry, one for each HKLM list that LoadSettings
        ' can show.
        reg.CreateSubKey("Run")
        reg.CreateSubKey("RunOnce")
        reg.CreateSubKey("RunOnceEx")
        reg.CreateSubKey("RunServices")
        reg.CreateSubKey("RunServicesOnce")
    End Sub

    ''' <summary>
    ''' Reads Build from HKLM read-only. A missing key or a Build of 3 or less returns True without
    ''' asking. For example, "4" gives 4 &gt; 3, so LANG_ERR_VERSION is shown. Yes continues, and No
    ''' returns False, which makes LoadSettings end the program.
    ''' </summary>
    Public Function CheckVersion() As Boolean
        On Error Resume Next
        Dim reg As RegistryKey
        reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\" & "© Ivanov Pyotr Sergeevich" & "\" & "StartUp List", False)
        If reg IsNot Nothing AndAlso Val(reg.GetValue("Build")) > 3 Then
            If MsgBox(LANG_ERR_VERSION, MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "StartUp List") = MsgBoxResult.Yes Then
                CheckVersion = True
            Else : Return False
            End If
        End If
        Return True
    End Function

    Public Function CheckUser() As Boolean
        On Error Resume Next
        Dim reg As RegistryKey
        reg = Registry.CurrentUser.OpenSubKey("SOFTWARE\" & "© Ivanov Pyotr Sergeevich" & "\" & "StartUp List", False)
        ' Build is compared as text. Only "3" returns True; "3.0", "4" or a missing value returns
        ' False, which makes LoadSettings import the defaults and restart.
        Select Case reg.GetValue("Build")
            Case "3"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Searches the CLSID key names under HKEY_CLASSES_ROOT for one name, in any case, as the
    ''' registry compares key names. This function has no error handler of its own.
    ''' </summary>
    Public Function CheckCLSID() As Boolean
        Dim reg As RegistryKey
        Dim names() As Object
        Dim i As Integer

        ' The result sets chkIconCPL when loading. The loop stops at the first match and returns
        ' False when no subkey name matches.
        reg = Registry.ClassesRoot.OpenSubKey("CLSID", False)
        ReDim names(reg.SubKeyCount)
        names = reg.GetSubKeyNames

        For i = 0 To reg.SubKeyCount - 1
            ' CompareMethod.Text makes the match ignore letter case.
            If StrComp(names(i), "{D59F86C0-4FE2-4da8-B988-C967557F4A25}", CompareMethod.Text) = 0 Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Column widths come from the HKCU settings key. This Sub has no error handler of its own.
    ''' </summary>
    Public Sub UpdateColumns()
        Dim reg As RegistryKey
        reg = Registry.CurrentUser.OpenSubKey("SOFTWARE\" & "© Ivanov Pyotr Sergeevich" & "\" & "StartUp List")

        ' A missing value gives the text "250", so both columns default to 250. The numbers are
        ' kept in SizeName and SizePath for code outside this module.
        SizeName = Val(reg.GetValue("NameColumnSize", "250"))
        SizePath = Val(reg.GetValue("PathColumnSize", "250"))
    End Sub
End Module
