/*
 * Runs the validator form end to end against a throwaway database built with the sqlite3
 * command-line tool and fixed-width input files made by writing values at set columns. Each test
 * uses its own temp folder and reaches the form's private controls and worker thread by
 * reflection. The form runs on its own message loop until that thread finishes. The test then
 * checks the database with sqlite3 queries and reads the Log_*.txt file written into the same
 * folder.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Xunit;

public class ValidatorTests
{
    /// <summary>
    /// Climbs parent folders from the test binaries until one holds a PropertyTaxCollection
    /// directory. With no such folder, Parent becomes null at the drive root and the loop throws.
    /// </summary>
    static string Root()
    {
        var folder = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory);
        while (!Directory.Exists(Path.Combine(folder.FullName, "PropertyTaxCollection"))) folder = folder.Parent;
        return folder.FullName;
    }

    static void Sqlite(string database, string sql)
    {
        // The whole script goes through standard input, so many statements run in one sqlite3
        // session. Closing the input ends that session.
        var start = new ProcessStartInfo("sqlite3", "\"" + database + "\"") { UseShellExecute = false, RedirectStandardInput = true };
        using (var p = Process.Start(start)) { p.StandardInput.Write(sql); p.StandardInput.Close(); p.WaitForExit(); }
    }

    static string Query(string database, string sql)
    {
        // The SQL is passed as an argument and the trimmed output is returned, so a single integer
        // cell comes back as text such as "550".
        var start = new ProcessStartInfo("sqlite3", "\"" + database + "\" \"" + sql + "\"") { UseShellExecute = false, RedirectStandardOutput = true };
        using (var p = Process.Start(start)) { string output = p.StandardOutput.ReadToEnd().Trim(); p.WaitForExit(); return output; }
    }

    // A line with each value written at its column, blanks elsewhere.
    static string Line(int length, params object[] columnsAndValues)
    {
        var line = new string(' ', length).ToCharArray();
        // The arguments alternate as column then value, so Line(5, 1, "ab") gives " ab  ". A value
        // running past length throws.
        for (int i = 0; i < columnsAndValues.Length; i += 2)
            ((string)columnsAndValues[i + 1]).CopyTo(0, line, (int)columnsAndValues[i], ((string)columnsAndValues[i + 1]).Length);
        return new string(line);
    }

    /// <summary>
    /// The record is 1002 characters long, with the tax amount in cents at column 371, so "55000"
    /// means 550.
    /// </summary>
    static string Parcel(string number, string lastName, string taxCents) => Line(1002, 0, "R", 1, number, 31, lastName, 371, taxCents, 952, "40 ELM ST", 992, "0000050000");
    static string Payment(string number, string receipt, string amountCents) => Line(179, 1, number, 51, receipt, 61, "01152025", 69, amountCents, 89, "1234", 99, "PAYER", 159, "ABC", 162, "3", 170, "1", 171, "01152025");

    /// <summary>
    /// This throws if the named private field is missing, because GetField then returns null.
    /// </summary>
    static T Field<T>(object form, string name) => (T)form.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);

    // Fills in the three paths, clicks Validate and closes the form when the worker thread ends.
    static void Validate(string database, string taxFile, string paymentFile)
    {
        var form = (Form)Activator.CreateInstance(typeof(TaxDbValidator.Form1));
        // Shown fires once the message loop is running and the controls exist. Every 100 ms the
        // timer polls the worker thread, and closing the form lets Application.Run return.
        form.Shown += delegate
        {
            Field<TextBox>(form, "txtDatabase").Text = database;
            Field<TextBox>(form, "txtTaxFile").Text = taxFile;
            Field<TextBox>(form, "txtPaymentFile").Text = paymentFile;
            Field<Button>(form, "cmdValidate").PerformClick();
            var timer = new System.Windows.Forms.Timer { Interval = 100 };
            timer.Tick += delegate { if (!Field<Thread>(form, "_ValidationThread").IsAlive) { timer.Stop(); form.Close(); } };
            timer.Start();
        };
        Application.Run(form);
    }

    [Fact]
    public void ValidateCompactsRestoresAndCorrectsTheDatabase()
    {
        string folder = Path.Combine(Path.GetTempPath(), "validator-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(folder);
        string database = Path.Combine(folder, "PropertyTaxCollection.mdb");
        // The database as the program leaves it after its first start (CheckDbSchema adds TransactionDate).
        Sqlite(database, File.ReadAllText(Path.Combine(Root(), "PropertyTaxCollection", "src", "Data", "PropertyTaxCollection.sql")) +
            "ALTER TABLE Payments ADD COLUMN TransactionDate DATETIME;" +
            "INSERT INTO Parcels (MunicipalityID, PR, ParcelNumber, LastName, TaxAmount, LotteryCreditClaimed, BalanceDue) VALUES (1, 'R', '001-0001', 'SMITH', 1000, 0, 1000), (1, 'R', '001-0002', 'JONES', 800, 0, 300);" +
            "INSERT INTO Payments (BatchNumber, ParcelNumber, ReceiptNumber, ReceiptDate, AmountPaid, RefundAmount, PetType) VALUES (3, '001-0001', 1001, '2025-01-15 00:00:00', 400, 0, 'N/A');");
        string taxFile = Path.Combine(folder, "tax.txt");
        // 001-0003 is only in the tax file, so the run must add it with its tax amount of 550 and
        // its address.
        File.WriteAllLines(taxFile, new[] { Parcel("001-0001", "SMITH", "100000"), Parcel("001-0002", "JONES", "80000"), Parcel("001-0003", "BROWN", "55000") });
        string paymentFile = Path.Combine(folder, "payments.txt");
        File.WriteAllLines(paymentFile, new[] { Payment("001-0001", "1001", "40000"), Payment("001-0003", "1002", "20000") });

        Validate(database, taxFile, paymentFile);

        // The run leaves the previous database beside the new one under the _Old name.
        Assert.True(File.Exists(Path.Combine(folder, "PropertyTaxCollection_Old.mdb")));
        Assert.Equal("550", Query(database, "SELECT TaxAmount FROM Parcels WHERE ParcelNumber = '001-0003'"));
        Assert.Equal("40 ELM ST", Query(database, "SELECT PhysicalAddress FROM Parcels WHERE ParcelNumber = '001-0003'"));
        Assert.Equal("001-0003", Query(database, "SELECT ParcelNumber FROM Payments WHERE ReceiptNumber = 1002"));
        // SMITH owes 1000 less the 400 already paid, which leaves 600.
        Assert.Equal("600", Query(database, "SELECT BalanceDue FROM Parcels WHERE ParcelNumber = '001-0001'"));
        string log = File.ReadAllText(Directory.GetFiles(folder, "Log_*.txt").Single());
        // JONES has a stored balance of 300 but no payment rows, so the run logs it. Its balance
        // is then reset to the full 800.
        Assert.Contains(log.Split('\n'), l => l.Contains("001-0002") && l.Contains("missing payments"));
        Assert.Equal("800", Query(database, "SELECT BalanceDue FROM Parcels WHERE ParcelNumber = '001-0002'"));
    }

    [Fact]
    public void ValidateLogsTheFailureWhenTheDatabaseIsMissing()
    {
        string folder = Path.Combine(Path.GetTempPath(), "validator-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(folder);
        string taxFile = Path.Combine(folder, "tax.txt");
        File.WriteAllLines(taxFile, new[] { Parcel("001-0001", "SMITH", "100000") });

        // The tax file also serves as the payment file here. The path points at a database that
        // does not exist, so the run must log the error and still write a closing line.
        Validate(Path.Combine(folder, "Missing.mdb"), taxFile, taxFile);

        string[] log = File.ReadAllLines(Directory.GetFiles(folder, "Log_*.txt").Single());
        Assert.Contains("Repair failed with the following error.", log);
        Assert.StartsWith("Fix completed at", log.Last());
    }
}
