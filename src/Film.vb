''' <summary>
''' Keeps one directory's path, a display name taken from that path, and the Video objects added to
''' it. The video list is created only on the first AjouterVideo, so until then NbFichierVideo
''' reports 0 and Videos returns Nothing.
''' </summary>
Public Class Film
    Private _Path As String
    Private _Name As String
    Private _Videos As List(Of Video)


    Public Sub New(ByVal Path As String)
        _Path = Path
        ' DirectoryInfo.Name gives the last path segment, so a path ending in \Films\Alien gives
        ' the name Alien.
        _Name = (New IO.DirectoryInfo(Path)).Name
    End Sub


    ReadOnly Property Name As String
        Get
            Return _Name
        End Get
    End Property

    ReadOnly Property Path As String
        Get
            Return _Path
        End Get
    End Property

    ReadOnly Property NbFichierVideo As Integer
        Get
            If IsNothing(_Videos) Then Return 0

            Return _Videos.Count
        End Get
    End Property

    ReadOnly Property Videos As List(Of Video)
        Get
            If IsNothing(_Videos) Then Return Nothing

            Return _Videos
        End Get
    End Property


    Public Sub AjouterVideo(ByVal video As Video)
        If IsNothing(_Videos) Then _Videos = New List(Of Video)

        _Videos.Add(video)
    End Sub
End Class
