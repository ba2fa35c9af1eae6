''' <summary>
''' Typed wrapper over the embedded SpecialAssessmentCodesPaidDetail.rpt.
''' </summary>
Public Class SpecialAssessmentCodesPaidDetail
    Inherits EmbeddedReport
End Class
