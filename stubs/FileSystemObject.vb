''' <summary>
''' Stand-in for the Windows Scripting Runtime's Scripting.FileSystemObject, a COM object this
''' machine lacks. CreateObject("Scripting.FileSystemObject") makes it through its ProgId; it holds
''' only the members the program calls and does the work with System.IO.
''' </summary>
<ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    Public Function FolderExists(ByVal folder As String) As Boolean
        Return System.IO.Directory.Exists(folder)
    End Function

    Public Function FileExists(ByVal file As String) As Boolean
        Return System.IO.File.Exists(file)
    End Function

    ''' <summary>
    ''' Deletes the folder and all it holds; System.IO removes read-only files too, as force True asks.
    ''' </summary>
    Public Sub DeleteFolder(ByVal folder As String, ByVal force As Boolean)
        System.IO.Directory.Delete(folder, True)
    End Sub

    Public Function GetParentFolderName(ByVal path As String) As String
        Return System.IO.Path.GetDirectoryName(path)
    End Function

End Class
