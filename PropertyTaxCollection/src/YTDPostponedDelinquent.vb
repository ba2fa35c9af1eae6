''' <summary>
''' Typed wrapper over the embedded YTDPostponedDelinquent.rpt.
''' </summary>
Public Class YTDPostponedDelinquent
    Inherits EmbeddedReport
End Class
