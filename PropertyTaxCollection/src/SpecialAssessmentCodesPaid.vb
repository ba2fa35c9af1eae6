''' <summary>
''' Typed wrapper over the embedded SpecialAssessmentCodesPaid.rpt.
''' </summary>
Public Class SpecialAssessmentCodesPaid
    Inherits EmbeddedReport
End Class
