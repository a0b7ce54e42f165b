' Manages the shortcuts in two Windows startup folders: the all-users folder, whose path is read
' from HKLM, and the current user's folder, read from HKCU. Each folder has one module with a
' matching set of routines. The list routine fills frmMain.lstView with checked rows for files in
' the folder and unchecked rows for entries recorded under a Deleted\StartUp registry key.
' Deleting a file records its name and path under that key. Restoring recreates a .lnk from the
' recorded path and then removes the record. The MainKey routines drop a record without touching
' the folder.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Module mdlStartUpAll
    Public Function GetStartUpAllFolder() As String
        ' The key is opened read-only. If the "Common Startup" value is missing, GetValue returns
        ' Nothing and ToString raises an error, which the callers' On Error handlers absorb.
        Dim Key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", False)
        Return Key.GetValue("Common Startup").ToString
    End Function
    Public Sub GetStartUpAllList()
        ' With Resume Next, a failure such as a missing folder, an unreadable link or a missing
        ' Deleted key skips only the failing statement, so the view can end up partly filled
        ' instead of the call raising.
        On Error Resume Next
        UpdateColumns()
        Dim wsh As New IWshRuntimeLibrary.WshShell
        frmMain.lstView.Clear()
        ' Sorting stays off while rows are added because rows are addressed by index (i - 1,
        ' intFileCount + i). Sorting during insertion would move rows away from those indexes, so
        ' Ascending is set only at the end.
        frmMain.lstView.Sorting = System.Windows.Forms.SortOrder.None
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSNAME, SizeName, HorizontalAlignment.Left)
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSPATH, SizePath, HorizontalAlignment.Left)
        Dim objFS As New IWshRuntimeLibrary.FileSystemObject
        Dim objFolder As IWshRuntimeLibrary.Folder = objFS.GetFolder(GetStartUpAllFolder)
        Dim Files As IWshRuntimeLibrary.Files = objFolder.Files
        Dim intFileCount, i As Integer
        ' The FileSystemObject count bounds the loop, while Dir supplies the names.
        intFileCount = Files.Count
        ' Dir with a path starts the enumeration, and each later Dir() call returns the next name
        ' in the folder.
        Dim R As String = Dir(GetStartUpAllFolder() + "\")
        For i = 1 To intFileCount
            ' A shortcut row shows the file name without ".lnk" and the link's target followed by
            ' a space and its arguments. For example, "App.lnk" pointing to "C:\App\app.exe" with
            ' no arguments gives the row "App" with path "C:\App\app.exe ".
            If Microsoft.VisualBasic.Right(R, 4) = ".lnk" Then
                frmMain.lstView.Items.Add(Microsoft.VisualBasic.Left(R, Microsoft.VisualBasic.Len(R) - 4))
                frmMain.lstView.Items.Item(i - 1).Checked = True
                ' The sub-item is created with a placeholder caption, which is replaced two lines
                ' later; column 1 holds the path.
                frmMain.lstView.Items.Item(i - 1).SubItems.Add(LANG_MAIN_LISTCOLUMNSPATH)
                Dim oShLink As IWshRuntimeLibrary.WshShortcut = wsh.CreateShortcut(GetStartUpAllFolder() + "\" + R)
                frmMain.lstView.Items.Item(i - 1).SubItems.Item(1).Text = oShLink.TargetPath + " " + oShLink.Arguments
            Else
                frmMain.lstView.Items.Add(Microsoft.VisualBasic.Left(R, Microsoft.VisualBasic.Len(R) - 4))
                frmMain.lstView.Items.Item(i - 1).Checked = True
                frmMain.lstView.Items.Item(i - 1).SubItems.Add(LANG_MAIN_LISTCOLUMNSPATH)
                ' For files that are not shortcuts, column 1 holds the file's own full path in the
                ' folder.
                frmMain.lstView.Items.Item(i - 1).SubItems.Item(1).Text = GetStartUpAllFolder() + "\" + R
            End If
            R = Dir()
        Next
        ' Dir skips hidden files that the count includes, so the disabled rows start after the
        ' rows actually added.
        intFileCount = frmMain.lstView.Items.Count
        ' Each value name in this key is an entry name and its data is the path saved by
        ' DeleteStartUpAllKey. These rows are unchecked, so the check state tells folder entries
        ' from deleted ones.
        Dim KeyDeleted As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\StartUp", True)
        Dim NamesDeleted(KeyDeleted.ValueCount) As String
        ' GetValueNames replaces the array allocated on the line above.
        NamesDeleted = KeyDeleted.GetValueNames
        For i = 0 To KeyDeleted.ValueCount - 1
            frmMain.lstView.Items.Add(NamesDeleted(i))
            ' Indexes continue from the row count after the folder loop. For example, 3 folder
            ' rows put the first deleted entry at index 3.
            frmMain.lstView.Items.Item(intFileCount + i).Checked = False
            frmMain.lstView.Items.Item(intFileCount + i).SubItems.Add(LANG_MAIN_LISTCOLUMNSPATH)
            R = KeyDeleted.GetValue(NamesDeleted(i))
            frmMain.lstView.Items.Item(intFileCount + i).SubItems.Item(1).Text = R
        Next
        frmMain.lstView.Sorting = System.Windows.Forms.SortOrder.Ascending
    End Sub
    Public Function CreateStartUpAllKey(ByVal Name As String, ByVal Path As String) As Boolean
        On Error GoTo Error1
        Dim wsh As New IWshRuntimeLibrary.WshShell
        ' CreateShortcut only prepares the link in memory; nothing is written to disk until Save.
        Dim oShLink As IWshRuntimeLibrary.WshShortcut = wsh.CreateShortcut(GetStartUpAllFolder() + "\" + Name + ".lnk")
        oShLink.TargetPath = Path
        oShLink.Description = "This shorchut create in StartUp List"
        ' The result is set to True before Save, but a failing Save jumps to Error1, which sets it
        ' back to False.
        CreateStartUpAllKey = True
        oShLink.Save()
        Exit Function
Error1:
        CreateStartUpAllKey = False
    End Function
    Public Function DeleteStartUpAllKey(ByVal Name As String, ByVal Path As String) As Boolean
        On Error GoTo Error1
        ' Name may arrive without its extension, because list rows drop ".lnk". The extension is
        ' appended only when the bare name is not a file and the .lnk one is. For example, "App"
        ' with only "App.lnk" on disk becomes "App.lnk".
        If Not FileExist(GetStartUpAllFolder() + "\" + Name) Then
            If FileExist(GetStartUpAllFolder() + "\" + Name + ".lnk") Then
                Name = Name + ".lnk"
            End If
        End If
        Dim objFS As New IWshRuntimeLibrary.FileSystemObject
        Dim objFile As IWshRuntimeLibrary.File = objFS.GetFile(GetStartUpAllFolder() + "\" + Name)
        objFile.Delete()
        DeleteStartUpAllKey = True
        ' The record is written after the file is deleted. If opening the key or SetValue fails,
        ' the function returns False even though the file is already gone.
        Dim KeyDeleted As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\StartUp", True)
        ' ".lnk" is stripped so the stored name matches the list row text, and
        ' RestoreStartUpAllKey appends it again.
        If Microsoft.VisualBasic.Right(Name, 4) = ".lnk" Then
            Name = Microsoft.VisualBasic.Left(Name, Microsoft.VisualBasic.Len(Name) - 4)
        End If
        ' The path is stored exactly as passed and later becomes the whole TargetPath on restore.
        KeyDeleted.SetValue(Name, Path)
        Exit Function
Error1:
        DeleteStartUpAllKey = False
    End Function
    Public Function RestoreStartUpAllKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim KeyDeleted As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\StartUp", True)
        Dim wsh As New IWshRuntimeLibrary.WshShell
        Dim oShLink As IWshRuntimeLibrary.WshShortcut = wsh.CreateShortcut(GetStartUpAllFolder() + "\" + Name + ".lnk")
        ' The target is the value saved at delete time; a missing value leaves GetValue returning
        ' Nothing.
        oShLink.TargetPath = KeyDeleted.GetValue(Name)
        oShLink.Description = "This shorchut restored by StartUp List"
        RestoreStartUpAllKey = True
        oShLink.Save()
        ' The record is removed only after Save succeeds, so a failed restore keeps the entry in
        ' the deleted list.
        KeyDeleted.DeleteValue(Name)
        Return True
Error1:
        RestoreStartUpAllKey = False
    End Function
    Public Function DeleteStartUpAllMainKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim KeyDeleted As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\StartUp", True)
        ' Only the registry record is removed; the startup folder is not touched.
        KeyDeleted.DeleteValue(Name)
        Return True
Error1:
        Return False
    End Function
End Module
''' <summary>
''' Mirrors mdlStartUpAll for the current user. It reads the folder from HKCU and keeps deleted
''' records under the same subkey path in HKCU, so the two modules never share records.
''' </summary>
Module mdlStartUpUser
    Public Function GetStartUpUserFolder() As String
        Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", False)
        ' The per-user folder path comes from the "Startup" value, and a missing value raises an
        ' error in the same way as for the all-users folder.
        Return Key.GetValue("Startup").ToString
    End Function
    Public Sub GetStartUpUserList()
        On Error Resume Next
        UpdateColumns()
        Dim wsh As New IWshRuntimeLibrary.WshShell
        frmMain.lstView.Clear()
        ' As in the all-users list, sorting stays off until every row has been added at its
        ' expected index.
        frmMain.lstView.Sorting = System.Windows.Forms.SortOrder.None
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSNAME, SizeName, HorizontalAlignment.Left)
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSPATH, SizePath, HorizontalAlignment.Left)
        Dim objFS As New IWshRuntimeLibrary.FileSystemObject
        Dim objFolder As IWshRuntimeLibrary.Folder = objFS.GetFolder(GetStartUpUserFolder)
        Dim Files As IWshRuntimeLibrary.Files = objFolder.Files
        Dim intFileCount, i As Integer
        intFileCount = Files.Count
        Dim R As String = Dir(GetStartUpUserFolder() + "\")
        For i = 1 To intFileCount
            If Microsoft.VisualBasic.Right(R, 4) = ".lnk" Then
                frmMain.lstView.Items.Add(Microsoft.VisualBasic.Left(R, Microsoft.VisualBasic.Len(R) - 4))
                frmMain.lstView.Items.Item(i - 1).Checked = True
                frmMain.lstView.Items.Item(i - 1).SubItems.Add(LANG_MAIN_LISTCOLUMNSPATH)
                Dim oShLink As IWshRuntimeLibrary.WshShortcut = wsh.CreateShortcut(GetStartUpUserFolder() + "\" + R)
                ' The link's target and arguments are joined with a space, matching the all-users
                ' list.
                frmMain.lstView.Items.Item(i - 1).SubItems.Item(1).Text = oShLink.TargetPath + " " + oShLink.Arguments
            Else
                frmMain.lstView.Items.Add(Microsoft.VisualBasic.Left(R, Microsoft.VisualBasic.Len(R) - 4))
                frmMain.lstView.Items.Item(i - 1).Checked = True
                frmMain.lstView.Items.Item(i - 1).SubItems.Add(LANG_MAIN_LISTCOLUMNSPATH)
                frmMain.lstView.Items.Item(i - 1).SubItems.Item(1).Text = GetStartUpUserFolder() + "\" + R
            End If
            R = Dir()
        Next
        ' The deleted rows are indexed from the number of rows actually added by the folder loop.
        intFileCount = frmMain.lstView.Items.Count
        Dim KeyDeleted As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\StartUp", True)
        Dim NamesDeleted(KeyDeleted.ValueCount) As String
        NamesDeleted = KeyDeleted.GetValueNames
        For i = 0 To KeyDeleted.ValueCount - 1
            frmMain.lstView.Items.Add(NamesDeleted(i))
            frmMain.lstView.Items.Item(intFileCount + i).Checked = False
            frmMain.lstView.Items.Item(intFileCount + i).SubItems.Add(LANG_MAIN_LISTCOLUMNSPATH)
            R = KeyDeleted.GetValue(NamesDeleted(i))
            frmMain.lstView.Items.Item(intFileCount + i).SubItems.Item(1).Text = R
        Next
        frmMain.lstView.Sorting = System.Windows.Forms.SortOrder.Ascending
    End Sub
    Public Function CreateStartUpUserKey(ByVal Name As String, ByVal Path As String) As Boolean
        On Error GoTo Error1
        Dim wsh As New IWshRuntimeLibrary.WshShell
        Dim oShLink As IWshRuntimeLibrary.WshShortcut = wsh.CreateShortcut(GetStartUpUserFolder() + "\" + Name + ".lnk")
        oShLink.TargetPath = Path
        oShLink.Description = "This shorchut create in StartUp List"
        CreateStartUpUserKey = True
        oShLink.Save()
        Exit Function
Error1:
        CreateStartUpUserKey = False
    End Function
    Public Function DeleteStartUpUserKey(ByVal Name As String, ByVal Path As String) As Boolean
        On Error GoTo Error1
        ' Resolves a bare row name to its ".lnk" file when only the shortcut exists on disk.
        If Not FileExist(GetStartUpUserFolder() + "\" + Name) Then
            If FileExist(GetStartUpUserFolder() + "\" + Name + ".lnk") Then
                Name = Name + ".lnk"
            End If
        End If
        Dim objFS As New IWshRuntimeLibrary.FileSystemObject
        Dim objFile As IWshRuntimeLibrary.File = objFS.GetFile(GetStartUpUserFolder() + "\" + Name)
        objFile.Delete()
        DeleteStartUpUserKey = True
        ' The per-user record goes to HKCU; if this step fails, the function returns False
        ' although the file was already deleted.
        Dim KeyDeleted As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\StartUp", True)
        If Microsoft.VisualBasic.Right(Name, 4) = ".lnk" Then
            Name = Microsoft.VisualBasic.Left(Name, Microsoft.VisualBasic.Len(Name) - 4)
        End If
        KeyDeleted.SetValue(Name, Path)
        Exit Function
Error1:
        DeleteStartUpUserKey = False
    End Function
    Public Function RestoreStartUpUserKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim KeyDeleted As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\StartUp", True)
        Dim wsh As New IWshRuntimeLibrary.WshShell
        Dim oShLink As IWshRuntimeLibrary.WshShortcut = wsh.CreateShortcut(GetStartUpUserFolder() + "\" + Name + ".lnk")
        ' The target is read from the per-user record saved by DeleteStartUpUserKey.
        oShLink.TargetPath = KeyDeleted.GetValue(Name)
        oShLink.Description = "This shorchut restored by StartUp List"
        RestoreStartUpUserKey = True
        oShLink.Save()
        ' The record is removed only after the link has been saved successfully.
        KeyDeleted.DeleteValue(Name)
        Return True
Error1:
        RestoreStartUpUserKey = False
    End Function
    Public Function DeleteStartUpUserMainKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim KeyDeleted As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\StartUp", True)
        ' Forgets a per-user deleted entry without creating or removing any file.
        KeyDeleted.DeleteValue(Name)
        Return True
Error1:
        Return False
    End Function
End Module
