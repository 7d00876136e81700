' Searches the files of a chosen folder, and optionally its subfolders, for up to four words, and
' lists each file with a status, size and date in a list that can be sorted. SearchInFiles checks
' the input and can widen the word list from the lemmatization pairs loaded into lkp at startup.
' It then calls WordFoundInFile for each file and word. That function picks a reader by extension
' (zip parts of Office and OpenDocument files, RTF, whole text, or a byte test in IsFileText) and
' returns a status code. ListViewItemAdd turns that code into a coloured row and keeps only the
' first row for each path. Esc sets gbSearchCancel, which the loop sees after each file because it
' pumps messages.
Imports System.IO
Imports System.Configuration
Imports System.IO.Compression
Imports System.Xml
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports System.ComponentModel


Public Class frmZip

    ''' <summary>
    ''' Appended to the window title in frmZip_Load.
    ''' </summary>
    Public ProgVersion As String = "2.40"

    ''' <summary>
    ''' A relative name, so the folder history is read and appended in the current working
    ''' directory, one folder path per line.
    ''' </summary>
    Private IniFile As String = "OfficeSearch.ini"
    ''' <summary>
    ''' Folder and FilePattern are set from the controls at the start of each search;
    ''' BtnBrowse_Click also sets Folder.
    ''' </summary>
    Dim Folder As String
    Dim FilePattern As String
    ''' <summary>
    ''' Cleared when a search starts, set by Esc in frmZip_KeyDown and tested after each file, so a
    ''' cancel takes effect between files, never inside one.
    ''' </summary>
    Dim gbSearchCancel As Boolean = False
    ''' <summary>
    ''' Created in code rather than placed on the form: frmZip_Load adds and fills it, and
    ''' frmZip_Resize sizes and places it.
    ''' </summary>
    Dim txtInfo As New TextBox
    ''' <summary>
    ''' The header now carrying the "&gt; " or "&lt; " sort marker; Nothing means no column carries
    ''' one. BtnSearch_Click resets it.
    ''' </summary>
    Private m_SortingColumn As ColumnHeader
    ''' <summary>
    ''' Holds word-form pairs, one dictionary line per row in columns 0 and 1, and is resized in
    ''' frmZip_Load. Rows that are never filled stay Nothing. The = operator compares Nothing as an
    ''' empty string, so such rows cannot match a search word of three or more characters.
    ''' </summary>
    Dim lkp(1, 2) As String


    ''' <summary>
    ''' Wraps the icon handle that GetHicon makes from the bitmap; used for the help window's icon.
    ''' </summary>
    Public Shared Function ConvertBitmapToIcon(resourceBitmap As Bitmap) As Icon
        Return Icon.FromHandle(resourceBitmap.GetHicon())
    End Function


    ''' <summary>
    ''' Adds a result row unless a row with the same path already exists, so the first status given
    ''' for a file wins and later calls for that file do nothing. SearchInFiles relies on this when
    ''' one file yields several statuses. The new row is coloured by its status text, and any status
    ''' not listed gets pink.
    ''' </summary>
    Private Sub ListViewItemAdd(filename As String, Optional status As String = "", Optional filesize As String = "", Optional LastUpdated As String = "")

        ' Add items to listview

        If filename = "" Then
            Exit Sub
        End If

        ' Check if already in the listview
        Dim LvFound As ListViewItem
        Dim foundColor As System.Drawing.Color
        Dim notFoundColor As System.Drawing.Color
        Dim skipColor As System.Drawing.Color
        Dim errorColor As System.Drawing.Color
        foundColor = Color.Blue
        notFoundColor = Color.Chocolate
        skipColor = Color.Orange
        errorColor = Color.Red

        ' Linear scan by exact text, so each added row costs time in proportion to the rows
        ' already listed.
        LvFound = lvFiles.Items.Cast(Of ListViewItem).FirstOrDefault(Function(item) item.Text = filename)
        If IsNothing(LvFound) Then

            lvFiles.Items.Add(New ListViewItem(New String() {filename, status, filesize, LastUpdated}))

            ' The new row is taken to be the last one, which holds because BtnSearch_Click removes
            ' the sorter before a search starts.
            Dim myRow = lvFiles.Items.Count - 1
            Select Case status
                Case "Found"
                    lvFiles.Items(myRow).ForeColor = foundColor
                Case "Not Found"
                    lvFiles.Items(myRow).ForeColor = notFoundColor
                Case "Skip"
                    lvFiles.Items(myRow).ForeColor = skipColor
                Case "Error"
                    lvFiles.Items(myRow).ForeColor = errorColor
                Case Else
                    lvFiles.Items(myRow).ForeColor = Color.Pink
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Returns one status code for one word in one file. The path itself is tested first, then the
    ''' extension chooses how the content is read. Every reader except RTF lower-cases the whole
    ''' content when MatchCase is off and tests it with a plain substring search, so a word split by
    ''' markup inside an XML part is not seen. An exception while reading turns into 3.
    ''' </summary>
    Private Function WordFoundInFile(word As String, filename As String, MatchCase As Boolean) As Integer

        Dim fCount As Integer = 0  ' 0 no match, 1 match, 2 skip, 3 errr

        Dim ext As String
        Dim fStr, sWord As String
        Dim dr As ZipArchiveEntry
        Dim sr As StreamReader

        fStr = Nothing
        If Not MatchCase Then
            sWord = word.ToLower
        Else
            sWord = word
        End If

        ' Each entry must equal a lower-cased extension with its dot and no spaces, such as .txt,
        ' because Contains compares whole strings. These lines sit outside the Try blocks, so a
        ' missing key makes Split fail and the exception goes to the caller.
        Dim fTypeListText() As String = ConfigurationManager.AppSettings("TextExtensionList").Split(",")
        Dim fTypeListBinary() As String = ConfigurationManager.AppSettings("BinaryExtensionList").Split(",")

        Dim ioFI As New IO.FileInfo(filename)
        If ioFI.Attributes.HasFlag(FileAttributes.Hidden) Then
            fCount = 2
            Return fCount
        End If

        ' Lower-cased so that .DOCX and .docx take the same branch.
        ext = Path.GetExtension(filename).ToLower

        ' The full path, folder names included, is tested before any content, so a search for
        ' report matches C:\reports\a.bin without opening the file.
        If If(MatchCase, filename, filename.ToLower).Contains(sWord) Then
            fCount = 1

        Else

            ' Only the main body part is read. Headers, footers, comments and the other parts of
            ' the package are not searched.
            If ext = ".docx" Then
                ' WORDOCUMENT

                Try

                    Using archive As ZipArchive = ZipFile.Open(filename, ZipArchiveMode.Read)
                        dr = archive.GetEntry("word/document.xml")

                        ' If the archive has no such part, dr is Nothing, Open throws, and the
                        ' file reports 3.
                        sr = New StreamReader(dr.Open())

                        If Not MatchCase Then
                            fStr = sr.ReadToEnd.ToLower
                        Else
                            fStr = sr.ReadToEnd
                        End If

                        If fStr.Contains(sWord) Then
                            fCount = 1
                        Else
                            fCount = 0
                        End If
                        fStr = Nothing

                    End Using

                Catch ex As Exception
                    fCount = 3

                End Try

            ElseIf ext = ".xlsx" Or ext = ".xlsm" Then
                ' EXCEL WORKBOOK
                Dim dr2 As ZipArchiveEntry
                Dim sr2 As StreamReader

                Try

                    ' ZipFile.Open throws on a file that is not a valid zip archive, and the Catch
                    ' turns that into 3.
                    Using archive As ZipArchive = ZipFile.Open(filename, ZipArchiveMode.Read)

                        ' A workbook without xl/sharedStrings.xml, such as one holding only
                        ' numbers, has xl/workbook.xml searched in its place.
                        dr = archive.GetEntry("xl/sharedStrings.xml")
                        If dr Is Nothing Then dr = archive.GetEntry("xl/workbook.xml")

                        ' Sheet parts are never opened. Numbers and inline cell values are not
                        ' searched, only the shared strings and, below, workbook.xml with its
                        ' sheet and defined names.
                        sr = New StreamReader(dr.Open())

                        If Not MatchCase Then
                            fStr = sr.ReadToEnd.ToLower
                        Else
                            fStr = sr.ReadToEnd
                        End If

                        If fStr.Contains(sWord) Then
                            fCount = 1
                        Else
                            fCount = 0
                        End If

                        ' try the workbook instead
                        If fCount = 0 Then
                            ' Search in xls workbook
                            dr2 = archive.GetEntry("xl/workbook.xml")

                            ' Reached when the shared strings lack the word, so a sheet name can
                            ' still produce a match.
                            sr2 = New StreamReader(dr2.Open())

                            If Not MatchCase Then
                                fStr = sr2.ReadToEnd.ToLower
                            Else
                                fStr = sr2.ReadToEnd
                            End If

                            If fStr.Contains(sWord) Then
                                fCount = 1
                            End If


                        End If

                    End Using

                Catch ex As Exception
                    fCount = 3

                End Try

            ElseIf ext = ".pptx" Then
                ' Power Point

                Dim myFoundFlag As Boolean = False

                Try

                    ' Every slide and diagram part is read, even after a match, and myFoundFlag
                    ' keeps fCount at 1 once any part has matched. Notes parts do not fit either
                    ' pattern and are not searched.
                    Using archive As ZipArchive = ZipFile.Open(filename, ZipArchiveMode.Read)

                        For Each entry As ZipArchiveEntry In archive.Entries
                            ' ToString of an entry gives its full path inside the archive, which
                            ' is the form GetEntry expects below.
                            Dim Ename As String = entry.ToString
                            ' Like works as a wildcard match here: slide*.xml covers slide1.xml
                            ' and slide12.xml but not the relationship files under
                            ' ppt/slides/_rels.
                            If Ename.ToLower Like "ppt/slides/slide*.xml" Or Ename.ToLower Like "ppt/diagrams/*.xml" Then

                                dr = archive.GetEntry(Ename)

                                sr = New StreamReader(dr.Open())

                                If Not MatchCase Then
                                    fStr = sr.ReadToEnd.ToLower
                                Else
                                    fStr = sr.ReadToEnd
                                End If

                                If fStr.Contains(sWord) Then
                                    fCount = 1
                                    myFoundFlag = True
                                End If
                                fStr = Nothing

                            End If
                        Next

                        If Not myFoundFlag Then
                            fCount = 0
                        End If

                    End Using

                Catch ex As Exception
                    fCount = 3

                End Try

            ElseIf ext = ".rtf" Then
                ' RTF file
                Try
                    Dim rText As New RichTextBox
                    ' LoadFile with one argument expects RTF, so a file named .rtf that holds
                    ' plain text throws and is reported as 3.
                    rText.LoadFile(filename)
                    ' Find with None ignores case, so the lower-cased word still matches
                    ' mixed-case text.
                    If rText.Find(sWord, If(MatchCase, RichTextBoxFinds.MatchCase, RichTextBoxFinds.None)) >= 0 Then
                        fCount = 1
                    End If
                    rText.Dispose()
                Catch ex As Exception
                    fCount = 3
                End Try

            ElseIf fTypeListText.Contains(ext) Then
                ' Text file - search through opening whole text

                Try
                    If Not MatchCase Then
                        ' ReadAllText loads and decodes the whole file in memory; with no encoding
                        ' given it assumes UTF-8 unless a byte order mark says otherwise.
                        fStr = My.Computer.FileSystem.ReadAllText(filename).ToLower
                    Else
                        fStr = My.Computer.FileSystem.ReadAllText(filename)
                    End If

                    If fStr.Contains(sWord) Then
                        fCount = 1
                    Else
                        fCount = 0
                    End If
                    fStr = Nothing

                Catch ex As Exception
                    fCount = 3
                End Try

            ElseIf ext = ".doc" Or ext = ".xls" Or ext = ".ppt" Then
                ' Old Word or Excel file  - search through opening whole text

                Try
                    If Not MatchCase Then
                        fStr = My.Computer.FileSystem.ReadAllText(filename).ToLower
                    Else
                        fStr = My.Computer.FileSystem.ReadAllText(filename)
                    End If

                    If fStr.Contains(sWord) Then
                        fCount = 1
                    Else
                        fCount = 0
                    End If
                    fStr = Nothing

                Catch ex As Exception
                    fCount = 3
                End Try

            ElseIf ext = ".odt" Or ext = ".ods" Or ext = ".odp" Or ext = ".odg" Or ext = ".xmind" Then
                ' LibreOffice
                ' Opendocument
                Try

                    Using archive As ZipArchive = ZipFile.Open(filename, ZipArchiveMode.Read)
                        dr = archive.GetEntry("content.xml")

                        sr = New StreamReader(dr.Open())

                        If Not MatchCase Then
                            fStr = sr.ReadToEnd.ToLower
                        Else
                            fStr = sr.ReadToEnd
                        End If

                        If fStr.Contains(sWord) Then
                            fCount = 1
                        Else
                            fCount = 0
                        End If
                        fStr = Nothing

                    End Using

                Catch ex As Exception
                    fCount = 3
                End Try

            ElseIf ext = ".vsdx" Then
                ' Visio
                Try

                    ' Only the page parts are read; masters and other parts of the drawing are not
                    ' searched.
                    Dim myFoundFlag As Boolean = False

                    Using archive As ZipArchive = ZipFile.Open(filename, ZipArchiveMode.Read)

                        For Each entry As ZipArchiveEntry In archive.Entries
                            Dim Ename As String = entry.ToString
                            If Ename.ToLower Like "visio/pages/page*.xml" Then

                                Dim dr2 As ZipArchiveEntry = archive.GetEntry(Ename)

                                Dim sr2 As StreamReader = New StreamReader(dr2.Open())

                                If Not MatchCase Then
                                    fStr = sr2.ReadToEnd.ToLower
                                Else
                                    fStr = sr2.ReadToEnd
                                End If

                                If fStr.Contains(sWord) Then
                                    fCount = 1
                                    myFoundFlag = True
                                End If
                                fStr = Nothing

                            End If
                        Next

                        If Not myFoundFlag Then
                            fCount = 0
                        End If

                    End Using

                Catch ex As Exception
                    fCount = 3
                End Try


            Else
                ' Try opening it.. and see if it's text
                Try
                    ' Extensions listed as binary are skipped without being opened. Any other file
                    ' goes to the byte test in IsFileText, and a file judged binary also gets 2.
                    ' IsFileText opens the file itself, so an unreadable file lands in this Catch
                    ' as 3.
                    If Not fTypeListBinary.Contains(ext) AndAlso IsFileText(filename) Then
                        If Not MatchCase Then
                            fStr = My.Computer.FileSystem.ReadAllText(filename).ToLower
                        Else
                            fStr = My.Computer.FileSystem.ReadAllText(filename)
                        End If
                        If fStr.Contains(sWord) Then
                            fCount = 1
                        Else
                            fCount = 0
                        End If
                        fStr = Nothing

                    Else
                        fCount = 2
                    End If

                Catch ex As Exception
                    fCount = 3
                End Try

            End If

        End If

        Return fCount
    End Function


    ''' <summary>
    ''' Checks the input, builds the word list and the file list, then walks the files in ANY or ALL
    ''' mode and gives one row to each file that is not hidden. Every early return happens before
    ''' btnSearch changes its caption, so the button stays usable. The outer Catch puts the caption
    ''' back after any later failure.
    ''' </summary>
    Private Sub SearchInFiles()
        ' Search in files

        Try
            gbSearchCancel = False

            Dim fTypeListText() As String = ConfigurationManager.AppSettings("TextExtensionList").Split(",")
            Dim fTypeListBinary() As String = ConfigurationManager.AppSettings("BinaryExtensionList").Split(",")


            ' For example, cat;dog gives two words. An empty box or a trailing ; gives an empty
            ' entry, which the length check below rejects.
            Dim wlist() As String = txtSearch.Text.Split(";")

            ' An upper bound of 3 means four words, so five or more are refused.
            If wlist.GetUpperBound(0) > 3 Then
                MessageBox.Show("Max 4 search words are allowed at once for performance reason.", "Long search", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim sWord As String
            For j = 0 To wlist.GetUpperBound(0)
                sWord = wlist(j)
                If Len(sWord) < 3 Then
                    MessageBox.Show("At least 3 characters are necessary for searching.", "Search", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Next


            Dim fList() As String

            ' Test Folder exists
            Dim FolderExists As Boolean = System.IO.Directory.Exists(cboFolder.Text)
            If FolderExists = False Then
                MessageBox.Show("Folder does not exist", "Folder missing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Word form - check if you can search for word forms instead of words (supported only with ANY condition)
            If chkWordform.Checked And rbAny.Checked Then
                ' check each word if it is in lkp and replace it with the word forms
                Dim myWord As String = ""
                Dim myWordForm As String = ""

                ' for each word
                For i = 0 To wlist.Length - 1
                    myWord = wlist(i)
                    ' check if it's in the lkp
                    For j = 0 To lkp.GetLength(0) - 1
                        ' A whole-string comparison, so a part of a word never picks up forms.
                        If lkp(j, 0) = myWord Then
                            myWordForm = myWordForm & ";" & lkp(j, 1)
                        End If
                        If lkp(j, 1) = myWord Then
                            myWordForm = myWordForm & ";" & lkp(j, 0)
                        End If
                    Next j
                Next i

                If myWordForm <> "" Then
                    ' remove ; from beginning
                    If myWordForm.Substring(0, 1) = ";" Then
                        myWordForm = myWordForm.Substring(1, myWordForm.Length - 1)
                    End If
                    Dim wlist2() As String
                    ' Union keeps the original words first and drops repeats, so a form found in
                    ' several rows is searched only once. The widened list can hold more than four
                    ' words, since the limit was checked before widening.
                    wlist2 = myWordForm.Split(";")
                    ' Union to remove duplicates then convert to array
                    wlist = wlist.Union(wlist2).ToArray
                End If

            ElseIf chkWordform.Checked And rbAll.Checked Then
                ' In ALL mode each added form would also have to be present, so this combination
                ' is refused before any state changes.
                MessageBox.Show("All word forms option is valid for ANY case only and not for ALL case!" & vbNewLine & "If you want this option then please choose ANY option.", "Invalid option", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub

            End If

            ' The caption also serves as the busy flag: BtnSearch_Click and lvFiles_ColumnClick
            ' compare it with &Search.
            btnSearch.Text = "Press [Esc] to cancel"

            Folder = cboFolder.Text
            ' Get file extension wildcard
            FilePattern = txtFilePattern.Text
            ' On Windows, *.* also matches names that have no extension.
            If FilePattern = "" Then
                ' Do all files
                FilePattern = "*.*"
            End If

            lvFiles.Items.Clear()

            ' The folder is saved to the history file only after it has passed the existence
            ' check.
            UpdateFileForList()

            fList = Nothing
            If chkSubFolders.Checked = False Then
                ' GetFiles returns full paths, which is why the path test in WordFoundInFile also
                ' sees folder names. With AllDirectories, a subfolder that cannot be read throws
                ' and ends the whole search through the outer Catch.
                fList = System.IO.Directory.GetFiles(Folder, FilePattern, searchoption:=SearchOption.TopDirectoryOnly)
            ElseIf chkSubFolders.Checked = True Then
                fList = System.IO.Directory.GetFiles(Folder, FilePattern, searchoption:=SearchOption.AllDirectories)
            End If
            pgb.Maximum = fList.Count * wlist.Length

            Dim filesDone As Integer = 0
            Dim word As String
            Dim wordCount As Integer
            If rbAny.Checked Then
                ' Search - ANY Condition
                filesDone = 0
                ' Hidden files are skipped here without a row. Every other file ends with exactly
                ' one row.
                For Each filename In fList
                    Dim sFound As Integer = 0
                    Dim ioFI As New IO.FileInfo(filename)
                    If ioFI.Attributes.HasFlag(FileAttributes.Hidden) Then
                        Continue For
                    End If

                    ' CInt rounds half to even: 1536 bytes gives 1.5, which becomes 2, and 2560
                    ' bytes gives 2.5, which also becomes 2. Files of 512 bytes or less show 0.
                    Dim myFsize As String = CInt(ioFI.Length / 1024)
                    ' Fixed-width date text, so its string order matches its time order.
                    Dim myFDate As String = ioFI.LastWriteTime.ToString("yyyy-MM-dd HH:mm")

                    ' Words are tried in order until one returns 1, 2 or 3, and a 0 moves on to
                    ' the next word. A Skip or Error on the first word ends the file, so later
                    ' words are never tried on it.
                    For j = 0 To wlist.Length - 1
                        word = wlist(j)

                        Select Case WordFoundInFile(word, filename, chkMatchCase.Checked)

                            Case 1
                                ' Found, increase count
                                sFound += 1
                                ListViewItemAdd(filename, "Found", myFsize, myFDate)
                                Exit For

                            Case 2
                                ' Skip
                                ListViewItemAdd(filename, "Skip", myFsize, myFDate)
                                Exit For

                            Case 3
                                ' Error opening
                                ListViewItemAdd(filename, "Error", myFsize, myFDate)
                                Exit For

                        End Select

                    Next
                    ' After a Skip or Error row, sFound is still 0, so this call is made, but
                    ' ListViewItemAdd ignores it because the path is already listed.
                    If sFound = 0 Then
                        ListViewItemAdd(filename, "Not Found", myFsize, myFDate)
                    End If
                    ' The bar is set before the count rises, so it trails by one file until the
                    ' last assignment after the loop.
                    pgb.Value = filesDone
                    filesDone += 1

                    ' DoEvents lets the KeyDown handler run and set gbSearchCancel, and keeps the
                    ' window painting. It also lets other menu clicks run in the middle of the
                    ' search. Search and the column headers wait until it ends.
                    Application.DoEvents()
                    If gbSearchCancel Then
                        Exit For
                    End If

                Next
            Else
                ' Search - ALL Condition
                filesDone = 0
                ' Every word is tried on every file, so in this mode a file is read once per word.
                For Each filename In fList
                    wordCount = wlist.Length

                    Dim sFound As Integer = 0

                    Dim ioFI As New IO.FileInfo(filename)
                    If ioFI.Attributes.HasFlag(FileAttributes.Hidden) Then
                        Continue For
                    End If

                    Dim myFsize As String = CInt(ioFI.Length / 1024)
                    Dim myFDate As String = ioFI.LastWriteTime.ToString("yyyy-MM-dd HH:mm")

                    For j = 0 To wlist.Length - 1
                        word = wlist(j)

                        Select Case WordFoundInFile(word, filename, chkMatchCase.Checked)
                            Case 1
                                ' Found, increase count
                                sFound += 1

                            Case 2
                                ' Skip
                                ListViewItemAdd(filename, "Skip", myFsize, myFDate)

                            Case 3
                                ' Error opening
                                ListViewItemAdd(filename, "Error", myFsize, myFDate)

                        End Select

                    Next
                    ' A Skip or Error for any word adds the row first, and the Found or Not Found
                    ' call that follows is ignored. Otherwise a file counts as Found only when
                    ' every word returned 1, so 2 of 3 words gives Not Found.
                    If sFound = wordCount Then
                        ListViewItemAdd(filename, "Found", myFsize, myFDate)
                    Else
                        ListViewItemAdd(filename, "Not Found", myFsize, myFDate)
                    End If
                    pgb.Value = filesDone
                    filesDone += 1
                    ' Pumps messages for the same cancel check as the ANY loop.
                    Application.DoEvents()

                    If gbSearchCancel Then
                        Exit For
                    End If

                Next

            End If

            ' Reached after a cancel or a normal finish, and the partial list stays in place.
            If gbSearchCancel Then
                MessageBox.Show("User cancelled searching.", "Cancel", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            pgb.Value = pgb.Maximum

            btnSearch.Text = "&Search"

        Catch ex As Exception
            ' Any failure above lands here, including one from GetFiles or a missing config key,
            ' and the list keeps whatever rows were already added.
            MessageBox.Show(ex.Message, "Error Other", MessageBoxButtons.OK, MessageBoxIcon.Error)
            btnSearch.Text = "&Search"
        End Try


    End Sub

    ''' <summary>
    ''' Runs once from frmZip_Load. File number 1 is a legacy VB file handle, and a line already in
    ''' the combo is not added twice.
    ''' </summary>
    Private Sub OpenFileForList()
        ' Open and read the list of folders
        Try
            If Not File.Exists(IniFile) Then Exit Sub
            FileOpen(1, IniFile, OpenMode.Input)
            Do While Not EOF(1)
                Dim newFile As String = LineInput(1)
                If Not cboFolder.Items.Contains(newFile) Then
                    cboFolder.Items.Add(newFile)
                End If
            Loop
            FileClose(1)

        Catch ex As Exception
            MessageBox.Show("Unable to open ini file." & vbNewLine & ex.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Called at the start of each search. It creates an empty history file when none exists, then
    ''' appends the current folder only if no line equals it exactly, so C:\Docs and C:\Docs\ are
    ''' stored as two lines. The combo items are not updated here.
    ''' </summary>
    Private Sub UpdateFileForList()
        ' Update the list of folders
        Try
            If Not File.Exists(IniFile) Then File.Create(IniFile).Dispose()

            Dim lines As New List(Of String)(File.ReadAllLines(IniFile))
            If lines.Contains(cboFolder.Text) Then
                Exit Sub
            Else
                ' Open INI file to append
                FileOpen(2, IniFile, OpenMode.Append)
                PrintLine(2, cboFolder.Text)
                FileClose(2)
            End If

        Catch ex As Exception
            MessageBox.Show("Unable to write to ini file." & vbNewLine & ex.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads up to the first 512 bytes and counts the positions where a zero byte follows another
    ''' zero byte. Fewer than 52 such positions (0.1 * 512 = 51.2) means text. UTF-16 text with
    ''' Latin letters has single zero bytes between letters, so it passes. An empty file reads 0
    ''' bytes, counts 0, and also passes.
    ''' </summary>
    Private Function IsFileText(filePath As String) As Boolean
        Dim IsText As Boolean = False

        ' test whether a file is binary or text by opening it and check for non-printable characters

        Dim nonprintcount As Integer = 0
        Dim testnum As Integer = 512
        Dim stream As FileStream = File.Open(filePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)  'Open Document, and go through bytes
        Dim mb(testnum - 1) As Byte
        Dim bytesRead As Integer = stream.Read(mb, 0, testnum)

        ' k starts at 1 so that mb(k - 1) always stays inside the buffer. A run of 10 zero bytes
        ' adds 9 to the count.
        For k = 1 To bytesRead - 1
            ' Test here
            Dim kchar As Char = ChrW(mb(k))
            If kchar = vbNullChar And ChrW(mb(k - 1)) = vbNullChar Then
                nonprintcount += 1
            End If
        Next
        stream.Close()

        ' The limit uses the full 512 even when fewer bytes were read, so a 100-byte file needs 52
        ' adjacent zero positions, more than half its length, to count as binary.
        If nonprintcount < 0.1 * testnum Then
            IsText = True
        End If
        Return IsText
    End Function


    ''' <summary>
    ''' Sets up the list columns, the folder history, the info box and the lemmatization table. When
    ''' the dictionary file named in the config is absent, the word-form option is disabled and lkp
    ''' keeps its declared size with every cell Nothing.
    ''' </summary>
    Private Sub frmZip_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text += " v" & ProgVersion
        If Not File.Exists(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile) Then
            MessageBox.Show("Configuration file missing. App will now exit.", "Config missing", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()
        End If

        ' Prepare the listview
        With lvFiles
            .MultiSelect = False

            ' The column order matches the subitem order in ListViewItemAdd and the indexes used
            ' by the copy, filter and open handlers: 0 path, 1 status, 2 size, 3 date.
            .Columns.Add("Filename", 460, HorizontalAlignment.Left)
            .Columns.Add("Status", 90, HorizontalAlignment.Left)
            .Columns.Add("Size KB", 90, HorizontalAlignment.Right)
            .Columns.Add("Last Updated", 120, HorizontalAlignment.Left)
            .HeaderStyle = ColumnHeaderStyle.Clickable
            .View = View.Details
            .FullRowSelect = True
            .GridLines = True
        End With

        ' Lets the form see Esc before the focused control does, which frmZip_KeyDown needs during
        ' a search.
        Me.KeyPreview = True
        pgb.Minimum = 0

        Me.OpenFileForList()

        Me.Controls.Add(txtInfo)
        txtInfo.Font = New Font("Courier New", 10)
        txtInfo.ReadOnly = True
        txtInfo.ScrollBars = ScrollBars.Vertical
        Dim MyBStr As String = "+++ Office Search by Elrodex Software +++"
        MyBStr &= vbNewLine & "Searching inside: Word, Excel, Power Point, LibreOffice, Visio, Xmind files"
        ' The extension lists are shown as the raw, comma-separated config text.
        MyBStr &= vbNewLine & "Also inside text files: " & ConfigurationManager.AppSettings("TextExtensionList")
        MyBStr &= vbNewLine & "But skipping files: " & ConfigurationManager.AppSettings("BinaryExtensionList")
        MyBStr &= vbNewLine & "Add/remove file types by editing config file."
        MyBStr &= vbNewLine & "Press F1 for help."


        txtInfo.Text = MyBStr

        ' get lemmatization dictionary file from config
        Dim TextFile As String = ConfigurationManager.AppSettings("LemmatizationDictionary")
        If File.Exists(TextFile) Then
            ' Read file
            Dim lineCount As Integer = File.ReadAllLines(TextFile).Length
            ' ReDim takes upper bounds, so this gives lineCount + 1 rows and 3 columns. Only
            ' columns 0 and 1 are filled, and the last row stays Nothing.
            ReDim lkp(lineCount, 2)

            Dim ji As Integer = 0
            Using f1 As StreamReader = New StreamReader(TextFile, System.Text.Encoding.UTF8)
                While f1.Peek <> -1
                    ' For "calf|calves", columns 0 and 1 get calf and calves. Text after a second
                    ' "|" is ignored, and a line with no "|", such as a blank line, leaves its row
                    ' Nothing.
                    Dim stp() As String = f1.ReadLine.Split("|")
                    If stp.Length > 1 Then
                        lkp(ji, 0) = stp(0)
                        lkp(ji, 1) = stp(1)
                    End If

                    ' The row index follows the line number even for lines that fill nothing, so
                    ' no row is ever written twice.
                    ji += 1
                End While
            End Using
        Else
            chkWordform.Enabled = False
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Clearing the sorter keeps new rows appended at the end, where ListViewItemAdd colours them.
    ''' The loop strips the two-character sort marker from whichever header carries it.
    ''' </summary>
    Private Sub BtnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' Search button
        ' While a search runs the button reads "Press [Esc] to cancel", and a click is ignored.
        If btnSearch.Text <> "&Search" Then Exit Sub
        ' Allow sorting of all columns
        lvFiles.ListViewItemSorter = Nothing
        m_SortingColumn = Nothing
        For z As Integer = 0 To lvFiles.Columns.Count - 1
            lvFiles.Columns(z).Text = lvFiles.Columns(z).Text.Replace("< ", "").Replace("> ", "")
        Next
        SearchInFiles()
    End Sub

    Private Sub MnuQuit_Click(sender As Object, e As EventArgs) Handles mnuQuit.Click
        ' Quit

        Application.Exit()
    End Sub

    Private Sub BtnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        ' browse for folder
        Dim dlg = New FolderBrowserDialog()
        dlg.Description = "Please select directory or folder location to search for."
        ' Cancelling shows a warning but leaves cboFolder as it was.
        If dlg.ShowDialog() = DialogResult.OK Then
            ' Get folder name
            Folder = dlg.SelectedPath
            cboFolder.Text = Folder
        Else
            ' No folder selected - quit
            MessageBox.Show("You must select a folder.", "Invalid notes folder", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
    End Sub

    Private Sub MnuAbout_Click(sender As Object, e As EventArgs) Handles mnuAbout.Click
        ' Show about
        frmAbout.ShowDialog()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Builds a modal help window from an RTF string. The window is disposed after ShowDialog
    ''' returns, because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub mnuHow_Click(sender As Object, e As EventArgs) Handles mnuHow.Click
        ' Show help
        Dim winHelp As New Form With {
            .MaximizeBox = False,
        .Width = 600,
        .Height = 480,
        .Text = "Office Search Help"
        }
        Dim rtbHelp As New RichTextBox With {
            .Dock = DockStyle.Fill
        }
        ' Add icon
        winHelp.Icon = ConvertBitmapToIcon(My.Resources.ResourceManager.GetObject("book"))

        winHelp.Controls.Add(rtbHelp)

        Dim htext As New Text.StringBuilder()
        htext.Append("{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Times New Roman;}{\f1\fnil\fcharset0 Calibri;}}")
        ' color table
        htext.Append("{\colortbl ;\red255\green140\blue0;\red0\green128\blue0;\red0\green0\blue255;\red203\green146\blue39;\red255\green0\blue0;}")
        ' Each \cfN below picks the Nth colour of the table, counting from 1, and \cf0 goes back
        ' to the default colour.
        htext.Append("\viewkind4\uc1\pard\b\f0\fs44 Office Search Help\b0\f1\fs29\par")
        htext.Append(" www.enselsoftware.example\par")
        htext.Append("\par")
        htext.Append(" This program requires .NET Framework 4.7 or above to run.\par")
        htext.Append("\par")
        htext.Append("\b Search inside Word [DOCX], Excel [XLSX], Power Point [PPTX], LibreOffice and Text/ASCII files\par")
        htext.Append(" including RTF, TXT, CSV etc.\b0\par")
        htext.Append("\par")
        htext.Append(" Just fill up the words to search - separated by ; - like shown below\par")
        htext.Append("\i architecture;column;computer\i0\par")
        htext.Append("\par")
        htext.Append(" Select in which folder to search - either by typing or select using Browse button.\par")
        htext.Append(" You can also search sub-folders recursively [this could be slow].\par")
        htext.Append("\par")
        htext.Append(" It cannot search inside password protected Office files.\par")
        htext.Append("\par")
        htext.Append(" It searches words using ANY [OR] or ALL [AND] condition.\par")
        htext.Append("\par")
        htext.Append(" Besides common file extensions described above, it will try to figure out if a file is text using a fuzzy logic and if it determines a file as text it will search inside for the texts. However, it cannot always detect whether file is text or binary reliably.\par")
        htext.Append("\par")
        htext.Append("\cf1\b Press [Esc] during search to cancel search.\cf0\b0\par")
        htext.Append("\par")
        htext.Append("\cf2\b Double click on a filename to open the file using default application. \cf0\b0\par")
        htext.Append("\par")
        htext.Append("\cf3 This color indicates words \b found \b0 inside the file.\cf0\par")
        htext.Append("\cf4 This color indicates words \b not found\b0  inside the file.\cf0\par")
        htext.Append("\cf1 This color indicates file was \b skipped \cf0\b0 [binary file or other reasons].\par")
        htext.Append("\cf5 This color indicates some \b error \b0 happened\cf0  [file already open, password protected etc.]\par")
        htext.Append("\par")
        htext.Append(" You can add text file extensions for where to search and binary file extensions for where not to search in \b OfficeSearch.exe.config\b0  file.\par")
        htext.Append("\par")
        htext.Append("\b All word forms \b0 will search different word forms like: calf will also match calves, swim will match swum etc.")
        htext.Append("\par")
        htext.Append("}")

        rtbHelp.Rtf = htext.ToString
        rtbHelp.ReadOnly = True
        winHelp.ShowDialog()
        winHelp.Dispose()
        Exit Sub


    End Sub

    ''' <summary>
    ''' The first subitem holds the full path, and Process.Start on a document path opens it with
    ''' the application registered for its extension.
    ''' </summary>
    Private Sub lvFiles_DoubleClick(sender As Object, e As EventArgs) Handles lvFiles.DoubleClick
        ' Double click on cell = open file
        If lvFiles.SelectedItems.Count > 0 Then
            Try

                Process.Start(lvFiles.SelectedItems(0).SubItems(0).Text)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error opening file", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End If

    End Sub

    Private Sub CopySelectedFilenameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopySelectedFilenameToolStripMenuItem.Click
        ' Copy filename to clipboard
        If lvFiles.SelectedItems.Count > 0 Then
            Try

                Dim fname As String = lvFiles.SelectedItems(0).SubItems(0).Text
                Clipboard.SetText(fname)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error copying filename to clipboard", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End If

    End Sub


    ''' <summary>
    ''' During a search this runs only because the loops call Application.DoEvents. Between searches
    ''' it just sets a flag that the next search clears.
    ''' </summary>
    Private Sub frmZip_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Stop searching
        If e.KeyCode = Keys.Escape Then
            gbSearchCancel = True
        End If

    End Sub

    Private Sub OpenSelectedFileUsingChosenAppToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenSelectedFileUsingChosenAppToolStripMenuItem.Click
        ' Open file in chosen app
        Try

            ' Only one file
            If lvFiles.SelectedItems.Count > 0 Then
                Dim fname As String = lvFiles.SelectedItems(0).SubItems(0).Text

                ' Choose Application to open file with
                ' Choose Application from folders
                Dim dlg As New OpenFileDialog()
                dlg.Filter = "Executable program (*.exe)|*.exe"
                dlg.FileName = ""

                Dim App As String = ""
                If dlg.ShowDialog() = DialogResult.OK Then
                    ' Get application name
                    App = dlg.FileName
                    ' The path is quoted so that spaces keep it a single argument for the chosen
                    ' program.
                    Dim psi As ProcessStartInfo = New ProcessStartInfo With {
                        .FileName = App,
                        .Arguments = """" & fname & """"
                    }

                    Process.Start(psi)

                Else
                    ' No application selected
                    MessageBox.Show("You must specify an application to open with.", "Open app error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

            Else
                MessageBox.Show("No file selected", "Nothing selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error opening external application.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rows are joined as path|status|size|date, each preceded by a line break, so the copied text
    ''' starts with an empty line.
    ''' </summary>
    Private Sub CopyresultToClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyresultToClipboardToolStripMenuItem.Click
        ' Copy the result set of the search to clipboard
        Try

            Dim myRes As String = ""
            For Each item As ListViewItem In lvFiles.Items
                myRes &= vbNewLine & item.SubItems(0).Text & "|" & item.SubItems(1).Text _
                & "|" & item.SubItems(2).Text & "|" & item.SubItems(3).Text
            Next
            Clipboard.SetText(myRes)
            MessageBox.Show("Result copied to clipboard.", "List view to clipboard", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error copying result to clipboard", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    Private Sub LvFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvFiles.SelectedIndexChanged

    End Sub


    Private Sub lvFiles_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvFiles.ColumnClick
        ' Column clicked
        ' No sorting while a search adds rows, since ListViewItemAdd colours the last row.
        If btnSearch.Text <> "&Search" Then Exit Sub
        ' Get the new sorting column.
        Dim new_sorting_column = lvFiles.Columns(e.Column)

        ' Figure out the new sorting order.
        Dim sort_order As System.Windows.Forms.SortOrder
        ' The header text carries the state: > marks ascending and < marks descending. Clicking
        ' the marked column flips the order, and any other column starts ascending. Before the new
        ' marker is added, Substring(2) removes the old one. For example, clicking Status three
        ' times gives > Status, < Status, > Status.
        If (m_SortingColumn Is Nothing) Then
            ' New column. Sort ascending.
            sort_order = SortOrder.Ascending
        Else
            ' See if this is the same column.
            If (new_sorting_column.Equals(m_SortingColumn)) Then
                ' Same column. Switch the sort order.
                If (m_SortingColumn.Text.StartsWith("> ")) Then
                    sort_order = SortOrder.Descending
                Else
                    sort_order = SortOrder.Ascending
                End If
            Else
                ' New column. Sort ascending.
                sort_order = SortOrder.Ascending
            End If

            ' Remove the old sort indicator.
            m_SortingColumn.Text =
                m_SortingColumn.Text.Substring(2)
        End If

        ' Display the new sort order.
        m_SortingColumn = new_sorting_column
        If (sort_order = SortOrder.Ascending) Then
            m_SortingColumn.Text = "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " & m_SortingColumn.Text
        End If

        ' Create a comparer.
        lvFiles.ListViewItemSorter =
            New ListViewComparer(e.Column, sort_order)

        ' Sort.
        lvFiles.Sort()


    End Sub

    ''' <summary>
    ''' Takes the path from the focused row. With no focused row, FocusedItem is Nothing and the
    ''' Catch shows the generic message. The file goes to the Recycle Bin, and only error dialogs
    ''' are shown.
    ''' </summary>
    Private Sub DeleteSelectedFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteSelectedFileToolStripMenuItem.Click
        ' Delete selected file from list view and from folder
        Try

            Dim fname As String = lvFiles.Items(lvFiles.FocusedItem.Index).SubItems(0).Text
            ' MessageBox.Show returns a DialogResult, kept here as its integer value, and the
            ' default button is No.
            Dim userchoice As Integer = MessageBox.Show("Are you sure to delete selected file? " & vbNewLine & fname, "Confirm delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            If userchoice = DialogResult.No Then
                Exit Sub
            End If

            Dim myRow As Integer = lvFiles.FocusedItem.Index
            lvFiles.Items.RemoveAt(myRow)

            ' remove from the disk
            My.Computer.FileSystem.DeleteFile(fname, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)

        Catch ex As Exception
            MessageBox.Show("Cannot delete file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub OpenFileInDefaultAppToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenFileInDefaultAppToolStripMenuItem.Click
        ' Open file using right click

        MessageBox.Show("Double click on filename to open in default app associated with the file extension.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub frmZip_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' A form wider than 600 or taller than 500 takes the first branch, and the info box gets
        ' 80% of the extra width, so a width of 1100 gives a box 400 wide at x 610. Otherwise the
        ' form is set back to 600 by 500.
        If Me.Width > 600 Or Me.Height > 500 Then
            txtInfo.Location = New Point(610, 40)
            txtInfo.Multiline = True
            txtInfo.Width = (Me.Width - 600) * 0.8
            txtInfo.Height = 90
        Else
            Me.Width = 600
            Me.Height = 500
        End If

    End Sub

    Private Sub DisplayMatchedFilesOnlyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisplayMatchedFilesOnlyToolStripMenuItem.Click
        ' Display the files which matched only
        Try
            ' Walks from the last row to the first, so removing a row does not shift the rows not
            ' yet visited.
            For i = lvFiles.Items.Count - 1 To 0 Step -1
                Dim myItem As ListViewItem = lvFiles.Items(i)
                If myItem.SubItems(1).Text <> "Found" Then
                    lvFiles.Items.Remove(myItem)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error showing found only files", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub EditConfigurationFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditConfigurationFileToolStripMenuItem.Click
        ' Edit configuration file in notepad
        Try
            Dim answer As DialogResult = MessageBox.Show("This will open configuration file for editing." & vbNewLine & "If configuration file is corrupted, this application may stop working." & vbNewLine & "Do you want to proceed?", "Edit config file?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            If answer = DialogResult.Yes Then
                ' Notepad
                Dim psi As ProcessStartInfo = New ProcessStartInfo With {
                    .FileName = "Notepad.exe",
                    .Arguments = "OfficeSearch.exe.config"
                }
                ' Notepad gets a relative file name, so it opens the config in the current working
                ' directory.
                Process.Start(psi)
            Else
            End If

        Catch ex As Exception
            MessageBox.Show("Error opening config file", "Edit config error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    Private Sub chkWordform_CheckedChanged(sender As Object, e As EventArgs) Handles chkWordform.CheckedChanged
        ' Together with the handler below, this keeps the two options exclusive: checking one
        ' clears the other. The handler raised by that clearing then does nothing, because its own
        ' box is unchecked.
        If chkWordform.Checked Then
            chkMatchCase.Checked = False
        End If

    End Sub

    Private Sub chkMatchCase_CheckedChanged(sender As Object, e As EventArgs) Handles chkMatchCase.CheckedChanged
        ' Mirror of chkWordform_CheckedChanged.
        If chkMatchCase.Checked Then
            chkWordform.Checked = False
        End If

    End Sub
End Class
