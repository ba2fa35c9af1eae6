' Wraps the embedded ReceiptD.rpt layout as a strongly typed Crystal Reports document, which
' CachedReceiptD.CreateReport constructs and hands to the report cache. The empty constructor
' leaves all loading to ReportClass, which locates the layout through the fixed resource-name
' properties, while the section properties give positional access to the layout's five bands.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.ComponentModel

Public Class ReceiptD
    Inherits ReportClass

    Public Sub New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            ' The setter discards any assigned value, so the short resource name always stays the
            ' layout's file name.
            Return "ReceiptD.rpt"
        End Get
        Set(ByVal value As String)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Always reports True, and the empty setter means callers cannot switch the flag off.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            ' Root namespace plus file name; this must match the embedded resource's full name
            ' exactly or ReportClass cannot locate the layout.
            Return "PropertyTaxCollection.ReceiptD.rpt"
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
        ' Sections are fetched by position, not by name: index 0 is the first band stored in the
        ' layout. Reordering or deleting bands in the .rpt silently shifts which band each
        ' property returns, or throws on an index past the end. Browsable(False) and the Hidden
        ' serialization setting keep these properties out of the property grid and out of
        ' designer-generated code.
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
        Return ReportDefinition.Sections(2)
      End Get
    End Property
    ''' <summary>
    ''' Section ReportFooterSection1
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        Return ReportDefinition.Sections(3)
      End Get
    End Property
    ''' <summary>
    ''' Section PageFooterSection1
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
        Return ReportDefinition.Sections(4)
      End Get
    End Property
#End Region

End Class
