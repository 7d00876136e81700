''' <summary>
''' Opens the main form with an ini of two folders and checks the title, the read-only settings
''' text, and that the folder list shows the ini's lines in reverse order.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainFormOpensWithVersionSettingsAndSavedFolders()
        Using form = ProgramStart.OpenMainForm("/srv/reports", "/home/docs")
            Assert.Equal("Office Search v2.40", form.Text)
            Dim info As String = form.Controls.OfType(Of TextBox).Single(Function(t) t.ReadOnly).Text
            Assert.Contains("Also inside text files: .txt,.csv,", info)
            Assert.Contains("But skipping files: .exe,.dll,", info)
            Assert.Equal({"/home/docs", "/srv/reports"}, form.cboFolder.Items.Cast(Of String))
        End Using
    End Sub
End Class
