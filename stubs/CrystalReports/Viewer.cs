// Stand-in for Crystal Reports' Windows Forms viewer (CrystalDecisions.Windows.Forms.CrystalReportViewer):
// shows the report's plain rendering, read-only.
using System.Drawing;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;

namespace CrystalDecisions.Windows.Forms
{
    public class CrystalReportViewer : TextBox
    {
        private object reportSource;

        public CrystalReportViewer()
        {
            Multiline = true;
            ReadOnly = true;
            WordWrap = false;
            ScrollBars = ScrollBars.Both;
            Font = new Font(FontFamily.GenericMonospace, 10f);
        }

        public object ReportSource
        {
            get { return reportSource; }
            set
            {
                reportSource = value;
                // Only a ReportDocument shows, and as plain text; Crystal's viewer draws the
                // report's pages.
                Text = (value as ReportDocument)?.RenderText().Replace("\r\n", "\n").Replace("\n", "\r\n") ?? "";
            }
        }
    }
}
