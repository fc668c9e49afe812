' Wraps one media file path and collects general metadata about it through the MediaInfo library.
' The constructor records the path and file name. ExtractInfos or ExtractInfo_Generale then
' creates the info dictionary, fills three General-stream keys and raises
' ExtractionGeneraleTermine. Until an extraction runs, the dictionary is Nothing and keyed lookups
' return Nothing instead of failing.
Imports GestionVideo.MediaInfoLib

Public Delegate Sub ExtractionGeneraleTermineEventHandler(ByVal sender As Object, ByVal e As ExtractionGeneraleTermineEventArgs)

Public Class ExtractionGeneraleTermineEventArgs
    Inherits EventArgs
End Class

Public Class Video

    Event ExtractionGeneraleTermine As ExtractionGeneraleTermineEventHandler

    Protected Friend ReadOnly Property FullPath() As String
        Get
            Return _FullPath
        End Get
    End Property
    Private _FullPath As String
    Public ReadOnly Property Name() As String
        Get
            Return _Name
        End Get
    End Property
    Private _Name As String

    Public ReadOnly Property GeneralInfos() As Dictionary(Of String, Object)
        Get
            Return _GeneralInfos
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing both before any extraction and for keys never stored, so a missing key
    ''' cannot be told apart from a stored Nothing.
    ''' </summary>
    Public ReadOnly Property GeneralInfos(ByVal key As String) As Object
        Get
            If (Not IsNothing(Me._GeneralInfos)) AndAlso Me._GeneralInfos.ContainsKey(key) Then
                Return Me._GeneralInfos(key)
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' As the default property, it lets a video be read as v("FileSize") through the null-safe
    ''' keyed lookup.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal key As String) As Object
        Get
            Return Me.GeneralInfos(key)
        End Get
    End Property
    Private _GeneralInfos As Dictionary(Of String, Object)

#Region " constructor ..."
    ''' <summary>
    ''' FileInfo only parses the path here, so the file does not need to exist for Name to be set.
    ''' </summary>
    Public Sub New(ByVal FileName As String)
        Me._FullPath = FileName

        Dim fi As New System.IO.FileInfo(FileName)
        Me._Name = fi.Name
    End Sub
#End Region

#Region " Methodes publiques ... "
    Public Sub ExtractInfos()
        '# Extraction des métadonnées
        Me.ExtractInfo_Generale()



    End Sub
#End Region

#Region " Méthodes privées "

    ''' <summary>
    ''' A second call stores the values again over those already present.
    ''' </summary>
    Public Sub ExtractInfo_Generale()
        If IsNothing(Me._GeneralInfos) Then
            Me._GeneralInfos = New Dictionary(Of String, Object)
        End If

        Dim oMedia As New MediaInfo
        ' Open returning 1 means the file was opened. On any other result no keys are written, but
        ' the event below is still raised.
        If oMedia.Open(Me._FullPath) = 1 Then
            With Me.GeneralInfos
                ' Index 0 selects the first General stream.
                .Item("UniqueID") = oMedia.Get(StreamKind.General, 0, "UniqueID")
                .Item("Duration/String3") = oMedia.Get(StreamKind.General, 0, "Duration/String3")
                .Item("FileSize") = oMedia.Get(StreamKind.General, 0, "FileSize")
            End With
            oMedia.Close()
        End If

        RaiseEvent ExtractionGeneraleTermine(Me, New ExtractionGeneraleTermineEventArgs())
    End Sub

    Public Sub ExtractInfo_Generale2()
        If IsNothing(Me._GeneralInfos) Then
            Me._GeneralInfos = New Dictionary(Of String, Object)
        End If

        Dim oMedia As New MediaInfo
        ' Only sets the "Complete" option before closing, so nothing is read into the dictionary
        ' and no event is raised.
        If oMedia.Open(Me._FullPath) = 1 Then
            oMedia.Option("Complete")
            oMedia.Close()
        End If
    End Sub

#End Region


End Class
