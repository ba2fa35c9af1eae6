''' <summary>
''' Preview window for a Crystal report: modReports.PrintPreview sets Report and shows the form.
''' </summary>
Public Class frmReports

    Private mReport As CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Property Report() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Get
            Return mReport
        End Get
        Set(ByVal value As CrystalDecisions.CrystalReports.Engine.ReportDocument)
            mReport = value
            CrystalReportViewer1.ReportSource = value
        End Set
    End Property

End Class
