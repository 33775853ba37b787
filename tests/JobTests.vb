<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' These tests show real forms and write to fixed disk paths, HKCU\Software\Titlebar and the
''' process working directory, so the assembly attribute above runs them one at a time to keep them
''' from clashing over that shared state.
''' </summary>
Public Class JobTests

    Private Shared Function NewTempFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    <Fact>
    Public Sub StartOpensTheMessage()
        Dim main As New A0.MainForm
        main.Show()
        ' Single throws unless exactly one Message1 is open, so showing the main form must open
        ' that message once and only once.
        Dim message As A0.Message1 = Application.OpenForms.OfType(Of A0.Message1)().Single()
        Assert.Equal("The 'File Cabinets' program will now make sure all entries installed by the program have been removed.", message.TextBox1.Text)
        message.Close()
        main.Close()
    End Sub

    ''' <summary>Presses OK on a shown message in a fresh working directory, then checks what is left.</summary>
    Private Shared Sub PressOk(ByVal otherKey As Boolean)
        Dim user As String = Environment.UserName
        Dim kept As String = Directory.GetCurrentDirectory()
        ' These two flags let the Finally block remove only registry keys this run created and
        ' leave any that were already there.
        Dim hadTitlebar As Boolean = Registry.CurrentUser.OpenSubKey("Software\Titlebar") IsNot Nothing
        Dim hadOther As Boolean = Registry.CurrentUser.OpenSubKey("Software\Titlebar\Other") IsNot Nothing
        ' These are real absolute folders under the current user's name, created for the cleanup
        ' to find and remove.
        Dim folders() As String = {"C:\Users\" & user & "\Program Files\File Cabinets",
            "C:\Documents and Settings\" & user & "\Start Menu\Programs\File Cabinets",
            "C:\Program Files\Common Files\Titlebar\Cabinets"}
        ' The working directory becomes an empty temporary folder, so the check further down can
        ' tell whether the cleanup left anything behind there.
        Directory.SetCurrentDirectory(NewTempFolder())
        Try
            For Each folder As String In folders
                Directory.CreateDirectory(folder)
            Next
            File.WriteAllText(Path.Combine(folders(0), "a.txt"), "data")
            Registry.CurrentUser.CreateSubKey("Software\Titlebar\Cabinets").SetValue("x", "1")
            If otherKey Then Registry.CurrentUser.CreateSubKey("Software\Titlebar\Other")
            ' The shared folder as it is sized (named with a trailing "\" under Mono) and as it is deleted.
            Dim common As String = "C:\Program Files\Common Files\Titlebar"
            Directory.CreateDirectory(common)
            If otherKey Then
                ' Under Mono, the name with a trailing "\" is a separate folder from common.
                ' SetLength makes the file 3 × 1024 × 1024 × 1024 = 3,221,225,472 bytes long.
                Using big As FileStream = File.Create(Path.Combine(Directory.CreateDirectory(common & "\").FullName, "big"))
                    big.SetLength(3L * 1024 * 1024 * 1024)
                End Using
            End If

            Dim message As New A0.Message1
            message.Show()
            ' PerformClick runs the OK handler before returning, so the checks below see its
            ' finished work.
            message.OKbtn.PerformClick()

            If otherKey Then
                Assert.True(Directory.Exists(common)) ' 3 GB of shared files keep the shared folder
                ' The shared folder is removed under both names: first the plain one, without
                ' recursion, then the trailing-"\" one together with the 3 GB file.
                Directory.Delete(common)
                Directory.Delete(common & "\", True)
            End If
            Assert.Empty(Directory.GetFileSystemEntries("."))
            Dim titlebar As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Titlebar")
            If otherKey Then
                ' Only the Other subkey may remain. ToLower makes the name check ignore case.
                Assert.Equal("other", titlebar.GetSubKeyNames().Single().ToLower())
            Else
                Assert.Null(titlebar)
            End If
        Finally
            Directory.SetCurrentDirectory(kept)
            ' Passing False means a missing key raises no error. Other is removed first so that a
            ' Titlebar key that already existed still loses a subkey this test added.
            If Not hadOther Then Registry.CurrentUser.DeleteSubKeyTree("Software\Titlebar\Other", False)
            If Not hadTitlebar Then Registry.CurrentUser.DeleteSubKeyTree("Software\Titlebar", False)
        End Try
    End Sub

    <Fact>
    Public Sub OkRemovesTheInstalledItems()
        ' Both variants run within one fact and in order, and each restores the directory and
        ' registry state before the next one starts.
        PressOk(True)
        PressOk(False)
    End Sub

    <Fact>
    Public Sub GetDirSizeCountsSubfoldersAndMissingIsZero()
        Dim folder As String = NewTempFolder()
        File.WriteAllText(Path.Combine(folder, "a"), "123")
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        File.WriteAllText(Path.Combine(folder, "sub", "b"), "12345")
        Dim main As New A0.MainForm
        ' 3 bytes in a plus 5 in sub\b gives 8, which shows that with True the size includes
        ' subfolders.
        Assert.Equal(8L, main.GetDirSize(folder, True))
        Assert.Equal(0L, main.GetDirSize(Path.Combine(folder, "missing"), True))
    End Sub

    <Fact>
    Public Sub OverwriteFileWritesEachPassOverTheWholeFile()
        Dim file1 As String = Path.Combine(NewTempFolder(), "f.txt")
        File.WriteAllText(file1, "12345")
        ' The file is made read-only so the test shows that the overwrite still succeeds on such a
        ' file.
        File.SetAttributes(file1, FileAttributes.ReadOnly)
        Dim shredder As New A0.FileOverwrite
        shredder.OverwriteFile(file1, 2, False)
        ' The text stays five characters long after two passes.
        Assert.Equal("33333", File.ReadAllText(file1))
    End Sub

    <Fact>
    Public Sub DeleteEasyFolderLeavesNothing()
        Dim parent As String = NewTempFolder()
        Dim folder As String = Path.Combine(parent, "shred")
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        File.WriteAllText(Path.Combine(folder, "a.txt"), "abc")
        File.WriteAllText(Path.Combine(folder, "b.txt"), "defg")
        File.WriteAllText(Path.Combine(folder, "sub", "c.txt"), "hi")
        Dim shredder As New A0.FileOverwrite
        shredder.DeleteEasyFolder(folder, 2)
        Assert.Empty(Directory.GetFileSystemEntries(parent))
        ' A second call on the folder that is now gone must not throw.
        shredder.DeleteEasyFolder(folder, 2)
    End Sub

End Class
