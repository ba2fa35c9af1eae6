''' <summary>
''' Shown modeless (Show/Hide/Close) while a long task runs; it has no buttons of its own.
''' </summary>
Public Class frmWait
End Class
