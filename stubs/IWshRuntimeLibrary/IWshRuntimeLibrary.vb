' Stand-in for the Windows Script Host object model (IWshRuntimeLibrary), a Windows COM library
' that is not to be had here. It holds only the members that StartUp List calls and does their
' work on this machine's files. A shortcut is written as lines of Name=Value text, not in the
' Windows shortcut format. Paths may arrive with backslashes.
Imports System.IO

Public Class WshShell
    ''' <summary>
    ''' Returns the shortcut at PathLink, read back if the file exists. Nothing is written before
    ''' Save.
    ''' </summary>
    Public Function CreateShortcut(ByVal PathLink As String) As WshShortcut
        Return New WshShortcut(PathLink)
    End Function
End Class

Public Class WshShortcut
    Public TargetPath As String = ""
    Public Arguments As String = ""
    Public Description As String = ""
    Private ReadOnly strFullName As String

    Friend Sub New(ByVal PathLink As String)
        strFullName = LocalPath(PathLink)
        If Not IO.File.Exists(strFullName) Then Exit Sub
        For Each strLine As String In IO.File.ReadAllLines(strFullName)
            Dim intPos As Integer = strLine.IndexOf("="c)
            If intPos < 0 Then Continue For
            Select Case strLine.Substring(0, intPos)
                Case "TargetPath" : TargetPath = strLine.Substring(intPos + 1)
                Case "Arguments" : Arguments = strLine.Substring(intPos + 1)
            End Select
        Next
    End Sub

    Public Sub Save()
        IO.File.WriteAllLines(strFullName, {"TargetPath=" & TargetPath, "Arguments=" & Arguments, "Description=" & Description})
    End Sub
End Class

Public Class FileSystemObject
    Public Function GetFolder(ByVal FolderPath As String) As Folder
        If Not Directory.Exists(LocalPath(FolderPath)) Then Throw New DirectoryNotFoundException(FolderPath)
        Return New Folder(LocalPath(FolderPath))
    End Function

    Public Function GetFile(ByVal FilePath As String) As File
        If Not IO.File.Exists(LocalPath(FilePath)) Then Throw New FileNotFoundException(FilePath)
        Return New File(LocalPath(FilePath))
    End Function
End Class

Public Class Folder
    Private ReadOnly strPath As String

    Friend Sub New(ByVal FolderPath As String)
        strPath = FolderPath
    End Sub

    Public ReadOnly Property Files As Files
        Get
            Return New Files(strPath)
        End Get
    End Property
End Class

Public Class Files
    Private ReadOnly strPath As String

    Friend Sub New(ByVal FolderPath As String)
        strPath = FolderPath
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Directory.GetFiles(strPath).Length
        End Get
    End Property
End Class

Public Class File
    Private ReadOnly strPath As String

    Friend Sub New(ByVal FilePath As String)
        strPath = FilePath
    End Sub

    Public Sub Delete()
        IO.File.Delete(strPath)
    End Sub
End Class

Friend Module mdlPath
    Friend Function LocalPath(ByVal PathName As String) As String
        Return PathName.Replace("\"c, Path.DirectorySeparatorChar)
    End Function
End Module
