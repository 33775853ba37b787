''' <summary>
''' Uninstalls the program's own entries for the current user. Loading the form opens a Message1
''' notice, whose OK button builds a fresh MainForm and calls RemoveItems on it. RemoveItems steps
''' the Progress bar with short sleeps between stages. It deletes the install and Start Menu folders
''' under both the Documents and Settings and the Users profile layouts, and removes the Cabinets
''' subkey under HKCU Software\Titlebar. It then drops the Titlebar key if no subkeys remain,
''' deletes the shared Titlebar folder if GetDirSize's recursive byte total is below 20, and exits.
''' Under On Error Resume Next, a failing step is skipped rather than stopping the run.
''' </summary>
Public Class MainForm

#Region "VARIABLES"
    Private Const Not_Needed As Short = 1
    Dim Shredder As New FileOverwrite  'RANDOM DATA OVERWRITE CLASS
    Dim ProgressForm As New Progress 'PROGRESS BAR FORM CLASS
    Dim StartPath As String = Application.StartupPath
    Dim FileSys As Object = CreateObject("Scripting.FileSystemObject", "")
#End Region

    <System.STAThread()> _
    Public Shared Sub Main()
        Application.Run(New MainForm)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        Dim frmMessage As New Message1
        frmMessage.TextBox1.Text = "The 'File Cabinets' program will now make sure all entries installed by the program have been removed."
        frmMessage.Show()
    End Sub

    Sub RemoveItems()
        'ALL THE STUFF THEY WANT TO DO, IN THIS PROGRAM. THEN KILL TTHE PROGRAM ITSELF.
        On Error Resume Next
        Dim s As String
        Dim Path As String 'DIRECTORY STUFF
        Dim titlebarKey As Microsoft.Win32.RegistryKey
        Dim subkeyCount As Integer, dirSize As Long

        ProgressForm.Show()

        ProgressForm.FolderProgress.Value = 0
        System.Threading.Thread.Sleep(20)
        ProgressForm.FolderProgress.Value = 10
        System.Threading.Thread.Sleep(20)
        ProgressForm.FolderProgress.Value = 40
        System.Threading.Thread.Sleep(200)

        ProgressForm.FolderProgress.Value = 50
        System.Threading.Thread.Sleep(200)
        If FileSys.FolderExists("C:\Documents and Settings\" & Environment.UserName & "\Program Files\File Cabinets") Then

            System.IO.Directory.Delete("C:\Documents and Settings\" & Environment.UserName & "\Program Files\File Cabinets")
        End If
        If FileSys.FolderExists("C:\Users\" & Environment.UserName & "\Program Files\File Cabinets") Then

            System.IO.Directory.Delete("C:\Users\" & Environment.UserName & "\Program Files\File Cabinets", True)
        End If
        If FileSys.FolderExists("C:\Documents and Settings\" & Environment.UserName & "\Program Files\File Cabinets") Then
            FileSys.DeleteFolder("C:\Documents and Settings\" & Environment.UserName & "\Program Files\File Cabinets", True)
        End If
        If FileSys.FolderExists("C:\Users\" & Environment.UserName & "\Program Files\File Cabinets") Then
            FileSys.DeleteFolder("C:\Users\" & Environment.UserName & "\Program Files\File Cabinets", True)
        End If
        ProgressForm.FolderProgress.Value = 60
        System.Threading.Thread.Sleep(200)
        'REMOVE THE SUBKEY 'CABINETS' AND ITS VALUES FROM THE REGISTRY.
        titlebarKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Titlebar\", True)
        ' If Software\Titlebar is absent, titlebarKey is Nothing, and the error just skips this step.
        titlebarKey.DeleteSubKeyTree("Cabinets")
        ProgressForm.FolderProgress.Value = 70
        System.Threading.Thread.Sleep(100)
        ProgressForm.FolderProgress.Value = 80
        System.Threading.Thread.Sleep(100)
        ProgressForm.FolderProgress.Value = 90
        System.Threading.Thread.Sleep(200)
        'A SHORTCUTS STUFF
        If FileSys.FolderExists("C:\Documents and Settings\" & Environment.UserName & "\Start Menu\Programs\File Cabinets") Then
            FileSys.DeleteFolder("C:\Documents and Settings\" & Environment.UserName & "\Start Menu\Programs\File Cabinets", True)

        End If
        'A SHORTCUTS STUFF.
        If FileSys.FolderExists("C:\Users\" & Environment.UserName & "\AppData\Roaming\Microsoft\Windows\Start Menu\Programs\File Cabinets") Then
            FileSys.DeleteFolder("C:\Users\" & Environment.UserName & "\AppData\Roaming\Microsoft\Windows\Start Menu\Programs\File Cabinets", True)

        End If

        ProgressForm.FolderProgress.Value = 100
        System.Threading.Thread.Sleep(1000)
        ProgressForm.Hide()


        System.Threading.Thread.Sleep(100)

        titlebarKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Titlebar", True)
        For Each s In titlebarKey.GetSubKeyNames()
            If s = "Cabinets" Then titlebarKey.DeleteSubKey(s)
        Next
        subkeyCount = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Titlebar", False).SubKeyCount()
        If subkeyCount = 0 Then

            Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\Titlebar", False)
        End If
        If FileSys.FolderExists("C:\Program Files\Common Files\Titlebar\Cabinets") Then
            FileSys.DeleteFolder("C:\Program Files\Common Files\Titlebar\Cabinets", True)

        End If

        Path = "C:\Program Files\Common Files\Titlebar\"
        dirSize = Me.GetDirSize(Path, True)
        If dirSize < 20 Then

            FileSys.DeleteFolder("C:\Program Files\Common Files\Titlebar", True)

        End If

        Application.Exit()
    End Sub

    Function GetDirSize(ByVal DirPath As String, ByVal IncludeSubFolders As Boolean) As Long
        'START WITH ZERO
        GetDirSize = 0
        'GET A DIRECTORYINFO OBJ. AROUND THE PATH
        Dim sDir As New System.IO.DirectoryInfo(DirPath)
        'TRY AND GET THE DIRECTORY SIZE
        Try
            'ADD FILE SIZES IN THIS FOLDER
            Dim oFile As System.IO.FileInfo
            For Each oFile In sDir.GetFiles
                GetDirSize = GetDirSize + oFile.Length
            Next
            'IF INCLUDING SUBFOLDERS THEN ADD THE SIZES IN THE SUBFOLDERS
            If IncludeSubFolders Then
                Dim oDir As System.IO.DirectoryInfo
                For Each oDir In sDir.GetDirectories
                    GetDirSize = GetDirSize + GetDirSize(oDir.FullName, IncludeSubFolders)
                Next
            End If
        Catch ex As Exception
        End Try
    End Function

End Class
