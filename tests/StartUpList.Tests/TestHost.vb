Imports System.Reflection

''' <summary>
''' Starts the program's main window the way its start does, on a registry of the tests' own
''' (HOME and MONO_REGISTRY_PATH point at folders of the test run), and answers message boxes.
''' </summary>
Module TestHost
    Public Const SettingsKey As String = "SOFTWARE\© Ivanov Pyotr Sergeevich\StartUp List"
    Public Const CurrentVersion As String = "SOFTWARE\Microsoft\Windows\CurrentVersion"
    Public Messages As String
    Private WithEvents Closer As Timer

    ''' <summary>
    ''' Empties both hives but for the key that Windows always holds, and writes the settings
    ''' that the first run would have imported, with Tab as the remembered list.
    ''' </summary>
    Public Sub Seed(ByVal Tab As String)
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE", False)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE", False)
        Registry.CurrentUser.CreateSubKey(CurrentVersion)
        Registry.LocalMachine.CreateSubKey(CurrentVersion)
        Dim Key = Registry.CurrentUser.CreateSubKey(SettingsKey)
        Key.SetValue("Build", "3")
        Key.SetValue("Language", "English")
        Key.SetValue("CurrentTab", Tab)
    End Sub

    ''' <summary>
    ''' Writes values into a key of HKCU or HKLM, creating it.
    ''' </summary>
    Public Sub Values(ByVal Hive As RegistryKey, ByVal Path As String, ByVal ParamArray NameValue() As String)
        Dim Key = Hive.CreateSubKey(Path)
        For i As Integer = 0 To NameValue.Length - 1 Step 2
            Key.SetValue(NameValue(i), NameValue(i + 1))
        Next
    End Sub

    ''' <summary>
    ''' Reads a value of HKCU or HKLM, Nothing where the key or value is missing.
    ''' </summary>
    Public Function Value(ByVal Hive As RegistryKey, ByVal Path As String, ByVal Name As String) As Object
        Dim Key = Hive.OpenSubKey(Path)
        Return If(Key Is Nothing, Nothing, Key.GetValue(Name))
    End Function

    ''' <summary>
    ''' The shown row of that name, Nothing if the list has none.
    ''' </summary>
    Public Function Row(ByVal Main As frmMain, ByVal Name As String) As ListViewItem
        For Each Item As ListViewItem In Main.lstView.Items
            If Item.Text = Name Then Return Item
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Drops the forms of an earlier test and shows a new main window, whose Load runs
    ''' LoadSettings. From here on, message boxes are answered.
    ''' </summary>
    Public Function StartMain() As frmMain
        With StartUp_List.My.MyProject.Forms
            .frmMain = Nothing
            .frmSettings = Nothing
            .frmNew = Nothing
            .frmEdit = Nothing
            .frmAbout = Nothing
            If Closer IsNot Nothing Then Closer.Dispose()
            Closer = New Timer With {.Interval = 200, .Enabled = True}
            Messages = ""
            .frmMain.Show()
            Return .frmMain
        End With
    End Function

    ''' <summary>
    ''' Calls a form's own event handler by name.
    ''' </summary>
    Public Sub Handler(ByVal Form As Form, ByVal Name As String, Optional ByVal e As EventArgs = Nothing)
        Form.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, New Object() {Form, e})
    End Sub

    ''' <summary>
    ''' Selects a row as a click does and lets the window's timer take it up.
    ''' </summary>
    Public Sub SelectRow(ByVal Main As frmMain, ByVal Name As String)
        For Each Item As ListViewItem In Main.lstView.Items
            Item.Selected = (Item.Text = Name)
        Next
        Handler(Main, "Timer_Tick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Runs Opener, which shows Dialog modally, and then one step each time the window's message
    ''' loop finds Dialog still on screen; the last step must close it.
    ''' </summary>
    Public Sub WhileShown(ByVal Dialog As Form, ByVal Opener As Action, ByVal ParamArray Steps() As Action)
        Dim Done As Integer = 0
        Dim Waiter As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler Waiter.Tick, Sub()
                                    If Not Dialog.Visible OrElse Done = Steps.Length Then Exit Sub
                                    Done += 1
                                    Steps(Done - 1)()
                                End Sub
        Opener()
        Waiter.Dispose()
    End Sub

    ''' <summary>
    ''' Closes each message box or file dialog that the window opens, keeping a message box's
    ''' text in Messages.
    ''' </summary>
    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        For Each Box As Form In Application.OpenForms
            If Box.Modal AndAlso Box.GetType().Assembly Is GetType(Form).Assembly Then
                Dim Text = Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If Text IsNot Nothing Then Messages &= CStr(Text.GetValue(Box))
                Box.Close()
                Exit For
            End If
        Next
    End Sub
End Module
