-- Blank PropertyTaxCollection database (the template that frmDBSetup's Create New copies).
-- Run with sqlite3; the type names are Access's, so the data layer reads values back as
-- Date (DATETIME, ISO text), Boolean (BIT, True = -1), Decimal (CURRENCY) and so on.
-- Payments.TransactionDate, SystemSettings.BatchEditReportField and the AutoEmailSettings
-- table are left out on purpose: modDatabase.CheckDbSchema adds them.

-- One row, read with SELECT TOP 1; Parcels and DepositList refer to it as SystemID 1.
CREATE TABLE SystemSettings (
    SystemID INTEGER PRIMARY KEY AUTOINCREMENT,
    TaxYear TEXT(4),
    NumberOfReceiptsToPrint LONG,
    ReceiptType TEXT(1),
    ReceiptsPerPage LONG,
    PrintReceiptByDefault TEXT(1),
    RealEstateReceiptMessage TEXT(50),
    PersonalPropertyReceiptMessage TEXT(50),
    BankAcountNumber TEXT(50),
    PaymentTypeDefault TEXT(10),
    BatchNumber LONG,
    BankCode TEXT(1),
    ReceiptNumber LONG,
    CreateRefundLotteryCredit TEXT(1),
    DisplayForceOverpaymentButton TEXT(1),
    UseSixPayments TEXT(1),
    SendRefundsFromBank TEXT(1),
    ExportOtherPayment TEXT(1),
    ReceiptNumberOffset DOUBLE,
    UseJanPostDate BIT DEFAULT 0,
    JanPostDate LONG
);

-- One row; Parcels and DepositList refer to it as MunicipalityID 1.
CREATE TABLE MunicipalityInfo (
    MunicipalityID INTEGER PRIMARY KEY AUTOINCREMENT,
    Treasurer TEXT(50),
    Municipality TEXT(50),
    Address1 TEXT(50),
    Address2 TEXT(50),
    City TEXT(50),
    State TEXT(2),
    Zip TEXT(10),
    County TEXT(50)
);

-- No key: the validator removes rows whose ParcelNumber is null. Widths follow the county file.
CREATE TABLE Parcels (
    MunicipalityID LONG,
    SystemID LONG,
    Locked TEXT(1),
    PR TEXT(1),
    ParcelNumber TEXT(30),
    LastName TEXT(30),
    FirstName TEXT(30),
    Address1 TEXT(30),
    Address2 TEXT(30),
    City TEXT(30),
    State TEXT(2),
    Zip TEXT(10),
    TotalAcres DOUBLE,
    Description1 TEXT(30),
    Description2 TEXT(30),
    Description3 TEXT(30),
    Description4 TEXT(30),
    Description5 TEXT(30),
    LandAssessment CURRENCY,
    ImprovementAssessment CURRENCY,
    TaxAmount CURRENCY,
    LotteryCreditCalculated CURRENCY,
    LotteryCreditClaimed CURRENCY,
    LotteryCreditClaimedOriginal CURRENCY,
    LotteryCreditChanged BIT DEFAULT 0,
    PWMCode1 TEXT(3),
    PWMTax1 CURRENCY,
    PWMAcres1 TEXT(8), -- the import stores the file's text as is (no BlankToZero)
    PWMValue1 CURRENCY,
    PWMDesc1 TEXT(25),
    PWMCode2 TEXT(3),
    PWMTax2 CURRENCY,
    PWMAcres2 TEXT(8),
    PWMValue2 CURRENCY,
    PWMDesc2 TEXT(25),
    SpecialAssessmentCode1 TEXT(5),
    SpecialAssessmentTax1 CURRENCY,
    SpecialAssessmentDesc1 TEXT(25),
    SpecialAssessmentCode2 TEXT(5),
    SpecialAssessmentTax2 CURRENCY,
    SpecialAssessmentDesc2 TEXT(25),
    SpecialAssessmentCode3 TEXT(5),
    SpecialAssessmentTax3 CURRENCY,
    SpecialAssessmentDesc3 TEXT(25),
    SpecialAssessmentCode4 TEXT(5),
    SpecialAssessmentTax4 CURRENCY,
    SpecialAssessmentDesc4 TEXT(25),
    SpecialAssessmentCode5 TEXT(5),
    SpecialAssessmentTax5 CURRENCY,
    SpecialAssessmentDesc5 TEXT(25),
    SpecialAssessmentCode6 TEXT(5),
    SpecialAssessmentTax6 CURRENCY,
    SpecialAssessmentDesc6 TEXT(25),
    SpecialAssessmentCode7 TEXT(5),
    SpecialAssessmentTax7 CURRENCY,
    SpecialAssessmentDesc7 TEXT(25),
    SpecialAssessmentCode8 TEXT(5),
    SpecialAssessmentTax8 CURRENCY,
    SpecialAssessmentDesc8 TEXT(25),
    SpecialAssessmentCode9 TEXT(5),
    SpecialAssessmentTax9 CURRENCY,
    SpecialAssessmentDesc9 TEXT(25),
    SpecialAssessmentCode10 TEXT(5),
    SpecialAssessmentTax10 CURRENCY,
    SpecialAssessmentDesc10 TEXT(25),
    BillNumber TEXT(20),
    TaxYear TEXT(4),
    DelinquentCode TEXT(1),
    BalanceDue CURRENCY,
    FirstPayment CURRENCY,
    SecondPayment CURRENCY,
    ThirdPayment CURRENCY,
    -- Fourth to sixth stay null unless UseSixPayments is "Y"; readers use NoNull on them.
    FourthPayment CURRENCY,
    FifthPayment CURRENCY,
    SixthPayment CURRENCY,
    EFMV CURRENCY,
    PhysicalAddress TEXT(40)
);

-- Pet licences use ParcelNumber '-999999', which has no Parcels row.
-- The amounts default to 0, ReceiptDate to the day and PetType to 'N/A' (a tax row) because
-- frmProcess.SaveLotteryCredit inserts rows with only ParcelNumber, BatchNumber and
-- TransactionDate, and SpecialCodesReport and ThirdPartyExport then read those fields.
CREATE TABLE Payments (
    PaymentID INTEGER PRIMARY KEY AUTOINCREMENT,
    BatchNumber LONG,
    ParcelNumber TEXT(30),
    ReceiptNumber LONG,
    ReceiptDate DATETIME DEFAULT (datetime('now', 'localtime', 'start of day')),
    CheckNumber TEXT(20),
    OperatorInitials TEXT(10),
    AmountPaid CURRENCY DEFAULT 0,
    RefundAmount CURRENCY DEFAULT 0,
    RefundType TEXT(10),
    OtherAmount CURRENCY DEFAULT 0,
    OtherDescription TEXT(50),
    PaidBy TEXT(60),
    PetType TEXT(10) DEFAULT 'N/A',
    PostMarkDecember BIT DEFAULT 0,
    BankCode TEXT(1),
    ReceiptNote TEXT(50)
);

-- Data.ChangedAddress (XPO) and frmProcess/modRestore (ADO) both write it.
CREATE TABLE ChangedAddresses (
    AddressChangeId INTEGER PRIMARY KEY AUTOINCREMENT,
    ParcelNumber TEXT(30),
    OldLastName TEXT(30),
    OldFirstName TEXT(30),
    OldAddress1 TEXT(30),
    OldAddress2 TEXT(30),
    OldCity TEXT(30),
    OldState TEXT(2),
    OldZip TEXT(10),
    OldPhysicalAddress TEXT(40),
    NewLastName TEXT(30),
    NewFirstName TEXT(30),
    NewAddress1 TEXT(30),
    NewAddress2 TEXT(30),
    NewCity TEXT(30),
    NewState TEXT(2),
    NewZip TEXT(10),
    NewPhysicalAddress TEXT(40),
    [Date] DATETIME
);

-- Report work tables: emptied and refilled by modReports before each report.
CREATE TABLE DepositList (
    MunicipalityID LONG,
    SystemID LONG,
    PaidBy TEXT(60),
    CheckNumber TEXT(20),
    AmountPaid CURRENCY,
    ReceiptNumber LONG,
    BatchNumber LONG,
    RefundAmount CURRENCY,
    RefundType TEXT(10)
);

-- [From]/[To] hold a date range or batch numbers; Extra1 holds a batch number or an amount.
CREATE TABLE TotalTaxCollectedReport (
    RealEstate CURRENCY,
    PersonalProperty CURRENCY,
    DogLicenses CURRENCY,
    CatLicenses CURRENCY,
    KennelLicenses CURRENCY,
    Other CURRENCY,
    RESpecialAssessments CURRENCY,
    PPSpecialAssessments CURRENCY,
    PFCWoodland CURRENCY,
    TotalPaymentsPosted CURRENCY,
    CashTotal CURRENCY,
    CheckTotal CURRENCY,
    TotalDeposit CURRENCY,
    [From] TEXT(50),
    [To] TEXT(50),
    Extra1 DOUBLE,
    Extra2 DOUBLE,
    Extra3 DOUBLE,
    Extra4 DOUBLE
);

-- Extra1/Extra2 use -1 to mean "not computed" for a batch range.
CREATE TABLE ExportReport (
    RealEstate CURRENCY,
    PersonalProperty CURRENCY,
    Other CURRENCY,
    RESpecialAssessments CURRENCY,
    PPSpecialAssessments CURRENCY,
    PFCWoodland CURRENCY,
    TotalPaymentsPosted CURRENCY,
    CashTotal CURRENCY,
    CheckTotal CURRENCY,
    TotalDeposit CURRENCY,
    Extra1 DOUBLE,
    Extra2 DOUBLE,
    Extra3 DOUBLE,
    Extra4 DOUBLE,
    Extra5 DOUBLE,
    [From] TEXT(50),
    [To] TEXT(50)
);

CREATE TABLE SpecialCodesReport (
    SpecialCode TEXT(5),
    SpecialDesc TEXT(25),
    [Name] TEXT(70),
    ParcelNumber TEXT(30),
    TaxPaid CURRENCY,
    Misc1 TEXT(100)
);

CREATE TABLE TaxEscrowListBySelectedParcelsReport (
    ParcelNumber TEXT(30),
    BillNumber TEXT(20),
    [Name] TEXT(70),
    PhysicalAddress TEXT(40),
    FirstInstallment CURRENCY,
    NetTax CURRENCY,
    TaxPaid CURRENCY,
    BalanceDue CURRENCY
);

CREATE TABLE MailingLabelsReport (
    [Name] TEXT(70),
    Address1 TEXT(30),
    Address2 TEXT(30),
    CityStateZip TEXT(50)
);

-- The rows the program expects to find. Batch and receipt numbers start at 1 (as
-- modImport.ResetThisYearsDB sets them); receipts print by default, the other Y/N options are off.
INSERT INTO SystemSettings (SystemID, TaxYear, NumberOfReceiptsToPrint, ReceiptType, ReceiptsPerPage,
    PrintReceiptByDefault, RealEstateReceiptMessage, PersonalPropertyReceiptMessage, BankAcountNumber,
    PaymentTypeDefault, BatchNumber, BankCode, ReceiptNumber, CreateRefundLotteryCredit,
    DisplayForceOverpaymentButton, UseSixPayments, SendRefundsFromBank, ExportOtherPayment,
    ReceiptNumberOffset, UseJanPostDate, JanPostDate)
VALUES (1, '', 1, 'A', 1, 'Y', '', '', '', 'Balance', 1, '', 1, 'N', 'N', 'N', 'N', 'N', 0, 0, 0);

INSERT INTO MunicipalityInfo (MunicipalityID, Treasurer, Municipality, Address1, Address2, City, State, Zip, County)
VALUES (1, '', '', '', '', '', '', '', '');
