''' <summary>
''' An empty form class with no members or behaviour of its own.
''' </summary>
Public Class MainForm


End Class
