Imports System.IO.Compression
Imports OfficeSearch

' The forms share one display and the current folder, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the main form as the program's start does, through My.Application's OnCreateMainForm, in
''' a current folder of the test's own that holds the word-forms dictionary and, when given, an
''' OfficeSearch.ini of saved folders.
''' </summary>
Friend Class ProgramStart
    Inherits OfficeSearch.My.MyApplication

    Public Shared Function OpenMainForm(ParamArray iniFolders() As String) As frmZip
        Dim current As String = NewFolder()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lemmatization.txt"), Path.Combine(current, "lemmatization.txt"))
        If iniFolders.Length > 0 Then
            File.WriteAllLines(Path.Combine(current, "OfficeSearch.ini"), iniFolders)
        End If
        Environment.CurrentDirectory = current

        Dim start As New ProgramStart
        start.OnCreateMainForm()
        Dim form As frmZip = CType(start.MainForm, frmZip)
        form.Show()
        Return form
    End Function

    Public Shared Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "officesearch-" & Guid.NewGuid.ToString("N"))).FullName
    End Function
End Class

Friend Module TestHelpers

    Public Sub Search(form As frmZip, words As String, folder As String)
        form.txtSearch.Text = words
        form.cboFolder.Text = folder
        form.btnSearch.PerformClick()
    End Sub

    ''' <summary>The listed rows in their order: file name and status.</summary>
    Public Function Rows(form As frmZip) As List(Of String)
        Return form.lvFiles.Items.Cast(Of ListViewItem).Select(Function(r) Path.GetFileName(r.Text) & " " & r.SubItems(1).Text).ToList()
    End Function

    ''' <summary>Writes an Office package of the given parts: name, text, name, text...</summary>
    Public Sub MakeZip(file As String, ParamArray parts() As String)
        Using archive As ZipArchive = ZipFile.Open(file, ZipArchiveMode.Create)
            For i = 0 To parts.Length - 1 Step 2
                Using writer As New StreamWriter(archive.CreateEntry(parts(i)).Open())
                    writer.Write(parts(i + 1))
                End Using
            Next
        End Using
    End Sub

    ''' <summary>Clicks a column header of the result list, as the mouse does.</summary>
    Public Sub ClickColumn(form As frmZip, column As Integer)
        GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.lvFiles, {New ColumnClickEventArgs(column)})
    End Sub
End Module

''' <summary>
''' Answers each modal window that opens while it lives, from a timer of the window's own thread,
''' and keeps the captions of the windows it answered. By default it closes them.
''' </summary>
Friend Class DialogAnswer
    Implements IDisposable

    Public ReadOnly Captions As New List(Of String)
    Private ReadOnly Answer As Action(Of Form)
    Private ReadOnly Answered As New HashSet(Of Form)
    Private WithEvents Ticker As New Timer With {.Interval = 100}

    Public Sub New(Optional answer As Action(Of Form) = Nothing)
        Me.Answer = If(answer, Sub(f) f.Close())
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.Visible AndAlso Answered.Add(f) Then
                Captions.Add(f.Text)
                Answer(f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
