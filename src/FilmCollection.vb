''' <summary>
''' Scans the top-level subdirectories of a root folder in sorted order. Each one with .avi, .mp4 or
''' .mkv files becomes a Film holding one Video per file, and the others are recorded as empty
''' directories. ScanDirectory must run before Extraction, which calls ExtractInfos on each Video of
''' each Film found.
''' </summary>
Public Class FilmCollection
    Private _Films As List(Of Film)
    Private _EmptyDirectory As List(Of String)

    ReadOnly Property Films As List(Of Film)
        Get
            Return _Films
        End Get
    End Property

    ReadOnly Property FilmsSansVideo As List(Of String)
        Get
            Return _EmptyDirectory
        End Get
    End Property

    ReadOnly Property NbFilms As Integer
        Get
            Return _Films.Count
        End Get
    End Property

    ReadOnly Property nbEmptyDirectory As Integer
        Get
            Return _EmptyDirectory.Count
        End Get
    End Property



    Public Sub New()
        _Films = New List(Of Film)
        _EmptyDirectory = New List(Of String)
    End Sub

    Public Sub ScanDirectory(ByVal Directory As String)
        ' Both lists are cleared so that a repeated scan replaces earlier results instead of
        ' adding to them.
        _Films.Clear()
        _EmptyDirectory.Clear()

        Dim video As Video
        Dim files As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        Dim film As Film
        Dim nb, max As Integer


        max = 50

        For Each dir As String In My.Computer.FileSystem.GetDirectories(Directory, FileIO.SearchOption.SearchTopLevelOnly).OrderBy(Function(d) d)
            files = My.Computer.FileSystem.GetFiles(dir, FileIO.SearchOption.SearchTopLevelOnly, "*.avi", "*.mp4", "*.mkv")

            If files.Count > 0 Then
                film = New Film(dir)

                For Each file In files
                    video = New Video(file)
                    film.AjouterVideo(video)
                Next

                _Films.Add(film)
            Else
                _EmptyDirectory.Add(dir)
            End If

            nb += 1

            ' nb counts every directory, empty or not, so at most 50 are examined; with 70
            ' subdirectories, the last 20 in sorted order are skipped.
            If nb = max Then Exit For
        Next
    End Sub

    Public Sub Extraction()
        For Each film In _Films
            ' Videos cannot be Nothing here, since only directories with at least one matching
            ' file became Films.
            For Each video In film.Videos
                video.ExtractInfos()
            Next
        Next

    End Sub


End Class
