''' <summary>
''' Lists and edits the machine-wide Run startup values under HKEY_LOCAL_MACHINE, with a backup key
''' at the program's Deleted\Registry\Run path holding entries that are turned off. GetHKLMRunList
''' puts live values into frmMain.lstView as checked rows, followed by backed-up values as unchecked
''' rows. DeleteHKLMRunKey and RestoreHKLMRunKey move one value between the keys, and
''' DeleteHKLMRunMainKey drops one from the backup. CreateHKLMRunKey writes a live value and checks
''' it. Opening keys in this hive for writing normally requires administrator rights.
''' </summary>
Module mdlHKLMRun
    Public Sub GetHKLMRunList()
        On Error Resume Next
        UpdateColumns()
        Dim i As Integer
        Dim Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", False)
        Dim KeyDeleted = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\Run", False)
        Dim Txt As String
        Dim LiveCount As Integer
        Dim Names(Key.ValueCount) As String
        Names = Key.GetValueNames()
        Dim NamesDeleted(KeyDeleted.ValueCount) As String
        NamesDeleted = KeyDeleted.GetValueNames
        frmMain.lstView.Clear()
        ' Sorting is off while rows are added so that Items(i) and Items(LiveCount + i) point at
        ' the row just added. Ascending order returns after the fill.
        frmMain.lstView.Sorting = SortOrder.None
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSNAME, SizeName, HorizontalAlignment.Left)
        frmMain.lstView.Columns.Add(LANG_MAIN_LISTCOLUMNSPATH, SizePath, HorizontalAlignment.Left)
        For i = 0 To Key.ValueCount - 1
            frmMain.lstView.Items.Add(Names(i))
            frmMain.lstView.Items(i).Checked = True
            frmMain.lstView.Items(i).SubItems.Add(LANG_MAIN_LISTCOLUMNSPATH)
            Txt = CStr(Key.GetValue(frmMain.lstView.Items(i).Text))
            frmMain.lstView.Items(i).SubItems(1).Text = Txt
        Next
        ' The rows added above, none when the live key is missing.
        LiveCount = frmMain.lstView.Items.Count
        For i = 0 To KeyDeleted.ValueCount - 1
            frmMain.lstView.Items.Add(NamesDeleted(i))
            frmMain.lstView.Items(LiveCount + i).Checked = False
            frmMain.lstView.Items(LiveCount + i).SubItems.Add(LANG_MAIN_LISTCOLUMNSPATH)
            Txt = CStr(KeyDeleted.GetValue(frmMain.lstView.Items(LiveCount + i).Text))
            frmMain.lstView.Items(LiveCount + i).SubItems(1).Text = Txt
        Next
        frmMain.lstView.Sorting = SortOrder.Ascending
    End Sub
    Public Function CreateHKLMRunKey(ByVal Name As String, ByVal Path As String) As Boolean
        On Error Resume Next
        Dim Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion", True)
        ' CreateSubKey returns an existing Run key unchanged, so this step only matters when Run
        ' is missing.
        Key.CreateSubKey("Run")
        Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
        Key.SetValue(Name, Path)
        ' True needs the value to read back as Path. The Nothing test short-circuits, so GetValue
        ' is not called when no key was opened.
        If Key IsNot Nothing AndAlso Key.GetValue(Name) = Path Then
            CreateHKLMRunKey = True
            Exit Function
        Else
            CreateHKLMRunKey = False
            Exit Function
        End If
    End Function
    Public Function DeleteHKLMRunKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
        ' The backup key is opened, not created, so it must already exist. Otherwise KeyDeleted is
        ' Nothing and the SetValue call sends control to Error1.
        Dim KeyDeleted = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\Run", True)

        ' A Name not present in Run leaves Path as Nothing, which SetValue rejects with an
        ' exception, so False returns before either key is touched.
        Dim Path As String = Key.GetValue(Name)
        ' The value is copied to the backup before it is removed from Run, so a failure in
        ' between leaves it in both keys rather than in neither. A deleted value returns Nothing,
        ' which VB compares equal to "". If it still reads non-empty, execution falls into Error1
        ' and returns False.
        KeyDeleted.SetValue(Name, Path)
        Key.DeleteValue(Name)
        If Key.GetValue(Name) <> "" Then
        Else
            Return True
        End If
Error1:
        Return False
    End Function
    Public Function RestoreHKLMRunKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim KeyDeleted = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\Run", True)
        Dim Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion", True)
        Key.CreateSubKey("Run")
        Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)

        Dim Path As String = KeyDeleted.GetValue(Name)
        ' Run receives the value before the backup loses it. A Name missing from the backup yields
        ' a Nothing Path, and SetValue throws, leaving both keys as they were.
        Key.SetValue(Name, Path)

        KeyDeleted.DeleteValue(Name)
        Return True
Error1:
        Return False
    End Function
    Public Function DeleteHKLMRunMainKey(ByVal Name As String) As Boolean
        On Error GoTo Error1
        Dim KeyDeleted = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List\Deleted\Registry\Run", True)
        ' DeleteValue raises for a Name that is not in the backup, so that case returns False.
        KeyDeleted.DeleteValue(Name)
        Return True
Error1:
        Return False
    End Function
End Module
