''' <summary>
''' Runs searches over folders of small files built for each test and checks the listed rows by file
''' name and status. The tests cover the document formats, any-word and all-words matching, case,
''' sub folders and file patterns, and the checks that stop a search with a warning before any row
''' is listed.
''' </summary>
Public Class SearchTests

    <Fact>
    Public Sub AnyWordListsEveryFileWithTheStatusOfItsFormat()
        Dim folder As String = ProgramStart.NewFolder()
        MakeZip(Path.Combine(folder, "report.docx"), "word/document.xml", "<w:t>The quick fox</w:t>")
        ' In strings.xlsx the word is in a shared string; in sheets.xlsx it is only in a sheet
        ' name, written Fox, which still counts without match case.
        MakeZip(Path.Combine(folder, "strings.xlsx"), "xl/sharedStrings.xml", "<t>fox</t>", "xl/workbook.xml", "<sheet name=""Hens""/>")
        MakeZip(Path.Combine(folder, "sheets.xlsx"), "xl/sharedStrings.xml", "<t>hens</t>", "xl/workbook.xml", "<sheet name=""Fox""/>")
        MakeZip(Path.Combine(folder, "slides.pptx"), "ppt/notesSlides/notesSlide1.xml", "<a:t>hens</a:t>", "ppt/slides/slide1.xml", "<a:t>fox</a:t>")
        MakeZip(Path.Combine(folder, "letter.odt"), "content.xml", "<text:p>fox</text:p>")
        MakeZip(Path.Combine(folder, "diagram.vsdx"), "visio/pages/page1.xml", "<Text>fox</Text>")
        File.WriteAllText(Path.Combine(folder, "memo.rtf"), "{\rtf1\ansi A red fox.}")
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "a fox")
        File.WriteAllText(Path.Combine(folder, "readings.dat"), "a dog")
        File.WriteAllText(Path.Combine(folder, "backup.zip"), "fox")
        ' This file is plain text under an Office extension, so it is no valid zip package, and
        ' its row must read Error.
        File.WriteAllText(Path.Combine(folder, "locked.docx"), "fox")
        MakeZip(Path.Combine(folder, "SHOUT.DOCX"), "word/document.xml", "<w:t>fox</w:t>")
        File.WriteAllText(Path.Combine(folder, "held.out"), "fox")
        ' A file whose path starts another file's path gets its own row, whichever is listed first.
        For i = 1 To 8
            For Each name In If(i Mod 2 = 0, {"draft.txt", "draft.txt.old"}, {"draft.txt.old", "draft.txt"})
                File.WriteAllText(Path.Combine(folder, i & name), "fox")
            Next
        Next

        ' Another program reads held.out while the search runs.
        Using form = ProgramStart.OpenMainForm(), held As New FileStream(Path.Combine(folder, "held.out"), FileMode.Open, FileAccess.Read, FileShare.Read)
            ' held.out is open for reading, with read sharing, during the search, and it must
            ' still be listed as Found.
            Search(form, "fox", folder)

            Dim listed = Rows(form)
            For Each row In {"report.docx Found", "strings.xlsx Found", "sheets.xlsx Found", "slides.pptx Found", "letter.odt Found",
                             "diagram.vsdx Found", "memo.rtf Found", "notes.txt Found", "readings.dat Not Found", "backup.zip Skip", "locked.docx Error",
                             "SHOUT.DOCX Found", "held.out Found"}
                Assert.Contains(row, listed)
            Next
            ' Counting rows against files catches a row lost or doubled: 13 named files plus 16
            ' drafts make 29 rows.
            Assert.Equal(Directory.GetFiles(folder).Length, listed.Count)
            ' OpenMainForm made the current folder, so this OfficeSearch.ini must hold the folder
            ' just searched.
            Assert.Contains(folder, File.ReadAllLines("OfficeSearch.ini"))
        End Using
    End Sub

    <Fact>
    Public Sub AllWordsFindsOnlyFilesHoldingEveryWord()
        Dim folder As String = ProgramStart.NewFolder()
        File.WriteAllText(Path.Combine(folder, "both.txt"), "the fox and the hens")
        File.WriteAllText(Path.Combine(folder, "one.txt"), "the fox alone")

        Using form = ProgramStart.OpenMainForm()
            form.rbAll.Checked = True
            ' The words are separated by a semicolon; with All checked, a file is Found only if it
            ' holds each word.
            Search(form, "fox;hens", folder)

            ' OrderBy makes the check independent of the listed order.
            Assert.Equal({"both.txt Found", "one.txt Not Found"}, Rows(form).OrderBy(Function(r) r))
        End Using
    End Sub

    <Fact>
    Public Sub MatchCaseSubFoldersAndPatternChangeTheRows()
        Dim folder As String = ProgramStart.NewFolder()
        File.WriteAllText(Path.Combine(folder, "upper.txt"), "A FOX")
        File.WriteAllText(Path.Combine(folder, "upper.rtf"), "{\rtf1\ansi A FOX}")
        File.WriteAllText(Path.Combine(folder, "table.csv"), "fox")
        File.WriteAllText(Path.Combine(Directory.CreateDirectory(Path.Combine(folder, "sub")).FullName, "deep.txt"), "fox")

        Using form = ProgramStart.OpenMainForm()
            Search(form, "fox", folder)
            ' Case is ignored at first, so both upper-case files match.
            Assert.Equal({"table.csv Found", "upper.rtf Found", "upper.txt Found"}, Rows(form).OrderBy(Function(r) r))

            form.chkMatchCase.Checked = True
            ' Settings stay on the form between searches, so each search adds one change to the
            ' one before.
            Search(form, "fox", folder)
            Assert.Equal({"table.csv Found", "upper.rtf Not Found", "upper.txt Not Found"}, Rows(form).OrderBy(Function(r) r))

            form.chkSubFolders.Checked = True
            Search(form, "fox", folder)
            Assert.Equal({"deep.txt Found", "table.csv Found", "upper.rtf Not Found", "upper.txt Not Found"}, Rows(form).OrderBy(Function(r) r))

            form.txtFilePattern.Text = "*.txt"
            Search(form, "fox", folder)
            ' The pattern applies inside sub folders too, and it drops table.csv and upper.rtf.
            Assert.Equal({"deep.txt Found", "upper.txt Not Found"}, Rows(form).OrderBy(Function(r) r))
        End Using
    End Sub

    <Theory>
    <InlineData("fox;hen;cow;pig;owl", "", "Long search")>
    <InlineData("fox;ox", "", "Search")>
    <InlineData("fox", "missing", "Folder missing")>
    Public Sub ChecksBeforeSearchWarnAndListNothing(words As String, subFolder As String, caption As String)
        ' notes.txt holds every word, so an empty list means no search ran, rather than that
        ' nothing matched.
        Dim folder As String = ProgramStart.NewFolder()
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "fox hen cow pig owl")

        Using form = ProgramStart.OpenMainForm(), answer As New DialogAnswer
            ' The three cases are five words, a pair where one word lies inside the other, and a
            ' folder that does not exist; each must open exactly one window.
            Search(form, words, Path.Combine(folder, subFolder))

            Assert.Equal({caption}, answer.Captions)
            Assert.Empty(form.lvFiles.Items)
        End Using
    End Sub
End Class
