' Stand-in: My.Computer.FileSystem, for the two members that frmZip.vb calls. Visual Basic's
' runtime for Mono throws DirectoryNotFoundException from DeleteFile(file, UIOption, RecycleOption)
' for every existing file, so this one sends the file to the freedesktop.org trash itself.
Imports System.IO

Namespace My

    Partial Friend Class MyComputer

        Public Shadows ReadOnly Property FileSystem As New TrashFileSystem
    End Class

    Friend Class TrashFileSystem

        Public Function ReadAllText(file As String) As String
            Return Microsoft.VisualBasic.FileIO.FileSystem.ReadAllText(file)
        End Function

        ''' <summary>
        ''' SendToRecycleBin moves the file into Trash/files under XDG_DATA_HOME, else ~/.local/share,
        ''' with an info/NAME.trashinfo that keeps its original path and deletion date, so it can be
        ''' restored. DeletePermanently deletes it. A failure throws. No dialog is shown.
        ''' </summary>
        Public Sub DeleteFile(file As String, showUI As FileIO.UIOption, recycle As FileIO.RecycleOption)
            If recycle = FileIO.RecycleOption.DeletePermanently Then
                Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(file)
                Exit Sub
            End If

            Dim fullName As String = Path.GetFullPath(file)
            Dim dataHome As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
            If String.IsNullOrEmpty(dataHome) Then
                dataHome = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".local", "share")
            End If
            Dim trashFiles As String = Path.Combine(dataHome, "Trash", "files")
            Dim trashInfo As String = Path.Combine(dataHome, "Trash", "info")
            Directory.CreateDirectory(trashFiles)
            Directory.CreateDirectory(trashInfo)

            ' A name already in the trash gets a number, so the earlier file of that name stays.
            Dim trashName As String = Path.GetFileName(fullName)
            Dim n As Integer = 1
            While IO.File.Exists(Path.Combine(trashFiles, trashName)) Or IO.File.Exists(Path.Combine(trashInfo, trashName & ".trashinfo"))
                n += 1
                trashName = Path.GetFileNameWithoutExtension(fullName) & "." & n & Path.GetExtension(fullName)
            End While

            IO.File.Move(fullName, Path.Combine(trashFiles, trashName))
            IO.File.WriteAllText(Path.Combine(trashInfo, trashName & ".trashinfo"),
                "[Trash Info]" & vbLf &
                "Path=" & New Uri(fullName).AbsolutePath & vbLf &
                "DeletionDate=" & Date.Now.ToString("yyyy-MM-ddTHH:mm:ss") & vbLf)
        End Sub
    End Class
End Namespace
