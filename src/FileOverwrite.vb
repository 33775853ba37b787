''' <summary>
''' Overwrites files with a byte pattern, renames them to a numeric name and deletes them, recursing
''' into folders. Every error is swallowed, so callers get no sign of failure.
''' </summary>
Public Class FileOverwrite
    '##########################################################################################################
    'THIS MODULE IS USED FOR CREATING A FILE BUFFER OF CHARACTERS THAT CAN SHREDDED USEING A NUMBER OF PASSES.
    '##########################################################################################################
    Private Declare Function DeleteFile Lib "kernel32" Alias "DeleteFileA" (ByVal lpFileName As String) As Long
    ' Local Variables.
    Private strFile As String
    ''' <summary>
    ''' These fields are shared by every level of recursion; each level reloads them before use.
    ''' </summary>
    Private strFiles() As String
    Private strSubFolder As String
    Private strFolders() As String
    Private obFS As Object
    '##########################################################################################################
    Sub New()
        MyBase.New()

        ' Load the Classes.
        obFS = CreateObject("Scripting.FileSystemObject", "")

    End Sub
    ''' <summary>
    ''' Directory.Delete here is not recursive, so the folder stays if anything inside it survived.
    ''' </summary>
    Public Function DeleteEasyFolder(ByVal strFolder As String, ByVal intOverwriteNum As Integer)

        Try

            ' Overwrite and Delete All information in this
            ' folder and sub-folders.
            OverwriteFolder(strFolder, intOverwriteNum)
            Threading.Thread.Sleep(100)

            ' Remove Folder completely.
            If System.IO.Directory.Exists(strFolder) = True Then

                System.IO.Directory.Delete(strFolder)

            End If

        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Files are all overwritten before any is deleted. Subfolders are emptied by recursion before
    ''' they are renamed and deleted.
    ''' </summary>
    Private Function OverwriteFolder(ByVal strFolder As String, ByVal intOverwriteNum As Integer)

        Try

            strFiles = System.IO.Directory.GetFiles(strFolder)
            Threading.Thread.Sleep(10)

            ' Overwrite All Files.
            For Each strFile In strFiles


                OverwriteFile(strFile, intOverwriteNum, False)
                Threading.Thread.Sleep(10)

            Next

            ' Delete All Files.
            For Each strFile In strFiles

                DeleteFileX(strFile)
                Threading.Thread.Sleep(10)

            Next

            ' Get a List of Folders.
            strFolders = System.IO.Directory.GetDirectories(strFolder)
            Threading.Thread.Sleep(10)

            ' Pass Sub-Folders to procedure.
            For Each strSubFolder In strFolders

                OverwriteFolder(strSubFolder, intOverwriteNum)

            Next
            Threading.Thread.Sleep(10)

            ' Get a New List of Folders.
            strFolders = System.IO.Directory.GetDirectories(strFolder)
            Threading.Thread.Sleep(10)

            ' Delete All Folders.
            For Each strSubFolder In strFolders

                DeleteFolder(strSubFolder)

            Next

        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Makes intOverwriteNum + 1 passes; pass c writes byte bytTmp(c) at every position.
    ''' </summary>
    Public Function OverwriteFile(ByVal strFile As String, ByVal intOverwriteNum As Integer, ByVal blnDisplayError As Boolean)

        ' Overwrite file with characters (Can be changed to anything).
        Threading.Thread.Sleep(10)
        Dim lngSize As Long = 0 '   Size of file.
        Dim i As Integer = 0 '      Overwrite Count.
        Dim c As Integer '          Position Count.
        Dim lngPos As Long = 0 '    Current Size of file (used to track file pos).
        ' Upper bound intOverwriteNum gives one element per pass.
        Dim bytTmp(intOverwriteNum) As Byte '    Byte array of data to put into file stream as it's screamming along...
        c = 0

        Try

            Threading.Thread.Sleep(10)
            ' First thing is to make sure the file to shred isn't set to readonly.
            ' If it is then we have to remove the readonly attribute.
            SetAttr(strFile, FileAttribute.Normal)
            ' Get file size.
            lngSize = FileLen(strFile)
            ' Generate data and put in the byte array.
            For i = 0 To intOverwriteNum
                ' Character code of the first digit of 1 + i: with intOverwriteNum = 2 the passes
                ' write 49, 50, 51; at i = 9, "10" gives 49 again.
                bytTmp(i) = Asc(CStr(1 + i))
            Next
            Threading.Thread.Sleep(10)

            ' Loop though the file writing the data to the file.
            For c = 0 To intOverwriteNum

                ' Open the file with a filestream.
                Using fs As New System.IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
                ' Go to the beginning of the file.
                fs.Seek(0, IO.SeekOrigin.Begin)
                Threading.Thread.Sleep(10)
                ' Loop though the file one byte at a time.
                For lngPos = 0 To lngSize - 1
                    ' Write the next byte in the byte arrar to the file.
                    fs.Write(bytTmp, c, 1)
                Next
                Threading.Thread.Sleep(10)
                fs.Flush() ' Flush buffer to Disk.
                fs.Close() ' Close FileStream Connection.
                End Using

                ' Lets the window repaint between passes on a large file.
                System.Windows.Forms.Application.DoEvents()

            Next

            Threading.Thread.Sleep(100)

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Renames the folder to the first free numeric name in its parent, starting at 10000001, then
    ''' deletes it recursively. Example: if 10000001 exists and 10000002 does not, it becomes
    ''' 10000002.
    ''' </summary>
    Private Sub DeleteFolder(ByVal strFolder As String)

        Dim strParent As String
        Dim intDirNo As Integer
        Dim intAddZero As Integer

        Try

            ' Get Parent Path.
            strParent = obFS.GetParentFolderName(strFolder)

            ' Get No.
            intAddZero = 10000001
            intDirNo = 1
            Threading.Thread.Sleep(10)
            Do Until intDirNo = 2

                If obFS.FolderExists(strParent & "\" & intAddZero) Then intAddZero = intAddZero + 1
                If Not obFS.FolderExists(strParent & "\" & intAddZero) Then

                    ' If the rename fails, the error is caught and the folder is not deleted.
                    Rename(strFolder, strParent & "\" & intAddZero)

                    strFolder = strParent & "\" & intAddZero
                    intDirNo = 2

                    System.IO.Directory.Delete(strFolder, True)

                End If

            Loop

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same numbering as DeleteFolder, but only files are checked for name clashes. Deletion goes
    ''' through kernel32 DeleteFileA.
    ''' </summary>
    Private Sub DeleteFileX(ByVal strFile As String)

        Dim strPath As String
        Dim strParent As String
        Dim intDirNo As Integer
        Dim intAddZero As Integer

        Try

            ' Get Folder Path of File.
            strParent = obFS.GetParentFolderName(strFile)

            ' Get No.
            intAddZero = 10000001
            intDirNo = 1
            Threading.Thread.Sleep(10)
            Do Until intDirNo = 2

                If obFS.FileExists(strParent & "\" & intAddZero) Then intAddZero = intAddZero + 1
                If Not obFS.FileExists(strParent & "\" & intAddZero) Then

                    ' Rename file and change File's path so date modified doesn't display.
                    Rename(strFile, strParent & "\" & intAddZero)
                    intDirNo = 2

                    ' Remove file completely.
                    strPath = strParent & "\" & intAddZero
                    DeleteFile(strPath)

                End If

            Loop

        Catch ex As Exception

        End Try

    End Sub

End Class
