''' <summary>
''' Declares the ProgressForm window class; this body adds no members.
''' </summary>
Public Class ProgressForm

End Class
