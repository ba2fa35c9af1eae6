''' <summary>
''' Typed wrapper over the embedded ZeroPaid.rpt.
''' </summary>
Public Class ZeroPaid
    Inherits EmbeddedReport
End Class
