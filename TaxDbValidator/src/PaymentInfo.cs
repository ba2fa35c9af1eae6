using System;

namespace TaxDbValidator
{
    /// <summary>
    /// One row of the Payments table. Form1.InsertPayment binds every property but PaymentID,
    /// in the order declared here, one per "?" in SQLText.InsertPayment.
    /// </summary>
    public class PaymentInfo
    {
        public string PaymentID { get; set; }
        public int BatchNumber { get; set; }
        public string ParcelNumber { get; set; }
        public int ReceiptNumber { get; set; }
        public DateTime ReceiptDate { get; set; }
        public string CheckNumber { get; set; }
        public string OperatorInitials { get; set; }
        public decimal AmountPaid { get; set; }
        public decimal RefundAmount { get; set; }
        public string RefundType { get; set; }
        public decimal OtherAmount { get; set; }
        public string OtherDescription { get; set; }
        public string PaidBy { get; set; }
        public string PetType { get; set; }
        public bool PostMarkDecember { get; set; }
        public string ReceiptNote { get; set; }
        public string BankCode { get; set; }
        public DateTime TransactionDate { get; set; }
    }
}
