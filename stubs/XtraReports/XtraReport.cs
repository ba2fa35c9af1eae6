// Stand-in for DevExpress XtraReports (DevExpress.XtraReports.UI.XtraReport): a report with parameters and a data
// source, rendered as plain text (the report's name, its parameters, then each row's public fields and properties),
// printed through System.Drawing.Printing or shown in a plain preview window.
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using DevExpress.XtraReports.Parameters;

namespace DevExpress.XtraReports.UI
{
    public class XtraReport : Component
    {
        public ParameterCollection Parameters { get; } = new ParameterCollection();
        /// <summary>Kept for the callers; the stand-in never prompts for parameter values.</summary>
        public bool RequestParameters { get; set; } = true;
        public object DataSource { get; set; }

        public void Print() => Print(null);

        public void Print(string printerName) => StandIn.PlainPrint.Print(GetType().Name, RenderText(), printerName, 1, true);

        public void ShowPreviewDialog()
        {
            using (var form = new Form { Text = GetType().Name, Width = 800, Height = 600, StartPosition = FormStartPosition.CenterScreen })
            {
                form.Controls.Add(new TextBox
                {
                    Dock = DockStyle.Fill, Multiline = true, ReadOnly = true, WordWrap = false, ScrollBars = ScrollBars.Both,
                    Font = new Font(FontFamily.GenericMonospace, 10f), Text = RenderText().Replace("\r\n", "\n").Replace("\n", "\r\n"),
                });
                form.ShowDialog();
            }
        }

        /// <summary>The plain rendering that printing and the preview show.</summary>
        public string RenderText()
        {
            var sb = new StringBuilder();
            sb.AppendLine("Report: " + GetType().Name);
            foreach (Parameter p in Parameters)
                sb.AppendLine("Parameter " + p.Name + ": " + Text(p.Value));
            if (DataSource is IEnumerable rows && !(DataSource is string))
            {
                int n = 0;
                foreach (object row in rows)
                {
                    sb.AppendLine().AppendLine("Row " + (++n) + ":");
                    const BindingFlags declared = BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly;
                    foreach (FieldInfo f in row.GetType().GetFields(declared))
                        Value(sb, f.Name, f.GetValue(row));
                    foreach (PropertyInfo p in row.GetType().GetProperties(declared))
                        if (p.CanRead && p.GetIndexParameters().Length == 0)
                            Value(sb, p.Name, p.GetValue(row, null));
                }
                sb.AppendLine().AppendLine("Rows: " + n);
            }
            return sb.ToString();
        }

        private static string Text(object value) => Convert.ToString(value, CultureInfo.CurrentCulture);

        // Empty values are left out of a row.
        private static void Value(StringBuilder sb, string name, object value)
        {
            string text = Text(value);
            if (text.Length > 0) sb.AppendLine("  " + name + ": " + text);
        }
    }
}

namespace DevExpress.XtraReports.Parameters
{
    public class Parameter
    {
        public string Name { get; set; }
        public object Value { get; set; }
    }

    public class ParameterCollection : System.Collections.ObjectModel.Collection<Parameter>
    {
    }
}
