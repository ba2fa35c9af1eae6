''' <summary>
''' Typed wrapper over the embedded ReceiptC.rpt.
''' </summary>
Public Class ReceiptC
    Inherits EmbeddedReport
End Class
