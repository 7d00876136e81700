''' <summary>
''' Checks the result list after a search: column sorting, keeping only found rows, the two copy
''' menus and deleting a file to the trash. Each test starts from SearchedForm, whose three files
''' differ in size and status, and reads the rows back through Rows as name and status.
''' </summary>
Public Class ResultListTests

    ''' <summary>A search of "fox" that lists big.txt (10 KB), mid.txt (9 KB) and small.txt (2 KB, no fox).</summary>
    Private Function SearchedForm() As frmZip
        Dim folder As String = ProgramStart.NewFolder()
        ' 3 + 10237 = 10240 bytes, so 10 KB; mid.txt has 3 + 9213 = 9216 bytes, so 9 KB; small.txt
        ' has 2048 bytes, so 2 KB, and no fox.
        File.WriteAllText(Path.Combine(folder, "big.txt"), "fox" & New String("."c, 10237))
        File.WriteAllText(Path.Combine(folder, "mid.txt"), "fox" & New String("."c, 9213))
        File.WriteAllText(Path.Combine(folder, "small.txt"), New String("."c, 2048))
        Dim form = ProgramStart.OpenMainForm()
        Search(form, "fox", folder)
        Return form
    End Function

    <Fact>
    Public Sub ColumnClicksSortAscendingThenDescendingAndSizesByNumber()
        Using form = SearchedForm()
            ClickColumn(form, 2)
            Assert.Equal("> Size KB", form.lvFiles.Columns(2).Text)
            ' Ascending by size gives 2, 9, 10; compared as text, the order would be 10, 2, 9, so
            ' this order shows that the sizes compare as numbers.
            Assert.Equal({"small.txt Not Found", "mid.txt Found", "big.txt Found"}, Rows(form))

            ClickColumn(form, 2)
            Assert.Equal("< Size KB", form.lvFiles.Columns(2).Text)
            Assert.Equal({"big.txt Found", "mid.txt Found", "small.txt Not Found"}, Rows(form))

            ' Clicking another column drops the marker from Size KB; the order asserted next is
            ' also the order of the names.
            ClickColumn(form, 0)
            Assert.Equal("Size KB", form.lvFiles.Columns(2).Text)
            Assert.Equal({"big.txt Found", "mid.txt Found", "small.txt Not Found"}, Rows(form))
        End Using
    End Sub

    <Fact>
    Public Sub DisplayMatchedFilesOnlyKeepsTheFoundRows()
        Using form = SearchedForm()
            form.DisplayMatchedFilesOnlyToolStripMenuItem.PerformClick()

            Assert.Equal({"big.txt Found", "mid.txt Found"}, Rows(form).OrderBy(Function(r) r))
        End Using
    End Sub

    <Fact>
    Public Sub CopyMenusPutTheSelectedPathAndTheWholeResultOnTheClipboard()
        ' DialogAnswer closes every window, and its captions over the whole block show that the
        ' three copy clicks open exactly two windows.
        Using form = SearchedForm(), answer As New DialogAnswer
            form.lvFiles.Items(1).Selected = True
            form.CopySelectedFilenameToolStripMenuItem.PerformClick()
            Assert.Equal(form.lvFiles.Items(1).Text, Clipboard.GetText())

            form.CopyresultToClipboardToolStripMenuItem.PerformClick()
            Dim expected As String = String.Concat(form.lvFiles.Items.Cast(Of ListViewItem).Select(
                Function(r) vbNewLine & String.Join("|", r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))))
            Assert.Equal(expected, Clipboard.GetText())
            ' Each row's text is the full path, so the check starts at the name; the trailing bar
            ' shows that a further column follows the size.
            Assert.Contains("big.txt|Found|10|", expected)

            form.lvFiles.Items.Clear()
            form.CopyresultToClipboardToolStripMenuItem.PerformClick()
            Assert.Equal({"List view to clipboard", "Error copying result to clipboard"}, answer.Captions)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteSelectedFileAnsweredYesMovesTheFileToTheTrash()
        Dim trash As String = ProgramStart.NewFolder()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", trash)
        Dim yes As Boolean = False
        ' The answer reads yes only when the window opens, so the first delete is refused and the
        ' second is accepted.
        Using form = SearchedForm(), answer As New DialogAnswer(Sub(f) f.DialogResult = If(yes, DialogResult.Yes, DialogResult.No))
            Dim file As String = form.lvFiles.Items(0).Text
            form.lvFiles.Items(0).Focused = True
            form.DeleteSelectedFileToolStripMenuItem.PerformClick()
            Assert.Equal(3, form.lvFiles.Items.Count)
            Assert.True(IO.File.Exists(file))

            yes = True
            form.DeleteSelectedFileToolStripMenuItem.PerformClick()
            Assert.Equal({"Confirm delete", "Confirm delete"}, answer.Captions)
            Assert.DoesNotContain(file, form.lvFiles.Items.Cast(Of ListViewItem).Select(Function(r) r.Text))
            Assert.False(IO.File.Exists(file))
            Dim name As String = Path.GetFileName(file)
            ' The trash folder is new, so no earlier file shares the name, and the file keeps its
            ' name without a number.
            Assert.True(IO.File.Exists(Path.Combine(trash, "Trash", "files", name)))
            Assert.Contains("Path=" & file, IO.File.ReadAllText(Path.Combine(trash, "Trash", "info", name & ".trashinfo")))
        End Using
    End Sub
End Class
