''' <summary>
''' Checks the All word forms option: it finds another form of a word through the dictionary,
''' refuses to run with All words, and clears Match case and is cleared by it.
''' </summary>
Public Class WordFormTests

    <Fact>
    Public Sub AnyWordWithAllWordFormsFindsAnotherFormOfTheWord()
        Dim folder As String = ProgramStart.NewFolder()
        File.WriteAllText(Path.Combine(folder, "herd.txt"), "two calves")

        Using form = ProgramStart.OpenMainForm()
            Assert.True(form.chkWordform.Enabled)
            Search(form, "calf", folder)
            Assert.Equal({"herd.txt Not Found"}, Rows(form))

            form.chkWordform.Checked = True
            Search(form, "calf", folder)
            Assert.Equal({"herd.txt Found"}, Rows(form))
        End Using

        ' A dictionary with a blank line still loads, and its other lines still serve.
        File.WriteAllText("lemmatization.txt", vbLf & "calf|calves" & vbLf)
        ' The file written above replaces the dictionary in the current folder, which OpenMainForm
        ' set and which is still current, so this new form loads it.
        Using form As New frmZip
            form.Show()
            form.chkWordform.Checked = True
            Search(form, "calf", folder)
            Assert.Equal({"herd.txt Found"}, Rows(form))
        End Using
    End Sub

    <Fact>
    Public Sub AllWordsWithAllWordFormsWarnsAndListsNothing()
        Dim folder As String = ProgramStart.NewFolder()
        File.WriteAllText(Path.Combine(folder, "herd.txt"), "two calves")

        Using form = ProgramStart.OpenMainForm(), answer As New DialogAnswer
            form.chkWordform.Checked = True
            form.rbAll.Checked = True
            ' DialogAnswer closes any window; exactly one, Invalid option, must open, and no row
            ' is listed.
            Search(form, "calf", folder)

            Assert.Equal({"Invalid option"}, answer.Captions)
            Assert.Empty(form.lvFiles.Items)
        End Using
    End Sub

    <Fact>
    Public Sub AllWordFormsAndMatchCaseClearEachOther()
        Using form = ProgramStart.OpenMainForm()
            ' The boxes are checked in turn, in one order and then the other, so each direction of
            ' the clearing is tested.
            form.chkMatchCase.Checked = True
            form.chkWordform.Checked = True
            Assert.False(form.chkMatchCase.Checked)

            form.chkMatchCase.Checked = True
            Assert.False(form.chkWordform.Checked)
        End Using
    End Sub
End Class
