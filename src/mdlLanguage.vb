' Holds the text shown on the application's forms in public module-level strings, fills them from
' a language file, and pushes them onto the controls. LoadLanguage takes the path of a language
' file. For each key, FindStr scans that file for the first entry that begins with the key, and
' CutStr removes the key and one separator character. ApplyLanguage then copies the results onto
' the main, new, edit, settings and about forms. GetLanguageList fills the settings form's
' language combo box from the .lng files in the Language folder beside the executable. Option
' Compare Text makes every key and extension comparison in this module case-insensitive.
Option Compare Text
Option Explicit On
Imports IWshRuntimeLibrary

Module mdlLanguage
    ''' <summary>
    ''' Each field holds one translated string. It stays Nothing until LoadLanguage runs, and it is
    ''' also set to Nothing when its key is absent from the file, because CutStr then returns
    ''' Nothing.
    ''' </summary>
    Public LANG_MENU_NEW As String
    Public LANG_MENU_EDIT As String
    Public LANG_MENU_RUN As String
    Public LANG_MENU_REFRESH As String
    Public LANG_MENU_REMOVE As String
    Public LANG_MENU_RESTORE As String
    Public LANG_MENU_DELETE As String
    Public LANG_MENU_SENDTO As String
    Public LANG_MENU_SENDTO_HKLMRUN As String
    Public LANG_MENU_SENDTO_HKLMRUNONCE As String
    Public LANG_MENU_SENDTO_HKLMRUNONCEEX As String
    Public LANG_MENU_SENDTO_HKLMRUNSERVICES As String
    Public LANG_MENU_SENDTO_HKLMRUNSERVICESONCE As String
    Public LANG_MENU_SENDTO_HKCURUN As String
    Public LANG_MENU_SENDTO_HKCURUNONCE As String
    Public LANG_MENU_SENDTO_STARTUPALL As String
    Public LANG_MENU_SENDTO_STARTUPUSER As String

    Public LANG_BUTTONS_NEW As String
    Public LANG_BUTTONS_EDIT As String
    Public LANG_BUTTONS_RUN As String
    Public LANG_BUTTONS_REFRESH As String
    Public LANG_BUTTONS_REMOVE As String
    Public LANG_BUTTONS_RESTORE As String

    Public LANG_MAIN_REGISTRY As String
    Public LANG_MAIN_REGISTRYALL As String
    Public LANG_MAIN_REGISTRYUSER As String
    Public LANG_MAIN_REGISTRYALLRUN As String
    Public LANG_MAIN_REGISTRYALLRUNONCE As String
    Public LANG_MAIN_REGISTRYALLRUNONCEEX As String
    Public LANG_MAIN_REGISTRYALLRUNSERVICES As String
    Public LANG_MAIN_REGISTRYALLRUNSERVICESONCE As String
    Public LANG_MAIN_REGISTRYUSERRUN As String
    Public LANG_MAIN_REGISTRYUSERRUNONCE As String
    Public LANG_MAIN_STARTUPFOLDER As String
    Public LANG_MAIN_STARTUPALL As String
    Public LANG_MAIN_STARTUPUSER As String
    Public LANG_MAIN_ABOUT As String
    Public LANG_MAIN_SETTINGS As String

    Public LANG_MAIN_LISTCOLUMNSNAME As String
    Public LANG_MAIN_LISTCOLUMNSPATH As String


    Public LANG_NEW_NAME As String
    Public LANG_NEW_PATH As String
    Public LANG_NEW_BROWSE As String
    Public LANG_NEW_OK As String
    Public LANG_NEW_CANCEL As String
    Public LANG_NEW_FILTEREXE As String
    Public LANG_NEW_FILTERALL As String

    Public LANG_EDIT_NAME As String
    Public LANG_EDIT_PATH As String
    Public LANG_EDIT_BROWSE As String
    Public LANG_EDIT_OK As String
    Public LANG_EDIT_CANCEL As String
    Public LANG_EDIT_FILTEREXE As String
    Public LANG_EDIT_FILTERALL As String

    Public LANG_SETTINGS_LANGUAGE As String
    Public LANG_SETTINGS_VIEW As String
    Public LANG_SETTINGS_SHOWGRID As String
    Public LANG_SETTINGS_MENUSTYLE As String
    Public LANG_SETTINGS_MENUSIZE As String
    Public LANG_SETTINGS_MENUIMAGE As String
    Public LANG_SETTINGS_OTHER As String
    Public LANG_SETTINGS_MEMORY As String
    Public LANG_SETTINGS_CHECKADMIN As String
    Public LANG_SETTINGS_CPLICON As String
    Public LANG_SETTINGS_OK As String
    Public LANG_SETTINGS_CANCEL As String
    Public LANG_SETTINGS_TITLE As String
    Public LANG_SETTINGS_BUTTONIMAGE As String
    Public LANG_SETTINGS_MENUIMAGESIZE As String
    Public LANG_SETTINGS_BUTTONIMAGESIZE As String
    Public LANG_SETTINGS_BUTTONHEIGHT As String
    Public LANG_SETTINGS_STRETCH As String

    Public LANG_ABOUT As String

    Public LANG_ERR_NEWNAME As String
    Public LANG_ERR_NEWPATH As String
    Public LANG_ERR_ADMINRIGHT As String
    Public LANG_ERR_REGDELETE As String
    Public LANG_ERR_LINKDELETE As String
    Public LANG_ERR_REGRESTORE As String
    Public LANG_ERR_LINKRESTORE As String
    Public LANG_ERR_DELETEMAINKEY As String
    Public LANG_ERR_NEWKEY As String
    Public LANG_ERR_NEWLINK As String
    Public LANG_ERR_VERSION As String

    ''' <summary>
    ''' Language is a file path, not a language name. FindStr reopens and rescans that file for
    ''' every field assigned below, so file size multiplies the load time. Resume Next lets one
    ''' failed lookup leave its field empty while the remaining keys are still read.
    ''' </summary>
    Public Sub LoadLanguage(ByVal Language As String)
        On Error Resume Next
        LANG_MENU_NEW = CutStr(FindStr(Language, "mnuNew"), "mnuNew")
        LANG_MENU_EDIT = CutStr(FindStr(Language, "mnuEdit"), "mnuEdit")
        LANG_MENU_RUN = CutStr(FindStr(Language, "mnuRun"), "mnuRun")
        LANG_MENU_REFRESH = CutStr(FindStr(Language, "mnuRefresh"), "mnuRefresh")
        LANG_MENU_REMOVE = CutStr(FindStr(Language, "mnuRemove"), "mnuRemove")
        LANG_MENU_RESTORE = CutStr(FindStr(Language, "mnuRestore"), "mnuRestore")
        LANG_MENU_DELETE = CutStr(FindStr(Language, "mnuDelete"), "mnuDelete")
        ' FindStr matches on a prefix, so this key finds its own entry only if that line comes
        ' before the mnuSendToHKLMRun and similar lines. Otherwise the first of those lines is
        ' returned, and CutStr cuts it at the shorter key's length.
        LANG_MENU_SENDTO = CutStr(FindStr(Language, "mnuSendTo"), "mnuSendTo")
        LANG_MENU_SENDTO_HKLMRUN = CutStr(FindStr(Language, "mnuSendToHKLMRun"), "mnuSendToHKLMRun")
        LANG_MENU_SENDTO_HKLMRUNONCE = CutStr(FindStr(Language, "mnuSendToHKLMRunOnce"), "mnuSendToHKLMRunOnce")
        LANG_MENU_SENDTO_HKLMRUNONCEEX = CutStr(FindStr(Language, "mnuSendToHKLMRunOnceEx"), "mnuSendToHKLMRunOnceEx")
        LANG_MENU_SENDTO_HKLMRUNSERVICES = CutStr(FindStr(Language, "mnuSendToHKLMRunServices"), "mnuSendToHKLMRunServices")
        LANG_MENU_SENDTO_HKLMRUNSERVICESONCE = CutStr(FindStr(Language, "mnuSendToHKLMRunServicesOnce"), "mnuSendToHKLMRunServicesOnce")
        LANG_MENU_SENDTO_HKCURUN = CutStr(FindStr(Language, "mnuSendToHKCURun"), "mnuSendToHKCURun")
        LANG_MENU_SENDTO_HKCURUNONCE = CutStr(FindStr(Language, "mnuSendToHKCURunOnce"), "mnuSendToHKCURunOnce")
        LANG_MENU_SENDTO_STARTUPALL = CutStr(FindStr(Language, "mnuSendToStartUpAll"), "mnuSendToStartUpAll")
        LANG_MENU_SENDTO_STARTUPUSER = CutStr(FindStr(Language, "mnuSendToStartUpUser"), "mnuSendToStartUpUser")

        LANG_BUTTONS_NEW = CutStr(FindStr(Language, "btnNew"), "btnNew")
        ' The same prefix rule applies here: btnEdit also matches entries for btnEditBrowse,
        ' btnEditOK and btnEditCancel, so the btnEdit line must come first in the file.
        LANG_BUTTONS_EDIT = CutStr(FindStr(Language, "btnEdit"), "btnEdit")
        LANG_BUTTONS_RUN = CutStr(FindStr(Language, "btnRun"), "btnRun")
        LANG_BUTTONS_REFRESH = CutStr(FindStr(Language, "btnRefresh"), "btnRefresh")
        LANG_BUTTONS_REMOVE = CutStr(FindStr(Language, "btnRemove"), "btnRemove")
        LANG_BUTTONS_RESTORE = CutStr(FindStr(Language, "btnRestore"), "btnRestore")

        ' lblRegistry is a prefix of every lblRegistry key that follows, and lblRegistryAll is a
        ' prefix of the AllRun keys. Each shorter key needs its line placed above the longer ones.
        LANG_MAIN_REGISTRY = CutStr(FindStr(Language, "lblRegistry"), "lblRegistry")
        LANG_MAIN_REGISTRYALL = CutStr(FindStr(Language, "lblRegistryAll"), "lblRegistryAll")
        LANG_MAIN_REGISTRYUSER = CutStr(FindStr(Language, "lblRegistryUser"), "lblRegistryUser")
        LANG_MAIN_REGISTRYALLRUN = CutStr(FindStr(Language, "lblRegistryAllRun"), "lblRegistryAllRun")
        LANG_MAIN_REGISTRYALLRUNONCE = CutStr(FindStr(Language, "lblRegistryAllRunOnce"), "lblRegistryAllRunOnce")
        LANG_MAIN_REGISTRYALLRUNONCEEX = CutStr(FindStr(Language, "lblRegistryAllRunOnceEx"), "lblRegistryAllRunOnceEx")
        LANG_MAIN_REGISTRYALLRUNSERVICES = CutStr(FindStr(Language, "lblRegistryAllRunServices"), "lblRegistryAllRunServices")
        LANG_MAIN_REGISTRYALLRUNSERVICESONCE = CutStr(FindStr(Language, "lblRegistryAllRunServicesOnce"), "lblRegistryAllRunServicesOnce")
        LANG_MAIN_REGISTRYUSERRUN = CutStr(FindStr(Language, "lblRegistryUserRun"), "lblRegistryUserRun")
        LANG_MAIN_REGISTRYUSERRUNONCE = CutStr(FindStr(Language, "lblRegistryUserRunOnce"), "lblRegistryUserRunOnce")
        LANG_MAIN_STARTUPFOLDER = CutStr(FindStr(Language, "lblStartUpFolder"), "lblStartUpFolder")
        LANG_MAIN_STARTUPALL = CutStr(FindStr(Language, "lblStartUpAll"), "lblStartUpAll")
        LANG_MAIN_STARTUPUSER = CutStr(FindStr(Language, "lblStartUpUser"), "lblStartUpUser")
        LANG_MAIN_ABOUT = CutStr(FindStr(Language, "lblAbout"), "lblAbout")
        LANG_MAIN_SETTINGS = CutStr(FindStr(Language, "lblSettings"), "lblSettings")

        LANG_MAIN_LISTCOLUMNSNAME = CutStr(FindStr(Language, "ListColumnsName"), "ListColumnsName")
        LANG_MAIN_LISTCOLUMNSPATH = CutStr(FindStr(Language, "ListColumnsPath"), "ListColumnsPath")

        ' The new and edit dialogs have controls with the same names, but they read separate keys
        ' (lblName against lblEditName). This lets the two dialogs carry different text.
        LANG_NEW_NAME = CutStr(FindStr(Language, "lblName"), "lblName")
        LANG_NEW_PATH = CutStr(FindStr(Language, "lblPath"), "lblPath")
        LANG_NEW_BROWSE = CutStr(FindStr(Language, "btnBrowse"), "btnBrowse")
        LANG_NEW_OK = CutStr(FindStr(Language, "btnOK"), "btnOK")
        LANG_NEW_CANCEL = CutStr(FindStr(Language, "btnCancel"), "btnCancel")
        LANG_NEW_FILTEREXE = CutStr(FindStr(Language, "FilterExecutable"), "FilterExecutable")
        LANG_NEW_FILTERALL = CutStr(FindStr(Language, "FilterAll"), "FilterAll")

        LANG_EDIT_NAME = CutStr(FindStr(Language, "lblEditName"), "lblEditName")
        LANG_EDIT_PATH = CutStr(FindStr(Language, "lblEditPath"), "lblEditPath")
        LANG_EDIT_BROWSE = CutStr(FindStr(Language, "btnEditBrowse"), "btnEditBrowse")
        LANG_EDIT_OK = CutStr(FindStr(Language, "btnEditOK"), "btnEditOK")
        LANG_EDIT_CANCEL = CutStr(FindStr(Language, "btnEditCancel"), "btnEditCancel")
        LANG_EDIT_FILTEREXE = CutStr(FindStr(Language, "EditFilterExecutable"), "EditFilterExecutable")
        LANG_EDIT_FILTERALL = CutStr(FindStr(Language, "EditFilterAll"), "EditFilterAll")


        LANG_SETTINGS_LANGUAGE = CutStr(FindStr(Language, "grpLanguage"), "grpLanguage")
        LANG_SETTINGS_VIEW = CutStr(FindStr(Language, "grpView"), "grpView")
        LANG_SETTINGS_SHOWGRID = CutStr(FindStr(Language, "chkShowGrid"), "chkShowGrid")
        LANG_SETTINGS_MENUSTYLE = CutStr(FindStr(Language, "grpMenuStyle"), "grpMenuStyle")
        LANG_SETTINGS_MENUSIZE = CutStr(FindStr(Language, "lblMenuSize"), "lblMenuSize")
        LANG_SETTINGS_MENUIMAGE = CutStr(FindStr(Language, "chkMenuImage"), "chkMenuImage")
        LANG_SETTINGS_OTHER = CutStr(FindStr(Language, "grpOther"), "grpOther")
        LANG_SETTINGS_MEMORY = CutStr(FindStr(Language, "chkMemory"), "chkMemory")
        LANG_SETTINGS_CHECKADMIN = CutStr(FindStr(Language, "chkCheckAdmin"), "chkCheckAdmin")
        LANG_SETTINGS_CPLICON = CutStr(FindStr(Language, "chkCPLIcon"), "chkCPLIcon")
        LANG_SETTINGS_OK = CutStr(FindStr(Language, "btnSettingsOK"), "btnSettingsOK")
        LANG_SETTINGS_CANCEL = CutStr(FindStr(Language, "btnSettingsCancel"), "btnSettingsCancel")
        LANG_SETTINGS_TITLE = CutStr(FindStr(Language, "Title"), "Title")
        LANG_SETTINGS_BUTTONIMAGE = CutStr(FindStr(Language, "chkButtonImage"), "chkButtonImage")
        LANG_SETTINGS_MENUIMAGESIZE = CutStr(FindStr(Language, "grpMenuImageSize"), "grpMenuImageSize")
        LANG_SETTINGS_BUTTONIMAGESIZE = CutStr(FindStr(Language, "grpButtonImageSize"), "grpButtonImageSize")
        LANG_SETTINGS_BUTTONHEIGHT = CutStr(FindStr(Language, "grpHeightButtons"), "grpHeightButtons")
        LANG_SETTINGS_STRETCH = CutStr(FindStr(Language, "chkStretch"), "chkStretch")

        LANG_ABOUT = CutStr(FindStr(Language, "About"), "About")

        ' The search key and the cut key differ only in letter case. CutStr uses only the key's
        ' length, so the result is unaffected.
        LANG_ERR_NEWNAME = CutStr(FindStr(Language, "errNewName"), "errNewname")
        LANG_ERR_NEWPATH = CutStr(FindStr(Language, "errNewPath"), "errNewPath")
        LANG_ERR_ADMINRIGHT = CutStr(FindStr(Language, "errAdminRight"), "errAdminRight")
        LANG_ERR_REGDELETE = CutStr(FindStr(Language, "errRegDelete"), "errRegDelete")
        LANG_ERR_LINKDELETE = CutStr(FindStr(Language, "errLinkDelete"), "errLinkDelete")
        LANG_ERR_REGRESTORE = CutStr(FindStr(Language, "errRegRestore"), "errRegRestore")
        LANG_ERR_LINKRESTORE = CutStr(FindStr(Language, "errLinkRestore"), "errLinkRestore")
        LANG_ERR_DELETEMAINKEY = CutStr(FindStr(Language, "errDeleteMainKey"), "errDeleteMainKey")
        LANG_ERR_NEWKEY = CutStr(FindStr(Language, "errNewKey"), "errNewKey")
        LANG_ERR_NEWLINK = CutStr(FindStr(Language, "errNewLink"), "errNewLink")
        LANG_ERR_VERSION = CutStr(FindStr(Language, "errVersion"), "errVersion")

        ' When called from here, an exception inside ApplyLanguage goes to this Sub's Resume Next
        ' handler. Execution resumes after this call, so the remaining control assignments are
        ' skipped.
        ApplyLanguage()
    End Sub

    ''' <summary>
    ''' Returns the whole matching entry, key included, or "" when no entry matches or the file
    ''' cannot be opened. It always uses file number 1, so it must not run while another caller
    ''' holds that number open.
    ''' </summary>
    Public Function FindStr(ByVal Language As String, ByVal Name As String) As String
        On Error Resume Next
        FileOpen(1, Language, OpenMode.Input)
        ' A file that cannot be opened finds nothing. Under Resume Next the loop test below would
        ' raise each time and run the body forever.
        If Err.Number Then Return ""
        Dim buffer As String = ""
        ' Each Input call reads one comma-delimited field, not necessarily a whole line. A
        ' translated value containing a comma is split there, and its tail is read as a separate
        ' field that is then tested as a key.
        Do While Not EOF(1)
            Input(1, buffer)
            ' The comparison is case-insensitive under Option Compare Text, so an entry starting
            ' "MNUNEW" also satisfies a search for "mnuNew".
            If Left(buffer, Len(Name)) = Name Then
                FindStr = buffer
                ' The file must be closed before leaving so the next lookup can open number 1
                ' again. Otherwise that FileOpen would fail and the lookup would return "".
                FileClose(1)
                Exit Function
            End If
        Loop
        FileClose(1)
        FindStr = ""
    End Function

    ''' <summary>
    ''' Removes the key and the single character after it. For example, "btnOK=OK" has length 8 and
    ''' key length 5, so 8 - 5 - 1 = 2 and the result is "OK". When Text is "" or shorter than key
    ''' plus one, the length is negative and Right raises. Resume Next then skips the Return, so the
    ''' function returns Nothing.
    ''' </summary>
    Public Function CutStr(ByVal Text As String, ByVal Name As String) As String
        On Error Resume Next
        Return Right(Text, Len(Text) - Len(Name) - 1)

    End Function

    ''' <summary>
    ''' Writes the loaded strings onto the default instances of the forms. Referring to a form here
    ''' creates its default instance if it does not exist yet. Fields not assigned below keep only
    ''' the values LoadLanguage stored in them. This Sub has no error handler of its own.
    ''' </summary>
    Public Sub ApplyLanguage()
        With frmMain
            .mnuNew.Text = LANG_MENU_NEW
            .mnuEdit.Text = LANG_MENU_EDIT
            .mnuRun.Text = LANG_MENU_RUN
            .mnuRefresh.Text = LANG_MENU_REFRESH
            .mnuRemove.Text = LANG_MENU_REMOVE
            .mnuRestore.Text = LANG_MENU_RESTORE
            .mnuDelete.Text = LANG_MENU_DELETE
            .mnuSendTo.Text = LANG_MENU_SENDTO
            .mnuSendToHKLMRun.Text = LANG_MENU_SENDTO_HKLMRUN
            .mnuSendToHKLMRunOnce.Text = LANG_MENU_SENDTO_HKLMRUNONCE
            .mnuSendToHKLMRunOnceEx.Text = LANG_MENU_SENDTO_HKLMRUNONCEEX
            .mnuSendToHKLMRunServices.Text = LANG_MENU_SENDTO_HKLMRUNSERVICES
            .mnuSendToHKLMRunServicesOnce.Text = LANG_MENU_SENDTO_HKLMRUNSERVICESONCE
            .mnuSendToHKCURun.Text = LANG_MENU_SENDTO_HKCURUN
            .mnuSendToHKCURunOnce.Text = LANG_MENU_SENDTO_HKCURUNONCE
            .mnuSendtoStartupAll.Text = LANG_MENU_SENDTO_STARTUPALL
            .mnuSendToStartUpuser.Text = LANG_MENU_SENDTO_STARTUPUSER

            .btnNew.Text = LANG_BUTTONS_NEW
            .btnEdit.Text = LANG_BUTTONS_EDIT
            .btnRun.Text = LANG_BUTTONS_RUN
            .btnRefresh.Text = LANG_BUTTONS_REFRESH
            .btnRemove.Text = LANG_BUTTONS_REMOVE

            .lblRegistry.Text = LANG_MAIN_REGISTRY
            .lblRegistryAll.Text = LANG_MAIN_REGISTRYALL
            .lblRegistryAllRun.Text = LANG_MAIN_REGISTRYALLRUN
            .lblRegistryAllRunOnce.Text = LANG_MAIN_REGISTRYALLRUNONCE
            .lblRegistryAllRunOnceEx.Text = LANG_MAIN_REGISTRYALLRUNONCEEX
            .lblRegistryAllRunServices.Text = LANG_MAIN_REGISTRYALLRUNSERVICES
            .lblRegistryAllRunServicesOnce.Text = LANG_MAIN_REGISTRYALLRUNSERVICESONCE
            .lblRegistryUser.Text = LANG_MAIN_REGISTRYUSER
            .lblRegistryUserRun.Text = LANG_MAIN_REGISTRYUSERRUN
            .lblRegistryUserRunOnce.Text = LANG_MAIN_REGISTRYUSERRUNONCE
            ' The control is named lblStartUp, but it receives the text read under the key
            ' lblStartUpFolder.
            .lblStartUp.Text = LANG_MAIN_STARTUPFOLDER
            .lblStartUpAll.Text = LANG_MAIN_STARTUPALL
            .lblStartupUser.Text = LANG_MAIN_STARTUPUSER

            .lblAbout.Text = LANG_MAIN_ABOUT
            .lblSettings.Text = LANG_MAIN_SETTINGS

        End With

        With frmNew
            .lblName.Text = LANG_NEW_NAME
            .lblPath.Text = LANG_NEW_PATH
            .btnBrowse.Text = LANG_NEW_BROWSE
            .btnCancel.Text = LANG_NEW_CANCEL
            .btnOK.Text = LANG_NEW_OK
        End With

        ' These controls share names with frmNew but take the edit-dialog strings, so the two
        ' forms are set independently.
        With frmEdit
            .lblName.Text = LANG_EDIT_NAME
            .lblPath.Text = LANG_EDIT_PATH
            .btnBrowse.Text = LANG_EDIT_BROWSE
            .btnCancel.Text = LANG_EDIT_CANCEL
            .btnOK.Text = LANG_EDIT_OK
        End With

        ' Several control names differ from their keys: chkGridShow takes chkShowGrid, grpSize
        ' takes grpMenuImageSize, grpImageSize takes grpButtonImageSize, grpButtonSize takes
        ' grpHeightButtons, chkAutoResize takes chkStretch, chkAdminCheck takes chkCheckAdmin, and
        ' chkIconCPL takes chkCPLIcon.
        With frmSettings
            .grpLanguage.Text = LANG_SETTINGS_LANGUAGE
            .grpView.Text = LANG_SETTINGS_VIEW
            .chkGridShow.Text = LANG_SETTINGS_SHOWGRID
            .grpMenuStyle.Text = LANG_SETTINGS_MENUSTYLE
            .chkButtonImage.Text = LANG_SETTINGS_BUTTONIMAGE
            .grpSize.Text = LANG_SETTINGS_MENUIMAGESIZE
            .grpImageSize.Text = LANG_SETTINGS_BUTTONIMAGESIZE
            .grpButtonSize.Text = LANG_SETTINGS_BUTTONHEIGHT
            .chkAutoResize.Text = LANG_SETTINGS_STRETCH
            .chkMenuImage.Text = LANG_SETTINGS_MENUIMAGE
            .grpOther.Text = LANG_SETTINGS_OTHER
            .chkMemory.Text = LANG_SETTINGS_MEMORY
            .chkAdminCheck.Text = LANG_SETTINGS_CHECKADMIN
            .chkIconCPL.Text = LANG_SETTINGS_CPLICON
            .btnCancel.Text = LANG_SETTINGS_CANCEL
            .btnOK.Text = LANG_SETTINGS_OK
            ' This sets the settings window's caption from the generic key Title. Any entry
            ' beginning with "Title" that comes first in the file would supply it.
            .Text = LANG_SETTINGS_TITLE


        End With


        ' The about window gets only its caption from the file.
        frmAbout.Text = LANG_ABOUT

    End Sub

    ''' <summary>
    ''' Lists available languages by their file names without the extension, so the combo entries
    ''' are base names rather than paths. Resume Next keeps a missing folder or a failing call from
    ''' raising out of this Sub.
    ''' </summary>
    Public Sub GetLanguageList()
        On Error Resume Next
        Dim Files As Files
        Dim F As Folder
        Dim FSO As FileSystemObject
        Dim nCount As Integer, i As Integer
        Dim strBuf As String

        FSO = New FileSystemObject
        ' If the folder does not exist, this call and the next two fail under Resume Next. nCount
        ' then stays 0 and the combo box is left cleared and empty.
        F = FSO.GetFolder(My.Application.Info.DirectoryPath & "\Language\")
        Files = F.Files

        ' The combo box is cleared first so repeated calls do not add duplicate entries.
        frmSettings.cmbLanguage.Items.Clear()
        nCount = Files.Count

        ' Dir with the folder path returns its first file name, and each later Dir() call returns
        ' the next one. The file count from FileSystemObject only bounds how many names are
        ' fetched.
        strBuf = Dir(My.Application.Info.DirectoryPath & "\Language\")

        For i = 1 To nCount
            ' The extension test is case-insensitive, so both "German.lng" and "German.LNG"
            ' qualify. Len 10 - 4 = 6 keeps "German". Files without the extension are passed over
            ' but still use up one loop step.
            If Right(strBuf, 4) = ".lng" Then
                frmSettings.cmbLanguage.Items.Add(Left(strBuf, Len(strBuf) - 4))
            End If
            strBuf = Dir()
        Next
    End Sub

End Module
