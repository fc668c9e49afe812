''' <summary>
''' Each job run through Form1 as the program runs it: the path box, then its buttons.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the temp directory, named with a fresh Guid so
    ''' that runs never share files, and Dispose deletes it recursively.
    ''' </summary>
    Private ReadOnly _Root As String = Path.Combine(Path.GetTempPath(), "GestionVideo.Tests." & Guid.NewGuid().ToString("N"))
    Private ReadOnly _Form As New Form1

    Public Sub New()
        Directory.CreateDirectory(_Root)
        ' The form is shown because Button.PerformClick raises Click only when the button can be
        ' selected, which needs it visible and enabled.
        _Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
        ' The form is disposed first and the folder deleted after.
        Directory.Delete(_Root, True)
    End Sub

    ''' <summary>
    ''' Makes the folder Root\Dir with the given files, copies of the sample video.
    ''' </summary>
    Private Function MakeFolder(ByVal Dir As String, ParamArray Files As String()) As String
        Dim folder As String = Path.Combine(_Root, Dir)
        Directory.CreateDirectory(folder)
        For Each name In Files
            ' Every file, whatever its extension, is a copy of sample.mkv from the test output
            ' folder; File.Copy without overwrite throws if the name already exists in the folder.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample.mkv"), Path.Combine(folder, name))
        Next
        Return folder
    End Function

    Private Sub Scan(ByVal Folder As String)
        ' A scan is what a user does: type the path, then press GetFilms.
        _Form.TextBox1.Text = Folder
        _Form.GetFilms.PerformClick()
    End Sub

    Private Function Cell(ByVal Row As ListViewItem, ByVal Column As String) As String
        ' Cells are found by column key; an unknown key gives index -1 and the SubItems lookup
        ' throws.
        Return Row.SubItems(_Form.ListView1.Columns.IndexOfKey(Column)).Text
    End Function

    <Fact>
    Public Sub StartShowsTheNasPathWithToLVAndExtractInfosOff()
        Assert.Equal("\\nas.example\Films", _Form.TextBox1.Text)
        Assert.False(_Form.ToLV.Enabled)
        Assert.False(_Form.ExtractInfos.Enabled)
    End Sub

    <Fact>
    Public Sub ParcourirPutsTheChosenFolderInThePathBox()
        ' Parcourir opens a modal dialog, so this timer's tick comes while that dialog runs; it
        ' stops itself to fire once and presses the accept button of the last opened form.
        Dim pressOk As New Timer With {.Interval = 200}
        AddHandler pressOk.Tick, Sub()
                                     pressOk.Stop()
                                     Application.OpenForms(Application.OpenForms.Count - 1).AcceptButton.PerformClick()
                                 End Sub
        pressOk.Start()

        _Form.Parcourir.PerformClick()

        ' With no folder picked, the dialog's accepted choice is expected to be the user's
        ' Documents folder.
        Assert.Equal(My.Computer.FileSystem.SpecialDirectories.MyDocuments, _Form.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub GetFilmsListsFilmsWithTheirVideosAndFoldersWithout()
        MakeFolder("Alien", "a.avi", "b.mp4")
        MakeFolder("Brazil", "c.mkv")
        ' Docs holds only a text file, so it counts as a folder without video.
        File.WriteAllText(Path.Combine(MakeFolder("Docs"), "notes.txt"), "")

        Scan(_Root)

        Assert.Equal({"Alien", "Brazil"}, _Form.Films.Films.Select(Function(f) f.Name))
        ' Names are sorted before comparing, so only the set of videos is checked, not their
        ' order.
        Assert.Equal({"a.avi", "b.mp4"}, _Form.Films.Films(0).Videos.Select(Function(v) v.Name).OrderBy(Function(n) n))
        Assert.Equal({Path.Combine(_Root, "Docs")}, _Form.Films.FilmsSansVideo)
        Assert.True(_Form.ToLV.Enabled)
        Assert.True(_Form.ExtractInfos.Enabled)
    End Sub

    <Fact>
    Public Sub GetFilmsOnAMissingFolderSaysSoAndLetsTheUserScanAgain()
        Dim missing As String = Path.Combine(_Root, "Missing")

        Scan(missing)

        Assert.Contains(missing, _Form.Label1.Text)
        ' A failed scan must leave ToLV enabled so the user can scan again.
        Assert.True(_Form.ToLV.Enabled)
        MakeFolder("Alien", "a.avi")
        Scan(_Root)
        Assert.Equal("", _Form.Label1.Text)
        Assert.Equal(1, _Form.Films.NbFilms)
    End Sub

    <Fact>
    Public Sub ScanDirectoryReadsTheFirst50FoldersInPathOrder()
        ' Folders are made from F51 down to F00, so creation order is the reverse of name order;
        ' reading the first 50 by path gives F00 to F49, which skips F51 with its video, hence 0
        ' films and 50 empty folders ending at F49.
        For i = 51 To 0 Step -1
            MakeFolder("F" & i.ToString("00"))
        Next
        MakeFolder("F51", "last.avi")

        Dim films As New FilmCollection
        films.ScanDirectory(_Root)

        Assert.Equal(0, films.NbFilms)
        Assert.Equal(50, films.nbEmptyDirectory)
        Assert.Equal(Path.Combine(_Root, "F49"), films.FilmsSansVideo.Last())
    End Sub

    <Fact>
    Public Sub ScanDirectoryReplacesTheLastScan()
        Dim films As New FilmCollection
        ' The first scan finds Alien under A; the second, of B, must drop it and keep only B\Docs.
        films.ScanDirectory(Path.GetDirectoryName(MakeFolder(Path.Combine("A", "Alien"), "a.avi")))
        films.ScanDirectory(Path.GetDirectoryName(MakeFolder(Path.Combine("B", "Docs"))))

        Assert.Equal(0, films.NbFilms)
        Assert.Equal({Path.Combine(_Root, "B", "Docs")}, films.FilmsSansVideo)
    End Sub

    <Fact>
    Public Sub ToLVShowsARowPerVideoAndTheFoldersWithout()
        Dim alien As String = MakeFolder("Alien", "a.avi", "b.mp4")
        MakeFolder("Docs")
        Scan(_Root)

        _Form.ToLV.PerformClick()
        ' A second click must rebuild the list, not append, so there are still 2 rows: one per
        ' video, keyed by full path.
        _Form.ToLV.PerformClick()

        Assert.Equal(2, _Form.ListView1.Items.Count)
        Dim row As ListViewItem = _Form.ListView1.Items(Path.Combine(alien, "b.mp4"))
        Assert.Equal({alien, "Alien", "2", "b.mp4"}, row.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Take(4).Select(Function(s) s.Text))
        Assert.Equal({Path.Combine(_Root, "Docs")}, _Form.ListView2.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub ExtractInfosFillsEachRowAgainOnASecondClick()
        ' The accented folder and file names check that paths reach MediaInfo intact through
        ' UTF-8.
        Dim video As String = Path.Combine(MakeFolder("Amélie", "amélie.mkv"), "amélie.mkv")
        Scan(_Root)
        _Form.ToLV.PerformClick()

        ' The second pass checks that extraction refills rows already filled.
        For i = 1 To 2
            _Form.ExtractInfos.PerformClick()

            Dim row As ListViewItem = _Form.ListView1.Items(video)
            Assert.Equal("00:00:03.000", Cell(row, "durée"))
            Assert.Equal(New FileInfo(video).Length.ToString(), Cell(row, "FileSize"))
            Assert.Equal("Ok", Cell(row, "GetInfos"))
            Assert.Equal("Extraction Ok", _Form.Label1.Text)
        Next
    End Sub

    <Fact>
    Public Sub ExtractInfosLeavesARemovedVideoEmptyAndFillsTheOthers()
        Dim folder As String = MakeFolder("Alien", "a.mkv", "b.mkv")
        Scan(_Root)
        _Form.ToLV.PerformClick()
        ' The video is removed after listing, so its row exists but cannot be read.
        File.Delete(Path.Combine(folder, "a.mkv"))

        _Form.ExtractInfos.PerformClick()

        Assert.Equal("", Cell(_Form.ListView1.Items(Path.Combine(folder, "a.mkv")), "durée"))
        Assert.Equal("00:00:03.000", Cell(_Form.ListView1.Items(Path.Combine(folder, "b.mkv")), "durée"))
    End Sub
End Class
