Module mdlHKLMRunServices
    ''' <summary>
    ''' Fills the main list view with the live RunServices values, checked, followed by the entries
    ''' kept in the holding area, unchecked.
    ''' </summary>
    Sub GetHKLMRunServicesList()
        On Error Resume Next
        UpdateColumns()
        Dim Registry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunServices", False)
        Dim RegistryDeleted As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunServices", False)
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
    ''' Adds or overwrites a RunServices value, creating the key first because OpenSubKey returns
    ''' Nothing for a missing key.
    ''' </summary>
    Function CreateHKLMRunServicesKey(Name As String, Path As String) As Boolean
        On Error Resume Next
        Dim Registry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion", True)
        'Create RunServices key if it does not exist
        Registry.CreateSubKey("RunServices")
        Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunServices", True)
        'If RunServices value == value yes we true
        Registry.SetValue(Name, Path)
        ' Errors above are skipped rather than raised, so success is judged by reading the value
        ' back.
        If Registry IsNot Nothing AndAlso Registry.GetValue(Name) = Path Then
            CreateHKLMRunServicesKey = True
            Exit Function
        Else
            CreateHKLMRunServicesKey = False
            Exit Function
        End If
    End Function
    'MAIN KEY
    Function DeleteHKLMRunServicesKey(Name As String) As Boolean
        ' Moves a live value into the holding area and returns True only when it is gone from
        ' RunServices and copied across.
        On Error GoTo BugFunction
        'Declares Registry Delete
        Dim Registry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunServices", True)
        Dim RegistryDeleted As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunServices", True)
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
            DeleteHKLMRunServicesKey = True
            Exit Function
        End If
' Both an error and a value still present after deletion end here and return False.
BugFunction:
        DeleteHKLMRunServicesKey = False
        Exit Function
    End Function
    'CUSTOM ITEMS
    Function RestoreHKLMRunServicesKey(Name As String) As Boolean
        ' Moves a held entry back into RunServices, recreating that key if it is absent.
        On Error GoTo BugFunction
        'Declares Registry Restore
        Dim RegistryDeleted As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunServices", True)
        Dim Registry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion", True)
        Registry.CreateSubKey("RunServices")
        Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunServices", True)
        Dim Path As String = RegistryDeleted.GetValue(Name)
        Registry.SetValue(Name, Path)
        ' The held copy is removed only after the write succeeded, so a failed write leaves the
        ' entry in the holding area.
        RegistryDeleted.DeleteValue(Name)
        RestoreHKLMRunServicesKey = True
        Exit Function
BugFunction:
        RestoreHKLMRunServicesKey = False
        Exit Function
    End Function
    'MAIN KEY
    Function DeleteHKLMRunServicesMainKey(Name As String) As Boolean
        ' Permanent removal touches only the holding area, never the live RunServices key. A name
        ' not present there raises and returns False.
        On Error GoTo BugFunction
        'Declares Registry Delete
        Dim Registry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\RunServices", True)
        Registry.DeleteValue(Name)
        DeleteHKLMRunServicesMainKey = True
        Exit Function
BugFunction:
        DeleteHKLMRunServicesMainKey = False
        Exit Function
    End Function
End Module
