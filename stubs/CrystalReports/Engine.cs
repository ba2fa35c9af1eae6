// Stand-in for Crystal Reports' engine (CrystalDecisions.CrystalReports.Engine): ReportDocument, ReportClass and
// their parts. The .rpt designs are not available, so a report is rendered as plain text: its name, the database
// it reads, its parameter values and its record selection formula.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class ReportDocument : Component
    {
        private string fileName;
        private readonly ConnectionInfo connection = new ConnectionInfo();
        private readonly List<ParameterField> parameters = new List<ParameterField>();
        private readonly Dictionary<string, Table> tables = new Dictionary<string, Table>(StringComparer.OrdinalIgnoreCase);
        private ReportDefinition definition;

        public string RecordSelectionFormula { get; set; } = "";
        public PrintOptions PrintOptions { get; } = new PrintOptions();
        public ExportOptions ExportOptions { get; } = new ExportOptions();
        public Database Database => new Database(this);
        public IReadOnlyList<ConnectionInfo> DataSourceConnections => new[] { connection };
        public IReadOnlyList<ParameterField> ParameterFields => parameters;
        public ReportDefinition ReportDefinition => definition ?? (definition = new ReportDefinition());

        // The design file is not read (it need not exist): only its name is kept.
        public virtual void Load(string filename)
        {
            fileName = filename;
        }

        public virtual void SetParameterValue(string name, object val)
        {
            ParameterField field = parameters.Find(p => string.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase));
            if (field == null) parameters.Add(field = new ParameterField(name));
            field.Value = val;
            field.HasCurrentValue = true;
        }

        // The page range is not applied: the plain rendering is printed whole (the callers ask for all pages, 0 to 0).
        public virtual void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN)
        {
            StandIn.PlainPrint.Print(ReportName, RenderText(), PrintOptions.PrinterName, nCopies, collated);
        }

        public virtual void Export()
        {
            var disk = ExportOptions.DestinationOptions as DiskFileDestinationOptions;
            if (ExportOptions.ExportDestinationType != ExportDestinationType.DiskFile || disk == null || string.IsNullOrEmpty(disk.DiskFileName))
                throw new InvalidOperationException("Export needs a disk file destination with a file name.");
            string text = RenderText();
            switch (ExportOptions.ExportFormatType)
            {
                case ExportFormatType.PortableDocFormat: File.WriteAllBytes(disk.DiskFileName, PlainExport.Pdf(text)); break;
                case ExportFormatType.WordForWindows: File.WriteAllText(disk.DiskFileName, PlainExport.Rtf(text), Encoding.ASCII); break;
                case ExportFormatType.Excel: File.WriteAllText(disk.DiskFileName, PlainExport.Tsv(text), Encoding.UTF8); break;
                default: throw new NotSupportedException("Export format " + ExportOptions.ExportFormatType);
            }
        }

        // The report's name: the typed report's resource or the loaded file, without ".rpt".
        private string ReportName
        {
            get
            {
                string name = this is ReportClass rc ? rc.ResourceName : fileName;
                if (string.IsNullOrEmpty(name)) return GetType().Name;
                name = name.Substring(name.LastIndexOfAny(new[] { '\\', '/' }) + 1);
                return name.EndsWith(".rpt", StringComparison.OrdinalIgnoreCase) ? name.Substring(0, name.Length - 4) : name;
            }
        }

        // The tables a report reads are those its selection formula names ({Table.Field}); each keeps its logon info.
        internal IReadOnlyList<Table> CurrentTables()
        {
            var list = new List<Table>();
            foreach (Match m in Regex.Matches(RecordSelectionFormula ?? "", @"\{\s*([A-Za-z_][A-Za-z0-9_ ]*?)\s*\.[^}]*\}"))
            {
                string name = m.Groups[1].Value;
                if (!tables.TryGetValue(name, out Table t)) tables[name] = t = new Table(name);
                if (!list.Contains(t)) list.Add(t);
            }
            return list;
        }

        /// <summary>The plain rendering that printing, export and the viewer show.</summary>
        public string RenderText()
        {
            var sb = new StringBuilder();
            sb.AppendLine("Report: " + ReportName);
            if (this is ReportClass) sb.AppendLine("Report class: " + GetType().FullName);
            if (!string.IsNullOrEmpty(fileName)) sb.AppendLine("File: " + fileName);
            if (!string.IsNullOrEmpty(connection.DatabaseName)) sb.AppendLine("Database: " + connection.DatabaseName);
            foreach (Table t in CurrentTables())
                sb.AppendLine("Table: " + t.Name + (string.IsNullOrEmpty(t.LogOnInfo?.ConnectionInfo.DatabaseName) ? "" : " (" + t.LogOnInfo.ConnectionInfo.DatabaseName + ")"));
            foreach (ParameterField p in parameters)
                sb.AppendLine("Parameter " + p.Name + ": " + Convert.ToString(p.Value, CultureInfo.CurrentCulture));
            if (!string.IsNullOrEmpty(RecordSelectionFormula)) sb.AppendLine("Selection: " + RecordSelectionFormula);
            return sb.ToString();
        }
    }

    /// <summary>Base of the typed reports (a class per embedded .rpt).</summary>
    public abstract class ReportClass : ReportDocument
    {
        public virtual string ResourceName { get; set; }
        public virtual bool NewGenerator { get; set; }
        public virtual string FullResourceName { get; set; }
    }

    public class ReportDefinition
    {
        public Sections Sections { get; } = new Sections();
    }

    /// <summary>The report's sections by position; without the design, a section exists once it is asked for.</summary>
    public class Sections
    {
        private readonly Dictionary<int, Section> items = new Dictionary<int, Section>();
        public Section this[int index]
        {
            get
            {
                if (index < 0) throw new ArgumentOutOfRangeException(nameof(index));
                if (!items.TryGetValue(index, out Section s)) items[index] = s = new Section();
                return s;
            }
        }
    }

    public class Section
    {
    }

    public class Database
    {
        private readonly ReportDocument report;
        internal Database(ReportDocument report) { this.report = report; }
        public IReadOnlyList<Table> Tables => report.CurrentTables();
    }

    public class Table
    {
        internal Table(string name) { Name = name; }
        internal string Name { get; }
        internal TableLogOnInfo LogOnInfo { get; private set; }
        public void ApplyLogOnInfo(TableLogOnInfo logOnInfo) { LogOnInfo = logOnInfo; }
    }

    public class PrintOptions
    {
        /// <summary>Empty: the default printer.</summary>
        public string PrinterName { get; set; } = "";
    }
}
