' Holds a Windows Forms window's control references and a few private values, builds the window
' through InitializeComponent in the constructor, and frees its component container when disposed.
' The control fields are declared WithEvents so that handlers in this class can attach to their
' events with Handles clauses. The private fields hold per-window state that only code in this
' class can read or change.
Partial Public Class frmProcess
    Inherits System.Windows.Forms.Form

    Private Flip As Boolean
    ''' <summary>
    ''' Starts at 0 for each new window instance, before any other value is stored.
    ''' </summary>
    Private fgLotteryCreditClaimedOldValue As Double = 0
    ''' <summary>
    ''' Starts False for each new window instance.
    ''' </summary>
    Private fgAddressChanged As Boolean = False
    Private fgLegalDesc As String

#Region "Connection String"

#End Region

    Private BatchToPostTo As Integer
    Private ReceiptNumberStorage As Integer

#Region "Print to PDF ToolStrip"

#End Region

    Friend WithEvents btnPdfReceipt As System.Windows.Forms.Button
    Private TransDate As DateTime

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblParcel As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblBill As System.Windows.Forms.Label
    Friend WithEvents PaymentHistory As System.Windows.Forms.TabPage
    Friend WithEvents SpecialAssessments As System.Windows.Forms.TabPage
    Friend WithEvents PFCWoodlandTax As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Main As System.Windows.Forms.TabPage
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents CurrentBatch As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ParcelXofY As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnReprintReceipt As System.Windows.Forms.Button
    Friend WithEvents btnPost As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label

    ''' <summary>
    ''' Any setup that touches the control fields has to come after InitializeComponent, which the
    ''' constructor calls first.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, not from the finalizer. components
        ' stays Nothing when the window holds no designer components, so both checks guard the
        ' container release.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call always runs, even when components is Nothing, so the form's own handle and
        ' child controls are still released.
        MyBase.Dispose(disposing)
    End Sub

End Class
