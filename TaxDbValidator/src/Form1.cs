/*
 * Repairs a Jet parcel and payment database on a background thread. It can compact the file first,
 * then deletes rows that lack key fields, restores parcels and payments that are in the
 * fixed-width county files but not in the database, reports parcels whose balance changed while
 * they have no payments, and recomputes BalanceDue from tax amounts and summed payments.
 * cmdValidate_Click sets the log path and the compact flag, then starts RunValidation, which calls
 * every other step in order. All queries share one lazily opened connection in _Cn, closed when a
 * run ends, and every progress line goes through AddMessage to both the list box and the log file.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using System.IO;
using JRO;

namespace TaxDbValidator
{
    public partial class Form1 : Form
    {
        /// <summary>
        /// Signature used by AddMessage to re-invoke itself on the UI thread when called from the
        /// validation thread.
        /// </summary>
        private delegate void AddMessageDelegate(string Message);
        /// <summary>
        /// Thread running RunValidation; a new one is created on each Validate click.
        /// </summary>
        private Thread _ValidationThread;
        /// <summary>
        /// Copy of the checkbox state taken on the UI thread before the worker starts, so
        /// RunValidation reads this field rather than the control.
        /// </summary>
        private bool _CompactRepair = true;
        /// <summary>
        /// Log file that AddMessage appends every message to; it must be assigned before the first
        /// AddMessage call, which cmdValidate_Click does before starting the thread.
        /// </summary>
        private FileInfo _Log;
        /// <summary>
        /// Single connection shared by GetParcels, GetPayments, ExecuteSQL and ExecuteScalar. It is
        /// created once from the database path in use at that moment, so later edits to txtDatabase
        /// do not change its data source.
        /// </summary>
        private OleDbConnection _Cn;

        public Form1()
        {
            InitializeComponent();
        }

        private void Form1_Load(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Sends one progress line to the list box and to the log file, and can be called from any
        /// thread.
        /// </summary>
        private void AddMessage(string Message)
        {
            //cross thread invoke
            if (this.InvokeRequired)
            {
                // From the worker thread the call is marshalled to the UI thread with a
                // synchronous Invoke, so the worker waits until the line is shown and written
                // before it continues; the return stops the worker-thread pass from touching the
                // controls itself.
                AddMessageDelegate AddMessageBridge = new AddMessageDelegate(AddMessage);
                this.Invoke(AddMessageBridge, new object[] { Message });
                return;
            }

            lstResults.Items.Add(Message);
            // Selecting the newest item scrolls the list so the latest message stays in view.
            lstResults.SelectedIndex = lstResults.Items.Count - 1;

            // The log is opened in append mode and closed again for every message, so each line is
            // written to disk as it is added and the file is created on the first message.
            FileStream fs = new FileStream(_Log.FullName, FileMode.Append, FileAccess.Write);
            StreamWriter sw = new StreamWriter(fs);
            sw.WriteLine(Message);
            sw.Close();
            fs.Close();
        }

        /// <summary>
        /// Lets the user pick the database file; cancelling the dialog leaves the current path
        /// untouched, and no file type filter is applied.
        /// </summary>
        private void cmdLocateDatabase_Click(object sender, EventArgs e)
        {
            using (OpenFileDialog dialog = new OpenFileDialog())
            {
                if (dialog.ShowDialog() == DialogResult.OK)
                {
                    txtDatabase.Text = dialog.FileName;
                }
            }
        }

        /// <summary>
        /// Same pattern for the county tax file; the chosen path is read later by GetImportParcels.
        /// </summary>
        private void cmdLocateTaxFile_Click(object sender, EventArgs e)
        {
            using (OpenFileDialog dialog = new OpenFileDialog())
            {
                if (dialog.ShowDialog() == DialogResult.OK)
                {
                    txtTaxFile.Text = dialog.FileName;
                }
            }
        }

        /// <summary>
        /// Same pattern for the payment file; the chosen path is read later by GetImportPayments.
        /// </summary>
        private void cmdLocatePaymentFile_Click(object sender, EventArgs e)
        {
            using (OpenFileDialog dialog = new OpenFileDialog())
            {
                if (dialog.ShowDialog() == DialogResult.OK)
                {
                    txtPaymentFile.Text = dialog.FileName;
                }
            }
        }

        /// <summary>
        /// Starts one validation run. The log path and compact flag are fixed here on the UI
        /// thread, and then all database work moves to a separate thread.
        /// </summary>
        private void cmdValidate_Click(object sender, EventArgs e)
        {
            // The log goes beside the database, named Log_ followed by a timestamp from the
            // current time; the directory is taken from txtDatabase, so that box must hold a path
            // with a directory part before Validate is clicked.
            _Log = new FileInfo(string.Format("{0}\\Log_{1}.txt", Path.GetDirectoryName(txtDatabase.Text).TrimEnd(Path.DirectorySeparatorChar), DateTime.Now.ToString("yyyyMMddhhss")));
            
            _CompactRepair = chkCompactRepair.Checked;
            // RunValidation runs off the UI thread so the form keeps responding; its output comes
            // back only through AddMessage.
            _ValidationThread = new Thread(RunValidation);
            _ValidationThread.Start();

            // While these stay disabled, no second validation thread can be started from the
            // button and the compact option cannot be changed.
            cmdValidate.Enabled = false;
            chkCompactRepair.Enabled = false;
        }

        /// <summary>
        /// Runs the whole repair in a fixed order: optional compact, delete incomplete rows, read
        /// both sources, restore missing parcels and payments, report parcels without payments,
        /// then fix balances. Any exception stops the remaining steps and is logged, and the
        /// connection is always closed at the end.
        /// </summary>
        private void RunValidation()
        {
            // The start message is the first line written to the newly named log file.
            AddMessage(String.Format("Starting fix at {0} {1}", DateTime.Now.ToShortDateString(), DateTime.Now.ToShortTimeString()));
            
            int ParcelCount;
            int PaymentCount;
            int DeletedParcels;
            int DeletedPayments;
            
            bool CountyTaxFile;
            bool CountyPaymentFile;

            List<ParcelInfo> CountyParcels;
            List<PaymentInfo> CountyPayments;
            List<ParcelInfo> ExistingParcels;
            List<PaymentInfo> ExistingPayments;

            try
            {
                // Compacting happens before any query here, so the database file is not yet held
                // open by _Cn when CompactRepair moves it.
                if (_CompactRepair)
                {
                    AddMessage("Repairing database.");

                    //NOTE: MUST COMPACT AND REPAIR
                    CompactRepair();
                }

                //get before counts by executing ExecuteScalar
                ParcelCount = Convert.ToInt32(ExecuteScalar("SELECT COUNT(*) FROM PARCELS"));
                // Row counts taken before the deletes; the later counts are subtracted from these
                // to report how many rows the deletes removed.
                PaymentCount = Convert.ToInt32(ExecuteScalar("SELECT COUNT(*) FROM PAYMENTS"));

                AddMessage("Cleaning up corrupt records.");

                AddMessage("...Removing bad payment records");
                // Payments with no PaymentId are removed first. ExecuteSQL shows a message box on
                // failure and does not throw, so a failed delete does not stop the run.
                ExecuteSQL("DELETE FROM PAYMENTS WHERE PaymentId is null");

                AddMessage("...Removing bad parcel records");
                // A parcel is removed if either MunicipalityId or ParcelNumber is null.
                ExecuteSQL("DELETE FROM PARCELS WHERE MunicipalityId is null or ParcelNumber is null");

                // Deleted rows equal the before count minus the after count; for example 1200
                // parcels before and 1185 after reports 15 deleted.
                DeletedParcels = ParcelCount - Convert.ToInt32(ExecuteScalar("SELECT COUNT(*) FROM PARCELS"));
                DeletedPayments = PaymentCount - Convert.ToInt32(ExecuteScalar("SELECT COUNT(*) FROM PAYMENTS"));

                AddMessage(String.Format("...{0} parcel records deleted.", DeletedParcels.ToString()));
                AddMessage(String.Format("...{0} payment records deleted.", DeletedPayments.ToString()));

                AddMessage("Inspecting database and county tax file.");

                // A blank path box means that file is skipped entirely and an empty list is used
                // in its place.
                CountyTaxFile = !string.IsNullOrEmpty(txtTaxFile.Text);
                CountyPaymentFile = !string.IsNullOrEmpty(txtPaymentFile.Text);

                //read files
                CountyParcels = CountyTaxFile ? GetImportParcels() : new List<ParcelInfo>();
                CountyPayments = CountyPaymentFile ? GetImportPayments() : new List<PaymentInfo>();

                // The database lists are read once here, before any restore, so parcels and
                // payments inserted below are not in these lists.
                ExistingParcels = GetParcels();
                ExistingPayments = GetPayments();
                if (CountyTaxFile) AddMessage(String.Format("...Found {0} parcels in tax file.", CountyParcels.Count()));
                AddMessage(String.Format("...Found {0} parcels in database.", ExistingParcels.Count()));
                AddMessage(String.Format("...Found {0} payments in database.", ExistingPayments.Count()));

                //Search tax file for missing parcel in database.  If missing in database, recover in database.

                if (CountyTaxFile)
                {
                    AddMessage("Fixing Missing Parcels");
                    int RecoveredParcels = 0;
                    // Each tax-file parcel is compared with every database parcel by ParcelNumber,
                    // a linear scan per parcel; for example 5000 file parcels against 5000
                    // database parcels makes up to 25 million comparisons.
                    foreach (ParcelInfo cp in CountyParcels)
                    {
                        // Despite its name, this flag becomes true when a matching parcel is found
                        // in the database; only when it stays false is the parcel inserted.
                        bool NeedsRecovery = false;
                        foreach (ParcelInfo existing in ExistingParcels)
                        {
                            if (cp.ParcelNumber == existing.ParcelNumber)
                            {
                                NeedsRecovery = true;
                                break;
                            }
                        }

                        // A tax-file parcel with no match is inserted using the values read from
                        // the file, including the BalanceDue computed in GetImportParcels.
                        if (!NeedsRecovery)
                        {
                            AddMessage(String.Format("...Restoring parcel {0} from county tax file.", cp.ParcelNumber));
                            InsertParcel(cp);
                            RecoveredParcels++;
                        }
                        
                    }

                    AddMessage(String.Format("...{0} missing parcels restored.", RecoveredParcels));
                }

                
                //Search payment file for missing payments in database, recover in database.
                if (CountyPaymentFile)
                {
                    AddMessage("Fixing Missing Payments");

                    // Payments are matched by ReceiptNumber only; a file record whose receipt
                    // number field was blank has receipt number 0 and matches any database payment
                    // with receipt number 0.
                    foreach (PaymentInfo cp in CountyPayments)
                    {
                        // As with parcels, true here means the receipt number already exists in
                        // the database, and only a false value leads to an insert.
                        bool NeedsRecovery = false;
                        // This counter is declared inside the loop, so it starts at zero for every
                        // file payment.
                        int RecoveredPayments = 0;

                        foreach (PaymentInfo existing in ExistingPayments)
                        {
                            if (cp.ReceiptNumber == existing.ReceiptNumber)
                            {
                                NeedsRecovery = true;
                                break;
                            }
                        }

                        if (!NeedsRecovery)
                        {
                            AddMessage(String.Format("...Restoring payment {0} from payment file.", cp.ReceiptNumber));
                            // InsertPayment binds every property of the file payment except
                            // PaymentID.
                            InsertPayment(cp);
                            RecoveredPayments++;
                        }
                        
                    }
                }

                //Search database for parcels that really don't have payments.
                AddMessage("Finding missing payments");
                // Counts parcels whose balance differs from their computed tax total but that have
                // no payment rows at all.
                int FullyMissing = 0;

                foreach (ParcelInfo ep in ExistingParcels)
                {
                    // Computed tax total: TaxAmount minus LotteryCreditClaimed plus the ten
                    // special assessment taxes and the two PWM taxes. For example 1000.00 - 150.00
                    // + 25.00 + 10.00 = 885.00 when the other terms are zero.
                    decimal Taxes = ep.TaxAmount - ep.LotteryCreditClaimed + ep.SpecialAssessmentTax1 + ep.SpecialAssessmentTax2 + ep.SpecialAssessmentTax3 + ep.SpecialAssessmentTax4 + ep.SpecialAssessmentTax5 + ep.SpecialAssessmentTax6 + ep.SpecialAssessmentTax7 + ep.SpecialAssessmentTax8 + ep.SpecialAssessmentTax9 + ep.SpecialAssessmentTax10 + ep.PWMTax1 + ep.PWMTax2;

                    // A parcel whose BalanceDue still equals the tax total is skipped, since
                    // nothing appears to have been paid against it.
                    if (ep.BalanceDue != Taxes)
                    {
                        // The ? placeholder is bound by position; the parameter name is only a
                        // label under OleDb.
                        OleDbCommand countCommand = new OleDbCommand("SELECT COUNT(*) FROM PAYMENTS WHERE ParcelNumber = ?");
                        countCommand.Parameters.AddWithValue("@ParcelNumber", ep.ParcelNumber);
                        int PaymentsExist = Convert.ToInt32(ExecuteScalar(countCommand));
                        // Zero matching payments for a changed balance means the payments that
                        // reduced it are not in the PAYMENTS table; the parcel is only reported,
                        // not changed, here.
                        if (PaymentsExist == 0)
                        {
                            AddMessage(string.Format("...Parcel {0} for {1} {2} has one or more missing payments.", ep.ParcelNumber, ep.FirstName, ep.LastName));
                            FullyMissing++;
                        }
                    }

                }

                AddMessage(String.Format("...{0} parcels are missing payments.", FullyMissing));

                if (CountyPaymentFile)
                {
                    AddMessage("Adding Payments from Payments File");
                }

                AddMessage("Correcting parcel balances.");

                //correct balances.  If a parcel doesn't have a payment, reset balance to tax balance.
                //if a parcel does have payments, balance should equal tax balance - payments.  Need to watch 999999 and denial codes.
                ExistingParcels = GetParcels();
                

                // ExistingParcels was just re-read from the database, so parcels restored from the
                // tax file are included in this balance pass.
                int CorrectingBalances = 0;
                foreach (ParcelInfo p in ExistingParcels)
                {
                    // Parcels with this exact ParcelNumber are left out of the balance correction.
                    if (p.ParcelNumber != "-999999")
                    {
                        // Net paid per parcel is the sum of AmountPaid minus RefundAmount over its
                        // payment rows.
                        OleDbCommand sumCommand = new OleDbCommand("SELECT SUM(AmountPaid - RefundAmount) FROM PAYMENTS WHERE ParcelNumber = ?");
                        sumCommand.Parameters.AddWithValue("@ParcelNumber", p.ParcelNumber);
                        object PaymentBalance = ExecuteScalar(sumCommand);
                        // SUM over no rows returns DBNull, which is treated as zero paid.
                        decimal oPaymentBalance = (PaymentBalance == DBNull.Value) ? 0 : Convert.ToDecimal(PaymentBalance);
                        // Same tax total formula as above and as in GetImportParcels; all three
                        // must stay in step or balances will be judged against different totals.
                        decimal TaxAmount = p.TaxAmount - p.LotteryCreditClaimed + p.SpecialAssessmentTax1 + p.SpecialAssessmentTax2 + p.SpecialAssessmentTax3 + p.SpecialAssessmentTax4 + p.SpecialAssessmentTax5 + p.SpecialAssessmentTax6 + p.SpecialAssessmentTax7 + p.SpecialAssessmentTax8 + p.SpecialAssessmentTax9 + p.SpecialAssessmentTax10 + p.PWMTax1 + p.PWMTax2;

                        // Only a parcel that has payments but still shows the full tax total is
                        // corrected. For example tax total 885.00, net paid 400.00 and BalanceDue
                        // 885.00 becomes 485.00. A parcel with payments whose balance already
                        // differs from the total is left as it is.
                        if (oPaymentBalance > 0 && p.BalanceDue == TaxAmount)
                        {
                            //correct balance by subtracting balance from tax balance
                            AddMessage(string.Format("...Correcting balance due for parcel {0}.", p.ParcelNumber));
                            OleDbCommand correctCommand = new OleDbCommand("UPDATE PARCELS SET BalanceDue = ? WHERE ParcelNumber = ?");
                            // Parameters are added in the same order as the ? placeholders:
                            // BalanceDue first, then ParcelNumber.
                            correctCommand.Parameters.AddWithValue("@BalanceDue", TaxAmount - oPaymentBalance);
                            correctCommand.Parameters.AddWithValue("@ParcelNumber", p.ParcelNumber);
                            ExecuteSQL(correctCommand);
                            CorrectingBalances++;
                        }

                        // A parcel with no net payments but a balance other than the tax total is
                        // reset to the total; for example BalanceDue 500.00 with total 885.00
                        // becomes 885.00. A negative net paid amount matches neither this branch
                        // nor the one above.
                        if (oPaymentBalance == 0 && p.BalanceDue != TaxAmount)
                        {
                            AddMessage(string.Format("...Resetting balance due for parcel {0}.", p.ParcelNumber));
                            OleDbCommand resetCommand = new OleDbCommand("UPDATE PARCELS SET BalanceDue = ? WHERE ParcelNumber = ?");
                            resetCommand.Parameters.AddWithValue("@BalanceDue", TaxAmount);
                            resetCommand.Parameters.AddWithValue("@ParcelNumber", p.ParcelNumber);
                            ExecuteSQL(resetCommand);
                            CorrectingBalances++;
                        }
                       
                    }

                }

                // CorrectingBalances counts both corrected and reset parcels.
                AddMessage(String.Format("...{0} parcels required balance fixes.", CorrectingBalances.ToString()));
                

            }
            catch (Exception ex)
            {
                // Exceptions from any step land here, including those rethrown by ExecuteScalar
                // and the wrapped errors from the file readers and CompactRepair; the outer
                // message and, if present, the inner message are logged.
                AddMessage("Repair failed with the following error.");
                AddMessage(string.Format("...{0}",ex.Message));
                if (ex.InnerException != null)
                {
                    AddMessage(string.Format("...{0}",ex.InnerException.Message));    
                }
            }
            finally
            {
                // Closing in finally leaves _Cn closed after both success and failure;
                // GetConnection reopens it on the next run.
                CloseConnection();
            }
            

            // Written after the try block, so the completion line is logged even after a failure.
            AddMessage(String.Format("Fix completed at {0} {1}.", DateTime.Now.ToShortDateString(), DateTime.Now.ToShortTimeString()));
            
        }

        /// <summary>
        /// Parses the fixed-width county tax file into ParcelInfo objects, one per line. Reading
        /// stops at the first empty line, at end of file, or at the first line shorter than 30
        /// characters.
        /// </summary>
        private List<ParcelInfo> GetImportParcels()
        {
            FileInfo file = new FileInfo(txtTaxFile.Text);
            FileStream fstream = file.OpenRead();
            StreamReader sreader = new StreamReader(fstream);
            string input = string.Empty;

            try
            {
                List<ParcelInfo> parcels = new List<ParcelInfo>();

                input = sreader.ReadLine();

                // ReadLine returns null at end of file, which IsNullOrEmpty treats the same as a
                // blank line, so everything after the first blank line is ignored.
                while (!string.IsNullOrEmpty(input))
                {
                    // Any line that passes this check must reach at least 952 characters, or a
                    // Substring call throws and the whole read fails through the catch below.
                    if (input.Length < 30) break;

                    #region "Import"
                    ParcelInfo parcel = new ParcelInfo();
                    // Parcels built from the file always get MunicipalityID and SystemID of 1.
                    parcel.MunicipalityID = 1;
                    parcel.SystemID = 1;
                    parcel.PR = input.Substring(0, 1).Trim();
                    // Each field is a fixed column range; the parcel number is the 30 characters
                    // after the one-character PR field, with padding trimmed.
                    parcel.ParcelNumber = input.Substring(1, 30).Trim();	
                    parcel.LastName = input.Substring(31, 30).Trim(); 	            // "LastName"		Text
                    parcel.FirstName = input.Substring(61, 30).Trim();
                    parcel.Address1 = input.Substring(91, 30).Trim();
                    parcel.Address2 = input.Substring(121, 30).Trim();
                    parcel.City = input.Substring(151, 30).Trim();
                    parcel.State = input.Substring(181, 2).Trim();
                    parcel.Zip = input.Substring(183, 10).Trim();
                    // BlankToZero turns an all-space numeric field into "0" so Convert.ToDecimal
                    // does not fail on an empty string.
                    parcel.TotalAcres = Convert.ToDecimal(BlankToZero(input.Substring(193, 8).Trim()));
                    parcel.Description1 = input.Substring(201, 30).Trim();		    // "Description1"	Text
                    parcel.Description2 = input.Substring(231, 30).Trim();			// "Description2"	Text
                    parcel.Description3 = input.Substring(261, 30).Trim();			// "Description3"	Text
                    parcel.Description4 = input.Substring(291, 30).Trim();			// "Description4"	Text
                    parcel.Description5 = input.Substring(321, 30).Trim();			// "Description5"	Text
                    parcel.LandAssessment = Convert.ToDecimal(BlankToZero(input.Substring(351, 10).Trim()));
                    parcel.ImprovementAssessment = Convert.ToDecimal(BlankToZero(input.Substring(361, 10).Trim()));
                    // Money fields hold whole cents, so dividing by 100 moves the decimal point:
                    // "0000123456" becomes 1234.56.
                    parcel.TaxAmount = Convert.ToDecimal(BlankToZero(input.Substring(371, 10).Trim())) / 100;
                    parcel.LotteryCreditCalculated = Convert.ToDecimal(BlankToZero(input.Substring(381, 6).Trim())) / 100; 
                    parcel.LotteryCreditClaimed = Convert.ToDecimal(BlankToZero(input.Substring(387, 6).Trim())) / 100;
                    // The original claimed credit is set equal to the claimed credit and the
                    // change flag cleared, since the record comes straight from the file.
                    parcel.LotteryCreditClaimedOriginal = parcel.LotteryCreditClaimed;
                    parcel.LotteryCreditChanged = false;
                    parcel.PWMCode1 = input.Substring(393, 3).Trim();												// "PWMCode1"		Text
                    parcel.PWMTax1 = Convert.ToDecimal(BlankToZero(input.Substring(396, 9).Trim())) / 100;
                    // The acre fields are kept as text, not parsed, unlike TotalAcres.
                    parcel.PWMAcres1 = input.Substring(405, 8).Trim();
                    parcel.PWMValue1 = Convert.ToDecimal(BlankToZero(input.Substring(413, 7).Trim()));
                    parcel.PWMDesc1 = input.Substring(420, 25).Trim(); 			// "PWMDesc1"		Text	
                    parcel.PWMCode2 = input.Substring(445, 3).Trim();												// "PWMCode2"		Text
                    parcel.PWMTax2 = Convert.ToDecimal(BlankToZero(input.Substring(448, 9).Trim())) / 100;
                    parcel.PWMAcres2 = input.Substring(457, 8).Trim();
                    parcel.PWMValue2 = Convert.ToDecimal(BlankToZero(input.Substring(465, 7).Trim()));
                    parcel.PWMDesc2 = input.Substring(472, 25).Trim();				// "PWMDesc2"		Text	
                    parcel.SpecialAssessmentCode1 = input.Substring(497, 5).Trim();													// "SpecialAssessmentCode1"		Text	
                    parcel.SpecialAssessmentTax1 = Convert.ToDecimal(BlankToZero(input.Substring(502, 9).Trim())) / 100; 	
                    parcel.SpecialAssessmentDesc1 = input.Substring(511, 25).Trim();			// "SpecialAssessmentDesc1"		Text	
                    parcel.SpecialAssessmentCode2 = input.Substring(536, 5).Trim();													// "SpecialAssessmentCode2"		Text	
                    parcel.SpecialAssessmentTax2 = Convert.ToDecimal(BlankToZero(input.Substring(541, 9).Trim())) / 100;		
                    parcel.SpecialAssessmentDesc2 = input.Substring(550, 25).Trim();			// "SpecialAssessmentDesc2"		Text	
                    parcel.SpecialAssessmentCode3 = input.Substring(575, 5).Trim();													// "SpecialAssessmentCode3"		Text	
                    parcel.SpecialAssessmentTax3 = Convert.ToDecimal(BlankToZero(input.Substring(580, 9).Trim())) / 100; 		
                    parcel.SpecialAssessmentDesc3 = input.Substring(589, 25).Trim();			// "SpecialAssessmentDesc3"		Text	
                    parcel.SpecialAssessmentCode4 = input.Substring(614, 5).Trim();													// "SpecialAssessmentCode4"		Text	
                    parcel.SpecialAssessmentTax4 = Convert.ToDecimal(BlankToZero(input.Substring(619, 9).Trim())) / 100; 		
                    parcel.SpecialAssessmentDesc4 = input.Substring(628, 25).Trim();			// "SpecialAssessmentDesc4"		Text	
                    parcel.SpecialAssessmentCode5 = input.Substring(653, 5).Trim();													// "SpecialAssessmentCode5"		Text	
                    parcel.SpecialAssessmentTax5 = Convert.ToDecimal(BlankToZero(input.Substring(658, 9).Trim())) / 100; 		
                    parcel.SpecialAssessmentDesc5 = input.Substring(667, 25).Trim();			// "SpecialAssessmentDesc5"		Text	
                    parcel.SpecialAssessmentCode6 = input.Substring(692, 5).Trim();													// "SpecialAssessmentCode6"		Text	
                    parcel.SpecialAssessmentTax6 = Convert.ToDecimal(BlankToZero(input.Substring(697, 9).Trim())) / 100; 		
                    parcel.SpecialAssessmentDesc6 = input.Substring(706, 25).Trim();			// "SpecialAssessmentDesc6"		Text	
                    parcel.SpecialAssessmentCode7 = input.Substring(731, 5).Trim();													// "SpecialAssessmentCode7"		Text	
                    parcel.SpecialAssessmentTax7 = Convert.ToDecimal(BlankToZero(input.Substring(736, 9).Trim())) / 100;	
                    parcel.SpecialAssessmentDesc7 = input.Substring(745, 25).Trim();			// "SpecialAssessmentDesc7"		Text	
                    parcel.SpecialAssessmentCode8 = input.Substring(770, 5).Trim();													// "SpecialAssessmentCode8"		Text	
                    parcel.SpecialAssessmentTax8 = Convert.ToDecimal(BlankToZero(input.Substring(775, 9).Trim())) / 100;		
                    parcel.SpecialAssessmentDesc8 = input.Substring(784, 25).Trim();			// "SpecialAssessmentDesc8"		Text	
                    parcel.SpecialAssessmentCode9 = input.Substring(809, 5).Trim();													// "SpecialAssessmentCode9"		Text	
                    parcel.SpecialAssessmentTax9 = Convert.ToDecimal(BlankToZero(input.Substring(814, 9).Trim())) / 100; 		
                    parcel.SpecialAssessmentDesc9 = input.Substring(823, 25).Trim();			// "SpecialAssessmentDesc9"		Text	
                    parcel.SpecialAssessmentCode10 = input.Substring(848, 5).Trim();													// "SpecialAssessmentCode10"		Text	
                    parcel.SpecialAssessmentTax10 = Convert.ToDecimal(BlankToZero(input.Substring(853, 9).Trim())) / 100;		
                    parcel.SpecialAssessmentDesc10 = input.Substring(862, 25).Trim();			// "SpecialAssessmentDesc10"		Text
                    parcel.BillNumber = input.Substring(887, 20).Trim();	
                    parcel.TaxYear = input.Substring(907, 4).Trim();		
                    parcel.DelinquentCode = input.Substring(911, 1).Trim();
                    parcel.FirstPayment = Convert.ToDecimal(BlankToZero(input.Substring(912, 10).Trim())) / 100;
                    parcel.SecondPayment = Convert.ToDecimal(BlankToZero(input.Substring(922, 10).Trim())) / 100;
                    parcel.ThirdPayment = Convert.ToDecimal(BlankToZero(input.Substring(932, 10).Trim())) / 100;
                    parcel.EFMV = Convert.ToDecimal(BlankToZero(input.Substring(942, 10).Trim())) / 100;
                    // The address is the last field and may be shorter than 40 characters, so its
                    // length is capped at what remains of the line. Trimming, then removing
                    // trailing dots, then trimming again turns "12 Main St.. " into "12 Main St".
                    parcel.PhysicalAddress = input.Substring(952, Math.Min(40, input.Length - 952)).Trim().TrimEnd('.').Trim();
                    #endregion
                  
                    //Change to match the latest version of the parcel record.
                    parcel.Locked = "N";
                    // A restored parcel starts with its full tax total due, using the same formula
                    // RunValidation uses to judge balances.
                    parcel.BalanceDue = parcel.TaxAmount - parcel.LotteryCreditClaimed + parcel.SpecialAssessmentTax1 + parcel.SpecialAssessmentTax2 + parcel.SpecialAssessmentTax3 + parcel.SpecialAssessmentTax4 + parcel.SpecialAssessmentTax5 + parcel.SpecialAssessmentTax6 + parcel.SpecialAssessmentTax7 + parcel.SpecialAssessmentTax8 + parcel.SpecialAssessmentTax9 + parcel.SpecialAssessmentTax10 + parcel.PWMTax1 + parcel.PWMTax2;

                    parcels.Add(parcel);

                    input = sreader.ReadLine();
                }

                return parcels;
            }
            catch (Exception ex)
            {
                // Any parse or range error is wrapped with a general message; the cause is kept as
                // the inner exception, which RunValidation logs.
                throw new Exception("Error reading county tax file.", ex);
            }
            finally
            {
                // Reader and stream are closed on both success and failure.
                sreader.Close();
                fstream.Close();
            }
        }

        /// <summary>
        /// Parses the fixed-width payment file into PaymentInfo objects, with the same stopping
        /// rules as the tax file reader: first empty line, end of file, or a line under 30
        /// characters.
        /// </summary>
        private List<PaymentInfo> GetImportPayments()
        {
            FileInfo file = new FileInfo(txtPaymentFile.Text);
            FileStream fstream = file.OpenRead();
            StreamReader sreader = new StreamReader(fstream);
            string input = string.Empty;

            try
            {
                List<PaymentInfo> payments = new List<PaymentInfo>();

                input = sreader.ReadLine();

                while (!string.IsNullOrEmpty(input))
                {
                    if (input.Length < 30) break;

                    #region "Import"
                    
                    PaymentInfo payment = new PaymentInfo();
                    // The parcel number uses the same column range as in the tax file, so the two
                    // files line up on it.
                    payment.ParcelNumber = input.Substring(1, 30).Trim();
                    // Characters 31 to 50 are not read; the receipt number follows at position 51.
                    payment.ReceiptNumber = Convert.ToInt32(BlankToZero(input.Substring(51, 10).Trim()));
                    // Dates are eight digits in month, day, four-digit year order; ParseExact
                    // throws on any other shape, and the error is wrapped below.
                    payment.ReceiptDate = DateTime.ParseExact(input.Substring(61, 8), "MMddyyyy",null);
                    payment.AmountPaid = Convert.ToDecimal(BlankToZero(input.Substring(69, 10).Trim())) / 100;
                    payment.RefundAmount = Convert.ToDecimal(BlankToZero(input.Substring(79, 10).Trim())) / 100;
                    // These text fields are not trimmed, so their padding spaces are stored as
                    // read.
                    payment.CheckNumber = input.Substring(89, 10);
                    payment.PaidBy = input.Substring(99, 60);
                    payment.OperatorInitials = input.Substring(159, 3);
                    // The batch number takes four characters; characters 166 to 169 are skipped
                    // before the one-character bank code.
                    payment.BatchNumber = Convert.ToInt32(BlankToZero(input.Substring(162, 4).Trim()));
                    payment.BankCode = input.Substring(170, 1);
                    payment.TransactionDate = DateTime.ParseExact(input.Substring(171, 8), "MMddyyyy",null);

                    // Fields the file does not supply get fixed defaults so every property has a
                    // value when InsertPayment binds them all.
                    payment.OtherAmount = 0;
                    payment.RefundType = string.Empty;
                    payment.OtherDescription = string.Empty;
                    payment.PetType = "N/A";
                    payment.PostMarkDecember = false;
                    payment.ReceiptNote = string.Empty;

                    #endregion

                    payments.Add(payment);

                    input = sreader.ReadLine();
                }

                return payments;
            }
            catch (Exception ex)
            {
                // Errors from this reader are wrapped with the same message text as the tax file
                // reader; the inner exception keeps the real cause.
                throw new Exception("Error reading county tax file.", ex);
            }
            finally
            {
                sreader.Close();
                fstream.Close();
            }
        }
        
        /// <summary>
        /// Loads every row of PARCELS into ParcelInfo objects through the shared connection. Each
        /// column is read by name, and DBNull becomes an empty string, "0", "false", "1" or "N"
        /// depending on the field.
        /// </summary>
        private List<ParcelInfo> GetParcels()
        {
            OleDbConnection cn = GetConnection();
            // Holds the parcel number of the row being read, so the wrapped error names the parcel
            // where reading failed.
            string PR = string.Empty;

            try
            {
                OleDbCommand com = new OleDbCommand("SELECT * FROM PARCELS", cn);
                OleDbDataReader reader = com.ExecuteReader();
                List<ParcelInfo> parcels = new List<ParcelInfo>();

                while (reader.Read())
                {
                    ParcelInfo parcel = new ParcelInfo();
                    parcel.ParcelNumber = reader["ParcelNumber"] != DBNull.Value ? reader["ParcelNumber"].ToString() : string.Empty;
                    PR = parcel.ParcelNumber;
                    // A null municipality or system id is read as 1, matching the value
                    // GetImportParcels assigns.
                    parcel.MunicipalityID = Convert.ToInt32(reader["MunicipalityID"] != DBNull.Value ? reader["MunicipalityID"].ToString() : "1");
                    parcel.SystemID = Convert.ToInt32(reader["SystemID"] != DBNull.Value ? reader["SystemID"].ToString() : "1");
                    parcel.PR = reader["PR"] != DBNull.Value ? reader["PR"].ToString() : string.Empty;
                    parcel.LastName = reader["LastName"] != DBNull.Value ? reader["LastName"].ToString() : string.Empty;
                    parcel.FirstName = reader["FirstName"] != DBNull.Value ? reader["FirstName"].ToString() : string.Empty;
                    parcel.Address1 = reader["Address1"] != DBNull.Value ? reader["Address1"].ToString() : string.Empty;
                    parcel.Address2 = reader["Address2"] != DBNull.Value ? reader["Address2"].ToString() : string.Empty;
                    parcel.City = reader["City"] != DBNull.Value ? reader["City"].ToString() : string.Empty;
                    parcel.State = reader["State"] != DBNull.Value ? reader["State"].ToString() : string.Empty;
                    parcel.Zip = reader["Zip"] != DBNull.Value ? reader["Zip"].ToString() : string.Empty;
                    // Numeric columns go through ToString and back through Convert, so any value
                    // the conversion cannot parse throws and is reported with the current parcel
                    // number.
                    parcel.TotalAcres = Convert.ToDecimal(reader["TotalAcres"] != DBNull.Value ? reader["TotalAcres"].ToString() : "0");
                    parcel.Description1 = reader["Description1"] != DBNull.Value ? reader["Description1"].ToString() : string.Empty;
                    parcel.Description2 = reader["Description2"] != DBNull.Value ? reader["Description2"].ToString() : string.Empty;
                    parcel.Description3 = reader["Description3"] != DBNull.Value ? reader["Description3"].ToString() : string.Empty;
                    parcel.Description4 = reader["Description4"] != DBNull.Value ? reader["Description4"].ToString() : string.Empty;
                    parcel.Description5 = reader["Description5"] != DBNull.Value ? reader["Description5"].ToString() : string.Empty;
                    parcel.LandAssessment = Convert.ToDecimal(reader["LandAssessment"] != DBNull.Value ? reader["LandAssessment"].ToString() : "0");
                    parcel.ImprovementAssessment = Convert.ToDecimal(reader["ImprovementAssessment"] != DBNull.Value ? reader["ImprovementAssessment"].ToString() : "0");
                    parcel.TaxAmount = Convert.ToDecimal(reader["TaxAmount"] != DBNull.Value ? reader["TaxAmount"].ToString() : "0");
                    parcel.LotteryCreditCalculated = Convert.ToDecimal(reader["LotteryCreditCalculated"] != DBNull.Value ? reader["LotteryCreditCalculated"].ToString() : "0");
                    parcel.LotteryCreditClaimed = Convert.ToDecimal(reader["LotteryCreditClaimed"] != DBNull.Value ? reader["LotteryCreditClaimed"].ToString() : "0");
                    parcel.LotteryCreditClaimedOriginal = Convert.ToDecimal(reader["LotteryCreditClaimedOriginal"] != DBNull.Value ? reader["LotteryCreditClaimedOriginal"].ToString() : "0");
                    // Convert.ToBoolean accepts only the text "True" or "False" in any letter
                    // case, which is how a .NET bool column prints through ToString.
                    parcel.LotteryCreditChanged = Convert.ToBoolean(reader["LotteryCreditChanged"] != DBNull.Value ? reader["LotteryCreditChanged"].ToString() : "false");
                    parcel.PWMCode1 = reader["PWMCode1"] != DBNull.Value ? reader["PWMCode1"].ToString() : string.Empty;
                    parcel.PWMTax1 = Convert.ToDecimal(reader["PWMTax1"] != DBNull.Value ? reader["PWMTax1"].ToString() : "0");
                    parcel.PWMAcres1 = reader["PWMAcres1"] != DBNull.Value ? reader["PWMAcres1"].ToString() : string.Empty;
                    parcel.PWMValue1 = Convert.ToDecimal(reader["PWMValue1"] != DBNull.Value ? reader["PWMValue1"].ToString() : "0");
                    parcel.PWMDesc1 = reader["PWMDesc1"] != DBNull.Value ? reader["PWMDesc1"].ToString() : string.Empty;
                    parcel.PWMCode2 = reader["PWMCode2"] != DBNull.Value ? reader["PWMCode2"].ToString() : string.Empty;
                    parcel.PWMTax2 = Convert.ToDecimal(reader["PWMTax2"] != DBNull.Value ? reader["PWMTax2"].ToString() : "0");
                    parcel.PWMAcres2 = reader["PWMAcres2"] != DBNull.Value ? reader["PWMAcres2"].ToString() : string.Empty;
                    parcel.PWMValue2 = Convert.ToDecimal(reader["PWMValue2"] != DBNull.Value ? reader["PWMValue2"].ToString() : "0");
                    parcel.PWMDesc2 = reader["PWMDesc2"] != DBNull.Value ? reader["PWMDesc2"].ToString() : string.Empty;
                    parcel.SpecialAssessmentCode1 = reader["SpecialAssessmentCode1"] != DBNull.Value ? reader["SpecialAssessmentCode1"].ToString() : string.Empty;
                    parcel.SpecialAssessmentTax1 = Convert.ToDecimal(reader["SpecialAssessmentTax1"] != DBNull.Value ? reader["SpecialAssessmentTax1"].ToString() : "0");
                    parcel.SpecialAssessmentDesc1 = reader["SpecialAssessmentDesc1"] != DBNull.Value ? reader["SpecialAssessmentDesc1"].ToString() : string.Empty;
                    parcel.SpecialAssessmentCode2 = reader["SpecialAssessmentCode2"] != DBNull.Value ? reader["SpecialAssessmentCode2"].ToString() : string.Empty;
                    parcel.SpecialAssessmentTax2 = Convert.ToDecimal(reader["SpecialAssessmentTax2"] != DBNull.Value ? reader["SpecialAssessmentTax2"].ToString() : "0");
                    parcel.SpecialAssessmentDesc2 = reader["SpecialAssessmentDesc2"] != DBNull.Value ? reader["SpecialAssessmentDesc2"].ToString() : string.Empty;
                    parcel.SpecialAssessmentCode3 = reader["SpecialAssessmentCode3"] != DBNull.Value ? reader["SpecialAssessmentCode3"].ToString() : string.Empty;
                    parcel.SpecialAssessmentTax3 = Convert.ToDecimal(reader["SpecialAssessmentTax3"] != DBNull.Value ? reader["SpecialAssessmentTax3"].ToString() : "0");
                    parcel.SpecialAssessmentDesc3 = reader["SpecialAssessmentDesc3"] != DBNull.Value ? reader["SpecialAssessmentDesc3"].ToString() : string.Empty;
                    parcel.SpecialAssessmentCode4 = reader["SpecialAssessmentCode4"] != DBNull.Value ? reader["SpecialAssessmentCode4"].ToString() : string.Empty;
                    parcel.SpecialAssessmentTax4 = Convert.ToDecimal(reader["SpecialAssessmentTax4"] != DBNull.Value ? reader["SpecialAssessmentTax4"].ToString() : "0");
                    parcel.SpecialAssessmentDesc4 = reader["SpecialAssessmentDesc4"] != DBNull.Value ? reader["SpecialAssessmentDesc4"].ToString() : string.Empty;
                    parcel.SpecialAssessmentCode5 = reader["SpecialAssessmentCode5"] != DBNull.Value ? reader["SpecialAssessmentCode5"].ToString() : string.Empty;
                    parcel.SpecialAssessmentTax5 = Convert.ToDecimal(reader["SpecialAssessmentTax5"] != DBNull.Value ? reader["SpecialAssessmentTax5"].ToString() : "0");
                    parcel.SpecialAssessmentDesc5 = reader["SpecialAssessmentDesc5"] != DBNull.Value ? reader["SpecialAssessmentDesc5"].ToString() : string.Empty;
                    parcel.SpecialAssessmentCode6 = reader["SpecialAssessmentCode6"] != DBNull.Value ? reader["SpecialAssessmentCode6"].ToString() : string.Empty;
                    parcel.SpecialAssessmentTax6 = Convert.ToDecimal(reader["SpecialAssessmentTax6"] != DBNull.Value ? reader["SpecialAssessmentTax6"].ToString() : "0");
                    parcel.SpecialAssessmentDesc6 = reader["SpecialAssessmentDesc6"] != DBNull.Value ? reader["SpecialAssessmentDesc6"].ToString() : string.Empty;
                    parcel.SpecialAssessmentCode7 = reader["SpecialAssessmentCode7"] != DBNull.Value ? reader["SpecialAssessmentCode7"].ToString() : string.Empty;
                    parcel.SpecialAssessmentTax7 = Convert.ToDecimal(reader["SpecialAssessmentTax7"] != DBNull.Value ? reader["SpecialAssessmentTax7"].ToString() : "0");
                    parcel.SpecialAssessmentDesc7 = reader["SpecialAssessmentDesc7"] != DBNull.Value ? reader["SpecialAssessmentDesc7"].ToString() : string.Empty;
                    parcel.SpecialAssessmentCode8 = reader["SpecialAssessmentCode8"] != DBNull.Value ? reader["SpecialAssessmentCode8"].ToString() : string.Empty;
                    parcel.SpecialAssessmentTax8 = Convert.ToDecimal(reader["SpecialAssessmentTax8"] != DBNull.Value ? reader["SpecialAssessmentTax8"].ToString() : "0");
                    parcel.SpecialAssessmentDesc8 = reader["SpecialAssessmentDesc8"] != DBNull.Value ? reader["SpecialAssessmentDesc8"].ToString() : string.Empty;
                    parcel.SpecialAssessmentCode9 = reader["SpecialAssessmentCode9"] != DBNull.Value ? reader["SpecialAssessmentCode9"].ToString() : string.Empty;
                    parcel.SpecialAssessmentTax9 = Convert.ToDecimal(reader["SpecialAssessmentTax9"] != DBNull.Value ? reader["SpecialAssessmentTax9"].ToString() : "0");
                    parcel.SpecialAssessmentDesc9 = reader["SpecialAssessmentDesc9"] != DBNull.Value ? reader["SpecialAssessmentDesc9"].ToString() : string.Empty;
                    parcel.SpecialAssessmentCode10 = reader["SpecialAssessmentCode10"] != DBNull.Value ? reader["SpecialAssessmentCode10"].ToString() : string.Empty;
                    parcel.SpecialAssessmentTax10 = Convert.ToDecimal(reader["SpecialAssessmentTax10"] != DBNull.Value ? reader["SpecialAssessmentTax10"].ToString() : "0");
                    parcel.SpecialAssessmentDesc10 = reader["SpecialAssessmentDesc10"] != DBNull.Value ? reader["SpecialAssessmentDesc10"].ToString() : string.Empty;
                    parcel.BalanceDue = Convert.ToDecimal(reader["BalanceDue"] != DBNull.Value ? reader["BalanceDue"].ToString() : "0");
                    parcel.BillNumber = reader["BillNumber"] != DBNull.Value ? reader["BillNumber"].ToString() : string.Empty;
                    parcel.TaxYear = reader["TaxYear"] != DBNull.Value ? reader["TaxYear"].ToString() : string.Empty;
                    parcel.DelinquentCode = reader["DelinquentCode"] != DBNull.Value ? reader["DelinquentCode"].ToString() : string.Empty;
                    parcel.FirstPayment = Convert.ToDecimal(reader["FirstPayment"] != DBNull.Value ? reader["FirstPayment"].ToString() : "0");
                    parcel.SecondPayment = Convert.ToDecimal(reader["SecondPayment"] != DBNull.Value ? reader["SecondPayment"].ToString() : "0");
                    parcel.ThirdPayment = Convert.ToDecimal(reader["ThirdPayment"] != DBNull.Value ? reader["ThirdPayment"].ToString() : "0");
                    parcel.EFMV = Convert.ToDecimal(reader["EFMV"] != DBNull.Value ? reader["EFMV"].ToString() : "0");
                    parcel.PhysicalAddress = reader["PhysicalAddress"] != DBNull.Value ? reader["PhysicalAddress"].ToString() : string.Empty;
                    // A null Locked column is read as "N", the same value given to parcels
                    // restored from the tax file.
                    parcel.Locked = reader["Locked"] != DBNull.Value ? reader["Locked"].ToString() : "N";
                    parcel.FourthPayment = Convert.ToDecimal(reader["FourthPayment"] != DBNull.Value ? reader["FourthPayment"].ToString() : "0");
                    parcel.FifthPayment = Convert.ToDecimal(reader["FifthPayment"] != DBNull.Value ? reader["FifthPayment"].ToString() : "0");
                    parcel.SixthPayment = Convert.ToDecimal(reader["SixthPayment"] != DBNull.Value ? reader["SixthPayment"].ToString() : "0");
                    parcels.Add(parcel);
                }

                return parcels;
            }
            catch(Exception ex)
            {
                // Both reader and conversion errors are wrapped with the parcel number held in PR.
                throw new Exception("Error reading parcels table on parcel " + PR, ex);
            }
        }

        /// <summary>
        /// Loads every row of PAYMENTS into PaymentInfo objects with the same null-default pattern
        /// as GetParcels.
        /// </summary>
        private List<PaymentInfo> GetPayments()
        {
            OleDbConnection cn = GetConnection();

            try
            {
                OleDbCommand com = new OleDbCommand("SELECT * FROM PAYMENTS", cn);
                OleDbDataReader reader = com.ExecuteReader();
                List<PaymentInfo> payments = new List<PaymentInfo>();

                while (reader.Read())
                {
                    PaymentInfo payment = new PaymentInfo();
                    // PaymentID is kept as text; InsertPayment leaves this property out when
                    // inserting.
                    payment.PaymentID = reader["PaymentID"] != DBNull.Value ? reader["PaymentID"].ToString() : string.Empty;
                    payment.BatchNumber = Convert.ToInt32(reader["BatchNumber"] != DBNull.Value ? reader["BatchNumber"].ToString() : "0");
                    payment.ParcelNumber = reader["ParcelNumber"] != DBNull.Value ? reader["ParcelNumber"].ToString() : string.Empty;
                    payment.ReceiptNumber = Convert.ToInt32(reader["ReceiptNumber"] != DBNull.Value ? reader["ReceiptNumber"].ToString() : "0");
                    // A null date becomes the text "1/1/1900" before conversion, so missing
                    // receipt and transaction dates share one fixed default.
                    payment.ReceiptDate = Convert.ToDateTime(reader["ReceiptDate"] != DBNull.Value ? reader["ReceiptDate"].ToString() : "1/1/1900");
                    payment.CheckNumber = reader["CheckNumber"] != DBNull.Value ? reader["CheckNumber"].ToString() : string.Empty;
                    payment.OperatorInitials = reader["OperatorInitials"] != DBNull.Value ? reader["OperatorInitials"].ToString() : string.Empty;
                    payment.AmountPaid = Convert.ToDecimal(reader["AmountPaid"] != DBNull.Value ? reader["AmountPaid"].ToString() : "0");
                    payment.RefundAmount = Convert.ToDecimal(reader["RefundAmount"] != DBNull.Value ? reader["RefundAmount"].ToString() : "0");
                    payment.RefundType = reader["RefundType"] != DBNull.Value ? reader["RefundType"].ToString() : string.Empty;
                    payment.OtherAmount = Convert.ToDecimal(reader["OtherAmount"] != DBNull.Value ? reader["OtherAmount"].ToString() : "0");
                    payment.OtherDescription = reader["OtherDescription"] != DBNull.Value ? reader["OtherDescription"].ToString() : string.Empty;
                    payment.PaidBy = reader["PaidBy"] != DBNull.Value ? reader["PaidBy"].ToString() : string.Empty;
                    payment.PetType = reader["PetType"] != DBNull.Value ? reader["PetType"].ToString() : string.Empty;
                    payment.PostMarkDecember = Convert.ToBoolean(reader["PostMarkDecember"] != DBNull.Value ? reader["PostMarkDecember"].ToString() : "false");
                    payment.ReceiptNote = reader["ReceiptNote"] != DBNull.Value ? reader["ReceiptNote"].ToString() : string.Empty;
                    payment.BankCode = reader["BankCode"] != DBNull.Value ? reader["BankCode"].ToString() : string.Empty;
                    payment.TransactionDate = Convert.ToDateTime(reader["TransactionDate"] != DBNull.Value ? reader["TransactionDate"].ToString() : "1/1/1900");
                    payments.Add(payment);
                }

                return payments;
            }
            catch (Exception ex)
            {
                // Errors here are wrapped with the inner exception preserved for RunValidation to
                // log.
                throw new Exception("Error reading parcels table.", ex);
            }
        }

        /// <summary>
        /// Renames the database to a backup name and writes a compacted copy back under the
        /// original name, using the Jet Replication Objects engine.
        /// </summary>
        private void CompactRepair()
        {
            try
            {
                string DataPath = txtDatabase.Text;
                // The backup name replaces every dot in the file name with "_Old.", so tax.mdb
                // becomes tax_Old.mdb and a name with two dots gets the suffix twice.
                string BackupPath = string.Format("{0}\\{1}", System.IO.Path.GetDirectoryName(DataPath), System.IO.Path.GetFileName(DataPath).Replace(".", "_Old."));
                // File.Move throws if a file with the backup name already exists, and the error is
                // wrapped below. If the move succeeds but compaction then fails, the data is left
                // only under the backup name.
                System.IO.File.Move(DataPath, BackupPath);

                JRO.JetEngine engine = new JRO.JetEngineClass();
                // The source is the renamed backup and the target is the original path, so later
                // queries open the compacted file.
                engine.CompactDatabase(
                    string.Format("Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0}", BackupPath),
                    string.Format("Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};", DataPath)
                );
            }
            catch (Exception ex)
            {
                throw new Exception("Error compacting and repairing database.", ex);
            }
        }

        /// <summary>
        /// Wraps a plain SQL string in a command and runs it on the shared connection.
        /// </summary>
        private void ExecuteSQL(string Statement)
        {
            ExecuteSQL(new OleDbCommand(Statement));
        }

        /// <summary>
        /// Runs a non-query on the shared connection. Failures are shown in a message box and then
        /// dropped, so callers such as the deletes, updates and inserts continue as though the
        /// statement succeeded.
        /// </summary>
        private void ExecuteSQL(OleDbCommand command)
        {
            OleDbConnection cn = GetConnection();
            command.Connection = cn;

            try
            {
                command.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }

        /// <summary>
        /// Wraps a plain SQL string in a command and returns the first column of the first row.
        /// </summary>
        private object ExecuteScalar(string Statement)
        {
            return ExecuteScalar(new OleDbCommand(Statement));
        }

        /// <summary>
        /// Returns the single value of a query on the shared connection. Unlike ExecuteSQL, a
        /// failure is shown and then rethrown, so it ends the current RunValidation pass.
        /// </summary>
        private object ExecuteScalar(OleDbCommand command)
        {
            OleDbConnection cn = GetConnection();
            command.Connection = cn;
            try
            {
                object ob = command.ExecuteScalar();
                return ob;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
                throw ex;
            }
        }

        /// <summary>
        /// Creates _Cn on first use and opens it whenever it is not already open, so every call
        /// hands back the same open connection.
        /// </summary>
        private OleDbConnection GetConnection()
        {
            if (_Cn == null)
                _Cn = new OleDbConnection(string.Format("Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0}", txtDatabase.Text));

            if (_Cn.State != ConnectionState.Open)
                _Cn.Open();

            return _Cn;
        }

        /// <summary>
        /// Closes the shared connection only if it exists and is open; the object itself is kept
        /// for reuse by GetConnection.
        /// </summary>
        private void CloseConnection()
        {
            if (_Cn != null && _Cn.State == ConnectionState.Open)
                _Cn.Close();
        }

        /// <summary>
        /// Inserts one parcel by binding every public property of ParcelInfo as a parameter.
        /// </summary>
        private void InsertParcel(ParcelInfo parcel)
        {
            // Line breaks are stripped from the stored SQL text before use.
            OleDbCommand com = new OleDbCommand(SQLText.InsertParcel.Replace("\r\n",""));
            
            // OleDb binds ? placeholders by position, not by name, so the values go in the order
            // GetProperties returns them, and that order must line up with the placeholders in
            // SQLText.InsertParcel.
            PropertyInfo[] properties = parcel.GetType().GetProperties();

            foreach (PropertyInfo p in properties)
            {
                string name = string.Format("@{0}",p.Name);
                object value = p.GetValue(parcel,null);
                com.Parameters.AddWithValue(name, value);
            }

            // Goes through ExecuteSQL, so a failed insert is shown in a message box, but
            // RunValidation still counts the parcel as restored.
            ExecuteSQL(com);

        }

        /// <summary>
        /// Inserts one payment the same way as InsertParcel, binding each public property by
        /// position.
        /// </summary>
        private void InsertPayment(PaymentInfo payment)
        {
            OleDbCommand com = new OleDbCommand(SQLText.InsertPayment.Replace("\r\n",""));

            PropertyInfo[] properties = payment.GetType().GetProperties();

            foreach (PropertyInfo p in properties)
            {
                string name = string.Format("@{0}",p.Name);
                // PaymentID is skipped, so SQLText.InsertPayment must have one fewer placeholder
                // than PaymentInfo has public properties.
                if (name != "@PaymentID")
                {
                    object value = p.GetValue(payment, null);
                    com.Parameters.AddWithValue(name, value);
                }
            }

            ExecuteSQL(com);
        }


        /// <summary>
        /// Returns "0" for an empty or all-space field and the input unchanged otherwise, so the
        /// numeric conversions never receive blank text.
        /// </summary>
        private string BlankToZero(string value)
        {
            return value.Trim() != string.Empty ? value : "0";
        }
    }
}
