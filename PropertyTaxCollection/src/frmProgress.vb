''' <summary>
''' Shown modeless while a loop runs; the caller sets ProgressBar1's Minimum, Maximum and Value
''' itself and closes the form when done.
''' </summary>
Public Class frmProgress
End Class
