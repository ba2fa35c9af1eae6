// Stand-in for Crystal Reports' export formats: writes a report's plain rendering as a small PDF, an RTF
// document (Word) or a tab-separated sheet (Excel).
using System.Collections.Generic;
using System.Globalization;
using System.Text;

namespace CrystalDecisions.CrystalReports.Engine
{
    /// <summary>
    /// Every format here carries only the plain text rendering, whereas Crystal Reports exports the
    /// report's designed layout, fonts and formatting.
    /// </summary>
    internal static class PlainExport
    {
        private const int LinesPerPage = 64, CharsPerLine = 95;

        private static List<string> Lines(string text)
        {
            var lines = new List<string>();
            foreach (string raw in text.Replace("\r\n", "\n").TrimEnd('\n').Split('\n'))
            {
                string line = raw;
                while (line.Length > CharsPerLine) { lines.Add(line.Substring(0, CharsPerLine)); line = line.Substring(CharsPerLine); }
                lines.Add(line);
            }
            return lines;
        }

        // A Letter-size PDF with the lines in Courier, 64 lines a page.
        internal static byte[] Pdf(string text)
        {
            List<string> lines = Lines(text);
            int pages = (lines.Count + LinesPerPage - 1) / LinesPerPage;
            if (pages == 0) pages = 1;
            var objects = new List<string>
            {
                "<< /Type /Catalog /Pages 2 0 R >>",
                null, // the page tree, filled in below
                "<< /Type /Font /Subtype /Type1 /BaseFont /Courier >>",
            };
            var kids = new StringBuilder();
            for (int p = 0; p < pages; p++)
            {
                var content = new StringBuilder("BT /F1 9 Tf 11 TL 40 750 Td\n");
                for (int i = p * LinesPerPage; i < lines.Count && i < (p + 1) * LinesPerPage; i++)
                    content.Append('(').Append(PdfEscape(lines[i])).Append(") Tj T*\n");
                content.Append("ET");
                int pageObj = objects.Count + 1;
                kids.Append(pageObj).Append(" 0 R ");
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] /Resources << /Font << /F1 3 0 R >> >> /Contents " + (pageObj + 1) + " 0 R >>");
                objects.Add("<< /Length " + content.Length + " >>\nstream\n" + content + "\nendstream");
            }
            objects[1] = "<< /Type /Pages /Kids [" + kids.ToString().TrimEnd() + "] /Count " + pages + " >>";

            var pdf = new StringBuilder("%PDF-1.4\n");
            var offsets = new List<int>();
            for (int i = 0; i < objects.Count; i++)
            {
                offsets.Add(pdf.Length);
                pdf.Append(i + 1).Append(" 0 obj\n").Append(objects[i]).Append("\nendobj\n");
            }
            int xref = pdf.Length;
            pdf.Append("xref\n0 ").Append(objects.Count + 1).Append("\n0000000000 65535 f \n");
            foreach (int o in offsets) pdf.Append(o.ToString("D10", CultureInfo.InvariantCulture)).Append(" 00000 n \n");
            pdf.Append("trailer\n<< /Size ").Append(objects.Count + 1).Append(" /Root 1 0 R >>\nstartxref\n").Append(xref).Append("\n%%EOF\n");
            return Encoding.ASCII.GetBytes(pdf.ToString());
        }

        private static string PdfEscape(string s)
        {
            var sb = new StringBuilder();
            foreach (char c in s)
            {
                if (c == '\\' || c == '(' || c == ')') sb.Append('\\').Append(c);
                else sb.Append(c >= 32 && c < 127 ? c : '?');
            }
            return sb.ToString();
        }

        internal static string Rtf(string text)
        {
            var sb = new StringBuilder(@"{\rtf1\ansi\deff0{\fonttbl{\f0\fmodern Courier New;}}\f0\fs20" + "\n");
            foreach (string line in text.Replace("\r\n", "\n").TrimEnd('\n').Split('\n'))
            {
                foreach (char c in line)
                {
                    if (c == '\\' || c == '{' || c == '}') sb.Append('\\').Append(c);
                    else if (c < 128) sb.Append(c);
                    else sb.Append(@"\u").Append((int)(short)c).Append('?');
                }
                sb.Append("\\par\n");
            }
            return sb.Append('}').ToString();
        }

        // One row per line; "Label: value" lines give two columns.
        internal static string Tsv(string text)
        {
            var sb = new StringBuilder();
            foreach (string line in text.Replace("\r\n", "\n").TrimEnd('\n').Split('\n'))
            {
                // The Excel format gives tab-separated text split at the first ": ", not the
                // workbook that Crystal Reports writes.
                int colon = line.IndexOf(": ", System.StringComparison.Ordinal);
                sb.Append(colon < 0 ? line : line.Substring(0, colon) + "\t" + line.Substring(colon + 2).Replace('\t', ' ')).Append("\r\n");
            }
            return sb.ToString();
        }
    }
}
