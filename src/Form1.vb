''' <summary>
''' Windows Forms window that scans a chosen folder into a FilmCollection and shows its films and
''' their videos. GetFilms builds a fresh collection and only then enables ToLV and ExtractInfos,
''' both of which read Films. ToLV fills ListView1 with one row per video and ListView2 with the
''' folders reported as having no video. ExtractInfos runs the collection's extraction, and each
''' video's ExtractionGeneraleTermine event updates that video's row, which is found through the
''' video's full path stored as the row key.
''' </summary>
Public Class Form1
    Public WithEvents Films As FilmCollection
    Public listeFilm As List(Of Film)

    Private Sub ListingToListView()
        ListView1.Clear()
        Dim col0 As New ColumnHeader
        col0.Name = "dir"
        col0.Text = "directory"

        With ListView1.Columns
            .Add(col0)
            .Add("name", "Name")
            .Add("nbFile", "nb File")
            .Add("filename", "Fichier")
            .Add("durée", "durée")
            .Add("FileSize", "FileSize")
            .Add("GetInfos", "GetInfos")
            .Add("SendToPhp", "SendToPhp")
        End With

        Dim lvict As ListView.ListViewItemCollection = ListView1.Items

        For Each itemFilm As Film In Films.Films
            For Each itemVid As Video In itemFilm.Videos
                ' The seven values follow the column order, so a value's index equals its column
                ' index; GetInfos starts empty and SendToPhp gets no value.
                Dim lvi As ListViewItem = New ListViewItem(New String() {itemFilm.Path, itemFilm.Name, itemFilm.NbFichierVideo, itemVid.Name, itemVid("Duration/String3"), itemVid("FileSize"), Nothing})

                ' Once extraction finishes for this video, its duration, size and GetInfos cells
                ' are refreshed.
                AddHandler itemVid.ExtractionGeneraleTermine, AddressOf Me.MajLVExtraction
                lvi.Name = itemVid.FullPath
                lvict.Add(lvi)
            Next
        Next
    End Sub

    Private Sub MajLVExtraction(sender As Object, e As ExtractionGeneraleTermineEventArgs)
        Dim vid As Video = DirectCast(sender, Video)
        ' IndexOfKey turns a column key into the subitem position, so these lines don't depend on
        ' hard-coded indexes.
        ListView1.Items.Item(vid.FullPath).SubItems(ListView1.Columns.IndexOfKey("durée")).Text = vid("Duration/String3")
        ListView1.Items.Item(vid.FullPath).SubItems(ListView1.Columns.IndexOfKey("FileSize")).Text = vid("FileSize")
        ListView1.Items.Item(vid.FullPath).SubItems(ListView1.Columns.IndexOfKey("GetInfos")).Text = "Ok"
        ' Update repaints the changed area at once instead of waiting for the next paint.
        ListView1.Update()
    End Sub

    Private Sub Parcourir_Click(sender As Object, e As EventArgs) Handles Parcourir.Click
        Dim fb1 As New FolderBrowserDialog
        fb1.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        If fb1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBox1.Text = fb1.SelectedPath
        End If


    End Sub

    Private Sub ExtractInfos_Click(sender As Object, e As EventArgs) Handles ExtractInfos.Click
        Label1.Text = Nothing
        Films.Extraction()
        Label1.Text = "Extraction Ok"
    End Sub

    Private Sub GetFilms_Click(sender As Object, e As EventArgs) Handles GetFilms.Click
        ' Both buttons stay disabled while scanning and are enabled again even when the scan
        ' throws.
        ToLV.Enabled = False
        ExtractInfos.Enabled = False
        Label1.Text = Nothing

        ' A fresh collection is made on each scan; rows built earlier stay shown until ToLV is
        ' clicked again. A folder that can't be read is told in Label1 and leaves what was read.
        Films = New FilmCollection

        Try
            Films.ScanDirectory(TextBox1.Text)
        Catch ex As Exception
            Label1.Text = ex.Message
        End Try

        ToLV.Enabled = True
        ExtractInfos.Enabled = True
    End Sub

    Private Sub RepertoireVide()
        ListView2.Clear()
        Dim col0 As New ColumnHeader
        col0.Name = "dir"
        col0.Text = "directory"

        With ListView2.Columns
            .Add(col0)
        End With

        Dim lvict As ListView.ListViewItemCollection = ListView2.Items

        ' Each path becomes one row, and the path is also used as the row's key.
        For Each itemfilm As String In Films.FilmsSansVideo
            Dim arrayItem As String() = {itemfilm}
            Dim lvi As ListViewItem = New ListViewItem(arrayItem)

            lvi.Name = arrayItem(0)
            lvict.Add(lvi)
        Next
    End Sub
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Text = "\\nas.example\Films"

        ' They stay disabled until GetFilms has created Films, since their handlers use it.
        ToLV.Enabled = False
        ExtractInfos.Enabled = False
    End Sub

    Private Sub ToLV_Click(sender As Object, e As EventArgs) Handles ToLV.Click
        ListingToListView()
        RepertoireVide()
    End Sub
End Class
