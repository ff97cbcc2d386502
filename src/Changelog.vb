''' <summary>
''' Shows the changelog text FormMain reads for a title.
''' </summary>
Public Class Changelog

End Class
