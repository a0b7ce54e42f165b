' Stand-in for regedit.exe, the Windows registry editor, a host program that is not to be had
' here. It only imports: "regedit /s file.reg" writes the file's keys and string values
' ("Name"="Text") into this machine's registry.
Imports Microsoft.Win32

Module mdlRegedit
    Sub Main(ByVal Args() As String)
        Dim Key As RegistryKey = Nothing
        Dim FileName As String = Args(Args.Length - 1).Replace("\"c, IO.Path.DirectorySeparatorChar)
        For Each Line As String In IO.File.ReadAllLines(FileName)
            Line = Line.Trim()
            If Line.StartsWith("[") AndAlso Line.EndsWith("]") Then
                If Key IsNot Nothing Then Key.Close()
                Dim Path As String = Line.Substring(1, Line.Length - 2)
                Dim Hive As String = Path.Split("\"c)(0)
                Select Case Hive.ToUpperInvariant()
                    Case "HKEY_CURRENT_USER" : Key = Registry.CurrentUser
                    Case "HKEY_LOCAL_MACHINE" : Key = Registry.LocalMachine
                    Case "HKEY_CLASSES_ROOT" : Key = Registry.ClassesRoot
                End Select
                Key = Key.CreateSubKey(Path.Substring(Hive.Length).TrimStart("\"c))
            ElseIf Key IsNot Nothing AndAlso Line.StartsWith("""") Then
                Dim Pos As Integer = Line.IndexOf("""=""", 1)
                Key.SetValue(Unescape(Line.Substring(1, Pos - 1)), Unescape(Line.Substring(Pos + 3, Line.Length - Pos - 4)))
            End If
        Next
        If Key IsNot Nothing Then Key.Close()
    End Sub

    Function Unescape(ByVal Text As String) As String
        Return Text.Replace("\""", """").Replace("\\", "\")
    End Function
End Module
