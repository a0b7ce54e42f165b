Module mdlHKLMRunOnceEx
    ''' <summary>
    ''' Fills the main list view with the live RunOnceEx values, checked, followed by the entries
    ''' kept in the holding area, unchecked.
    ''' </summary>
    Sub GetHKLMRunOnceExList()
        On Error Resume Next
        UpdateColumns()
        Dim Registry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnceEx", False)
        Dim RegistryDeleted As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunOnceEx", False)
        Dim Path As String
        Dim LiveCount As Integer
        Dim Names(Registry.ValueCount) As String
        Names = Registry.GetValueNames
        Dim NamesDeleted(RegistryDeleted.ValueCount) As String
        NamesDeleted = RegistryDeleted.GetValueNames
        Dim a As Integer
        Dim b As Integer
        'Update ListView
        frmMain.lstView.Clear() 'Clear listview
        ' Sorting stays off while filling so each new item lands at the end and the indexes a and
        ' LiveCount + b address the item just added.
        frmMain.lstView.Sorting = SortOrder.None 'Set sorting order
        'Add listview columns
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSNAME, SizeName, HorizontalAlignment.Left)
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSPATH, SizePath, HorizontalAlignment.Left)
        For a = 0 To Registry.ValueCount - 1 'Add data to listview
            'Add data to listview
            frmMain.lstView.Items.Add(Names(a))
            frmMain.lstView.Items.Item(a).Checked = True
            frmMain.lstView.Items.Item(a).SubItems.Add(LANG_MAIN_LISTCOLUMNSPATH)
            'Geting path from value
            Path = Registry.GetValue(frmMain.lstView.Items.Item(a).Text)
            frmMain.lstView.Items.Item(a).SubItems(1).Text = Path
        Next
        ' The rows added above, none when the live key is missing.
        LiveCount = frmMain.lstView.Items.Count
        For b = 0 To RegistryDeleted.ValueCount - 1
            frmMain.lstView.Items.Add(NamesDeleted(b))
            ' Held entries come after the live ones, so their index is offset by the live value
            ' count.
            frmMain.lstView.Items.Item(LiveCount + b).Checked = False
            frmMain.lstView.Items.Item(LiveCount + b).SubItems.Add(LANG_MAIN_LISTCOLUMNSPATH)
            Path = RegistryDeleted.GetValue(frmMain.lstView.Items.Item(LiveCount + b).Text)
            frmMain.lstView.Items.Item(LiveCount + b).SubItems(1).Text = Path
        Next
        ' Sorting is switched on only after both loops so the finished list is reordered by name
        ' once.
        frmMain.lstView.Sorting = SortOrder.Ascending 'Set sorting order
    End Sub

    ''' <summary>
    ''' Adds or overwrites a RunOnceEx value, creating the key first because OpenSubKey returns
    ''' Nothing for a missing key.
    ''' </summary>
    Function CreateHKLMRunOnceExKey(Name As String, Path As String) As Boolean
        On Error Resume Next
        Dim Registry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion", True)
        'Create RunOnceEx key if it does not exist
        Registry.CreateSubKey("RunOnceEx")
        Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnceEx", True)
        'If RunOnceEx value == value yes we true
        Registry.SetValue(Name, Path)
        ' Errors above are skipped rather than raised, so success is judged by reading the value
        ' back.
        If Registry IsNot Nothing AndAlso Registry.GetValue(Name) = Path Then
            CreateHKLMRunOnceExKey = True
            Exit Function
        Else
            CreateHKLMRunOnceExKey = False
            Exit Function
        End If
    End Function

    'MAIN KEY
    Function DeleteHKLMRunOnceExKey(Name As String) As Boolean
        ' Moves a live value into the holding area and returns True only when it is gone from
        ' RunOnceEx and copied across.
        On Error GoTo BugFunction
        'Declares Registry Delete
        Dim Registry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnceEx", True)
        Dim RegistryDeleted As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunOnceEx", True)
        Dim Path As String
        ' The copy is made before the deletion, so a failure in between leaves the entry in both
        ' places rather than in neither.
        Path = Registry.GetValue(Name)
        RegistryDeleted.SetValue(Name, Path)
        ' After this the value reads back as Nothing, which VB compares equal to an empty string
        ' in the check below.
        Registry.DeleteValue(Name)
        'If value deleted
        If Registry.GetValue(Name) = "" Then
            DeleteHKLMRunOnceExKey = True
            Exit Function
        End If
' Both an error and a value still present after deletion end here and return False.
BugFunction:
        DeleteHKLMRunOnceExKey = False
        Exit Function
    End Function

    'CUSTOM ITEMS
    Function RestoreHKLMRunOnceExKey(Name As String) As Boolean
        ' Moves a held entry back into RunOnceEx, recreating that key if it is absent.
        On Error GoTo BugFunction
        'Declares Registry Restore
        Dim RegistryDeleted As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunOnceEx", True)
        Dim Registry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion", True)
        Registry.CreateSubKey("RunOnceEx")
        Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnceEx", True)
        Dim Path As String = RegistryDeleted.GetValue(Name)
        Registry.SetValue(Name, Path)
        ' The held copy is removed only after the write succeeded, so a failed write leaves the
        ' entry in the holding area.
        RegistryDeleted.DeleteValue(Name)
        RestoreHKLMRunOnceExKey = True
        Exit Function
BugFunction:
        RestoreHKLMRunOnceExKey = False
        Exit Function
    End Function

    'MAIN KEY
    Function DeleteHKLMRunOnceExMainKey(Name As String) As Boolean
        ' Permanent removal touches only the holding area, never the live RunOnceEx key. A name
        ' not present there raises and returns False.
        On Error GoTo BugFunction
        Dim Registry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunOnceEx", True)
        Registry.DeleteValue(Name)
        DeleteHKLMRunOnceExMainKey = True
        Exit Function
BugFunction:
        DeleteHKLMRunOnceExMainKey = False
        Exit Function
    End Function
End Module
