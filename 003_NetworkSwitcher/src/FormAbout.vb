''' <summary>
''' About dialog. The manager writes the version into lblVersion before showing it.
''' </summary>
Public Class FormAbout
End Class
