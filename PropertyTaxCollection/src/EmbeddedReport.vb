Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Base of the typed reports that this program adds: each is named after its embedded .rpt
''' (ZeroPaid reads ZeroPaid.rpt), which is the name the report engine loads.
''' </summary>
Public MustInherit Class EmbeddedReport
    Inherits ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return Me.GetType().Name & ".rpt"
        End Get
        Set(ByVal value As String)
            'Do nothing
        End Set
    End Property

End Class
