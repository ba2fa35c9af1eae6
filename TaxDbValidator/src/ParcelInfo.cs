/*
 * Holds one parcel's record as a plain set of auto-properties with no logic, checks or initial
 * values, so whatever fills it must set each value it needs. An unset string stays null, an unset
 * number stays zero and LotteryCreditChanged stays false. Money amounts and TotalAcres are
 * decimal, so cents stay exact. Codes, parcel and bill numbers, TaxYear and Locked are kept as
 * text.
 */
namespace TaxDbValidator
{
    /// <summary>
    /// One row of the Parcels table. Form1.InsertParcel binds the properties in the order
    /// declared here, one per "?" in SQLText.InsertParcel.
    /// </summary>
    public class ParcelInfo
    {
        /// <summary>
        /// MunicipalityID and SystemID are plain ints, so a value that was never set reads as 0,
        /// and nothing here tells that apart from a real zero.
        /// </summary>
        public int MunicipalityID { get; set; }
        public int SystemID { get; set; }
        public string PR { get; set; }
        public string ParcelNumber { get; set; }
        public string LastName { get; set; }
        public string FirstName { get; set; }
        public string Address1 { get; set; }
        public string Address2 { get; set; }
        public string City { get; set; }
        public string State { get; set; }
        public string Zip { get; set; }
        /// <summary>
        /// TotalAcres is a decimal, while the per-PWM acres below are strings, so those may hold
        /// text that is not a number.
        /// </summary>
        public decimal TotalAcres { get; set; }
        public string Description1 { get; set; }
        public string Description2 { get; set; }
        public string Description3 { get; set; }
        public string Description4 { get; set; }
        public string Description5 { get; set; }
        public decimal LandAssessment { get; set; }
        public decimal ImprovementAssessment { get; set; }
        public decimal TaxAmount { get; set; }
        /// <summary>
        /// The three lottery credit amounts and the flag below are independent: nothing here keeps
        /// LotteryCreditChanged in step with whether LotteryCreditClaimed differs from
        /// LotteryCreditClaimedOriginal, so code that changes one must set the others.
        /// </summary>
        public decimal LotteryCreditCalculated { get; set; }
        public decimal LotteryCreditClaimed { get; set; }
        public decimal LotteryCreditClaimedOriginal { get; set; }
        public bool LotteryCreditChanged { get; set; }
        /// <summary>
        /// There are two PWM slots, each a group of code, tax, acres, value and description. A slot
        /// that is never filled keeps null strings and zero amounts.
        /// </summary>
        public string PWMCode1 { get; set; }
        public decimal PWMTax1 { get; set; }
        public string PWMAcres1 { get; set; }
        public decimal PWMValue1 { get; set; }
        public string PWMDesc1 { get; set; }
        public string PWMCode2 { get; set; }
        public decimal PWMTax2 { get; set; }
        public string PWMAcres2 { get; set; }
        public decimal PWMValue2 { get; set; }
        public string PWMDesc2 { get; set; }
        /// <summary>
        /// There are ten numbered special assessment slots of code, tax and description. The number
        /// is part of each property name, so code that walks them must name every one.
        /// </summary>
        public string SpecialAssessmentCode1 { get; set; }
        public decimal SpecialAssessmentTax1 { get; set; }
        public string SpecialAssessmentDesc1 { get; set; }
        public string SpecialAssessmentCode2 { get; set; }
        public decimal SpecialAssessmentTax2 { get; set; }
        public string SpecialAssessmentDesc2 { get; set; }
        public string SpecialAssessmentCode3 { get; set; }
        public decimal SpecialAssessmentTax3 { get; set; }
        public string SpecialAssessmentDesc3 { get; set; }
        public string SpecialAssessmentCode4 { get; set; }
        public decimal SpecialAssessmentTax4 { get; set; }
        public string SpecialAssessmentDesc4 { get; set; }
        public string SpecialAssessmentCode5 { get; set; }
        public decimal SpecialAssessmentTax5 { get; set; }
        public string SpecialAssessmentDesc5 { get; set; }
        public string SpecialAssessmentCode6 { get; set; }
        public decimal SpecialAssessmentTax6 { get; set; }
        public string SpecialAssessmentDesc6 { get; set; }
        public string SpecialAssessmentCode7 { get; set; }
        public decimal SpecialAssessmentTax7 { get; set; }
        public string SpecialAssessmentDesc7 { get; set; }
        public string SpecialAssessmentCode8 { get; set; }
        public decimal SpecialAssessmentTax8 { get; set; }
        public string SpecialAssessmentDesc8 { get; set; }
        public string SpecialAssessmentCode9 { get; set; }
        public decimal SpecialAssessmentTax9 { get; set; }
        public string SpecialAssessmentDesc9 { get; set; }
        public string SpecialAssessmentCode10 { get; set; }
        public decimal SpecialAssessmentTax10 { get; set; }
        public string SpecialAssessmentDesc10 { get; set; }
        public string BillNumber { get; set; }
        public string TaxYear { get; set; }
        public string DelinquentCode { get; set; }
        /// <summary>
        /// The six installment amounts are separate decimals, each zero unless set.
        /// </summary>
        public decimal FirstPayment { get; set; }
        public decimal SecondPayment { get; set; }
        public decimal ThirdPayment { get; set; }
        public decimal FourthPayment { get; set; }
        public decimal FifthPayment { get; set; }
        public decimal SixthPayment { get; set; }
        public decimal EFMV { get; set; }
        public string PhysicalAddress { get; set; }
        /// <summary>
        /// Locked is a string, not a bool, so it holds whatever text was assigned, including null.
        /// </summary>
        public string Locked { get; set; }
        /// <summary>
        /// BalanceDue is stored, not worked out from TaxAmount and the payments, so it holds only
        /// what was assigned.
        /// </summary>
        public decimal BalanceDue { get; set; }
    }
}
