' Wraps the embedded SpecialAssessmentDetail.rpt layout as a strongly typed Crystal Reports
' document, created by CachedSpecialAssessmentDetail.CreateReport, which copies its own Site onto
' it before caching. ReportClass handles loading by way of the fixed resource names below. The
' band layout matches the delinquent report's: twelve positional section properties cover two
' headers, eight detail bands and two footers, and each property's index, not its name, determines
' which band it returns.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.ComponentModel

Public Class SpecialAssessmentDetail
    Inherits ReportClass

    Public Sub New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            ' Short resource name fixed to the layout file; the empty setter ignores assignments.
            Return "SpecialAssessmentDetail.rpt"
        End Get
        Set(ByVal value As String)
            'Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            ' Hard-wired to True with a setter that does nothing, so instances cannot be switched
            ' off from outside.
            Return True
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            ' Fully qualified embedded resource name; it has to match the project's root namespace
            ' and the .rpt file name for ReportClass to locate the layout.
            Return "PropertyTaxCollection.SpecialAssessmentDetail.rpt"
        End Get
        Set(ByVal value As String)
            'Do nothing
        End Set
    End Property

#Region " Sections "
    ''' <summary>
    ''' Section ReportHeaderSection1
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        ' Bands are read by their position in ReportDefinition.Sections. These properties assume a
        ' twelve-band layout in this exact order, so adding, removing or reordering bands in the
        ' .rpt changes what each one returns. Browsable(False) and Hidden serialization keep them
        ' off the property grid and out of generated designer code.
        Return ReportDefinition.Sections(0)
      End Get
    End Property
    ''' <summary>
    ''' Section PageHeaderSection1
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        Return ReportDefinition.Sections(1)
      End Get
    End Property
    ''' <summary>
    ''' Section DetailSection1
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        ' Detail bands fill indexes 2 through 9; this one is the first of the eight.
        Return ReportDefinition.Sections(2)
      End Get
    End Property
    ''' <summary>
    ''' Section DetailSection11
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection11() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        ' Names count down as indexes count up: DetailSection11 maps to index 3, DetailSection10
        ' to 4, and so on down to DetailSection5 at 9. Because of this, looking up a band by its
        ' name number gives the wrong band.
        Return ReportDefinition.Sections(3)
      End Get
    End Property
    ''' <summary>
    ''' Section DetailSection10
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection10() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        Return ReportDefinition.Sections(4)
      End Get
    End Property
    ''' <summary>
    ''' Section DetailSection9
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection9() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        Return ReportDefinition.Sections(5)
      End Get
    End Property
    ''' <summary>
    ''' Section DetailSection8
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection8() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        Return ReportDefinition.Sections(6)
      End Get
    End Property
    ''' <summary>
    ''' Section DetailSection7
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection7() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        Return ReportDefinition.Sections(7)
      End Get
    End Property
    ''' <summary>
    ''' Section DetailSection6
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection6() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        Return ReportDefinition.Sections(8)
      End Get
    End Property
    ''' <summary>
    ''' Section DetailSection5
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection5() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        ' Index 9 closes the detail run (start 2, eight bands, so 2 + 8 − 1 = 9).
        Return ReportDefinition.Sections(9)
      End Get
    End Property
    ''' <summary>
    ''' Section ReportFooterSection1
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        ' Sits directly after the detail run at index 10, so it shifts whenever the count of
        ' detail bands changes.
        Return ReportDefinition.Sections(10)
      End Get
    End Property
    ''' <summary>
    ''' Section PageFooterSection1
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        ' Highest index, 11, so the page footer is stored after the report footer; a layout
        ' holding fewer than twelve bands makes this lookup throw.
        Return ReportDefinition.Sections(11)
      End Get
    End Property
#End Region

End Class
