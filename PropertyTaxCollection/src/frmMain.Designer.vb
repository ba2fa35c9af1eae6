Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optBillNumber As System.Windows.Forms.RadioButton
    Friend WithEvents optLastName As System.Windows.Forms.RadioButton
    Friend WithEvents optPhysicalAddress As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchData As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents lstParcels As System.Windows.Forms.ListView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClearSelectedList As System.Windows.Forms.Button
    Friend WithEvents lblParcelsSelected As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVersion As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportDataFromCounty As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents optCheckNumber As System.Windows.Forms.RadioButton
    Friend WithEvents optAmountPaid As System.Windows.Forms.RadioButton
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ParcelNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents LastName As System.Windows.Forms.ColumnHeader
    Friend WithEvents FirstName As System.Windows.Forms.ColumnHeader
    Friend WithEvents BillNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents PhysicalAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents Balance As System.Windows.Forms.ColumnHeader
    Friend WithEvents Address1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Address2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSelectBlock As System.Windows.Forms.Button
    Friend WithEvents btnUnselectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lstSelectedItems As System.Windows.Forms.ListBox
    Friend WithEvents chkSaveParcels As System.Windows.Forms.CheckBox
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents CurrentBatch As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnLicensePet As System.Windows.Forms.Button
    Friend WithEvents mnuEditBatch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCloseAndPrintBatch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintBatch As System.Windows.Forms.MenuItem
    Friend WithEvents btnReprintReceipt As System.Windows.Forms.Button
    Friend WithEvents mnuTransferDataToCounty As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportDateFromThirdParty As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTransferDataToThirdParty As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeYear As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSwitchToPreviousYear As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSwitchToCurrentYear As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDataTransfer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTotatTaxCollectedReport As System.Windows.Forms.MenuItem
    Friend WithEvents lblWorkingBatch As System.Windows.Forms.Label
    Friend WithEvents btnReturnToCurrentBatch As System.Windows.Forms.Button
    Friend WithEvents PropertyType As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuDepositList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditParcels As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddressChangesReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBatchOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMisc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLateClaimLotteryCreditReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaymentsLessThanFirstInstallment As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZeroPaid As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTaxEscrowListBySelectedParcels As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBackup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRestore As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCheckRefundReportByDate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReprintReceiptsByBatch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReprintReceiptsAlphabetically As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPersonalPropertyDetail As System.Windows.Forms.MenuItem
    Friend WithEvents mnuYTDBatchRecap As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTotalCollectedByDatePaid As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOtherPayments As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLotteryCreditSummary As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLotteryCreditDetail As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpecialAssessmentDetail As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCheckRefundsByBatch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelinquentRealEstate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelinquentPersonalProperty As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMailingLabelsBySelectedParcels As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMailingLabelsByPropertyType As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMailingLabelsByZipRange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMFCFCLDetail As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportTotals As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaymentsByParcelNumber As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaymentsByName As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpecialAssessmentDelinquent As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpecialAssessmentForIndividualParcel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTotalTaxCollectedByBatch As System.Windows.Forms.MenuItem
    Friend WithEvents mnyBatchEditByOperatorInitials As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTotalTaxCollected50PercentReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpecialAssessmentAmountPaidPerCode As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReceiptReprintReports As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaymentSummaryReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLotteryCreditReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOtherPaymentReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpecialAssessmentReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMailingLabelsReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRefundReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMiscReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMFLFCLReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuYTDPostponedDelinquent As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMultipleAddressChanges As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTotalTaxCollectedByBatch2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpecialAssessmentAmountPaidPerCodeByBatch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpecialAssessmentAmountPaidPerCodeByBatchRange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMFLFCLAmountPaidPerCode As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMFLFCLAmountPaidPerCodeByBatch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMFLFCLAmountPaidPerCodeByBatchRange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTotalTaxCollectedByBatchRange As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpecialAssessmentAmountPaidPerCodeByDateRange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMFLFCLAmountPaidPerCodeByDateRange As System.Windows.Forms.MenuItem
    Friend WithEvents optReceiptDate As System.Windows.Forms.RadioButton
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRange As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRangeChoose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRangeChooseCode As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMailingLabelsByAddress1 As System.Windows.Forms.MenuItem
    Friend WithEvents optParcelNumber As System.Windows.Forms.RadioButton
    Friend WithEvents optParcelNumberNoEdit As System.Windows.Forms.RadioButton
    Friend WithEvents mnuPostponedPersonalProperty As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPostponedRealEstate As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPostponedPersonalPropertyByDateRange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPostponedRealEstateByDateRange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelinquentRealEstateWithoutSpecials As System.Windows.Forms.MenuItem
    Friend WithEvents optPartialParcel As System.Windows.Forms.RadioButton
    Friend WithEvents mnuImportAndAppendCountyData As System.Windows.Forms.MenuItem
    Friend WithEvents btnSelectByParcel As System.Windows.Forms.Button
    Friend WithEvents mnuTransferDataToCountyAuto As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRevisionHistory As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportDataFromWeb As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTransferLotteryCredits As System.Windows.Forms.MenuItem
    Friend WithEvents optTotalTaxBill As RadioButton
    Friend WithEvents btnPDFReceipt As System.Windows.Forms.Button
    Friend WithEvents mnuDeleteAllPaymentinBatch As System.Windows.Forms.MenuItem
End Class
