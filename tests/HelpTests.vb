''' <summary>
''' Drives the About and How-to menus of the main form and checks that each opens one window with
''' the expected caption and content, answering that window from inside through DialogAnswer.
''' </summary>
Public Class HelpTests

    <Fact>
    Public Sub AboutShowsTheVersionAndOkClosesIt()
        Dim version As String = Nothing
        Using form = ProgramStart.OpenMainForm(), answer As New DialogAnswer(
                Sub(f)
                    version = f.Controls("lblVersion").Text
                    CType(f.Controls("btnOK"), Button).PerformClick()
                End Sub)
            form.mnuAbout.PerformClick()

            Assert.Equal({"About Office Search"}, answer.Captions)
            Assert.Equal("Version 2.40", version)
        End Using
    End Sub

    <Fact>
    Public Sub HowToShowsTheHelpText()
        Dim help As String = Nothing
        Using form = ProgramStart.OpenMainForm(), answer As New DialogAnswer(
                Sub(f)
                    help = f.Controls.OfType(Of RichTextBox).Single().Text
                    f.Close()
                End Sub)
            form.mnuHow.PerformClick()

            Assert.Equal({"Office Search Help"}, answer.Captions)
            Assert.StartsWith("Office Search Help", help)
            Assert.Contains("calf will also match calves", help)
        End Using
    End Sub
End Class
