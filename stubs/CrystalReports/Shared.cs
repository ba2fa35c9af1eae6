// Stand-in for Crystal Reports' shared types (CrystalDecisions.Shared): export options, logon and connection
// info, parameter fields, request context.
namespace CrystalDecisions.Shared
{
    public enum ExportDestinationType { DiskFile }

    public enum ExportFormatType { PortableDocFormat, WordForWindows, Excel }

    public class ExportOptions
    {
        public ExportDestinationType ExportDestinationType { get; set; }
        public ExportFormatType ExportFormatType { get; set; }
        public object DestinationOptions { get; set; }
        public object FormatOptions { get; set; }
    }

    public class DiskFileDestinationOptions
    {
        public string DiskFileName { get; set; }
    }

    public class PdfRtfWordFormatOptions
    {
    }

    public class ExcelFormatOptions
    {
    }

    public class ConnectionInfo
    {
        public string DatabaseName { get; set; }
        internal string ServerName { get; private set; }

        /// <summary>
        /// This stub ignores useIntegratedSecurity, whereas Crystal Reports' SetConnection also
        /// sets integrated security from it.
        /// </summary>
        public void SetConnection(string server, string database, bool useIntegratedSecurity)
        {
            ServerName = server;
            DatabaseName = database;
        }
    }

    public class TableLogOnInfo
    {
        public ConnectionInfo ConnectionInfo { get; } = new ConnectionInfo();
    }

    public class ParameterField
    {
        internal ParameterField(string name) { Name = name; }
        internal string Name { get; }
        internal object Value { get; set; }
        public bool HasCurrentValue { get; set; }
    }

    public class RequestContext
    {
    }
}
