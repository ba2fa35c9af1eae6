// Stand-in helper for the report engines (Crystal Reports, XtraReports): prints a plain-text rendering
// of a report through System.Drawing.Printing. Also compiled into the XtraReports stand-in.
using System;
using System.Drawing;
using System.Drawing.Printing;

namespace StandIn
{
    internal static class PlainPrint
    {
        // printerName empty or null: the default printer.
        internal static void Print(string title, string text, string printerName, int copies, bool collate)
        {
            string[] lines = text.Replace("\r\n", "\n").TrimEnd('\n').Split('\n');
            int next = 0;
            using (var doc = new PrintDocument())
            using (var font = new Font(FontFamily.GenericMonospace, 10f))
            {
                doc.DocumentName = title;
                if (!string.IsNullOrEmpty(printerName)) doc.PrinterSettings.PrinterName = printerName;
                if (!doc.PrinterSettings.IsValid) throw new InvalidPrinterException(doc.PrinterSettings);
                doc.PrinterSettings.Copies = (short)Math.Max(1, copies);
                doc.PrinterSettings.Collate = collate;
                doc.PrintController = new StandardPrintController();
                doc.BeginPrint += (s, e) => next = 0;
                doc.PrintPage += (s, e) =>
                {
                    // Drawn in points, with the margins (hundredths of an inch) converted: Mono's printer
                    // graphics place coordinates in points whatever the page unit.
                    e.Graphics.PageUnit = GraphicsUnit.Point;
                    Rectangle m = e.MarginBounds;
                    var area = new RectangleF(m.X * 0.72f, m.Y * 0.72f, m.Width * 0.72f, m.Height * 0.72f);
                    // The font is monospaced: long lines are cut into pieces that fit the width, as measured
                    // on this page (Mono draws the font larger than .NET does, and measures it so).
                    SizeF size = e.Graphics.MeasureString(new string('M', 40), font);
                    float lineHeight = Math.Max(font.GetHeight(e.Graphics), size.Height);
                    int fit = Math.Max(10, (int)(area.Width / (size.Width / 40)));
                    float y = area.Top;
                    while (next < lines.Length)
                    {
                        string rest = lines[next];
                        int pieces = Math.Max(1, (rest.Length + fit - 1) / fit);
                        if (y + pieces * lineHeight > area.Bottom && y > area.Top) break;
                        next++;
                        do
                        {
                            e.Graphics.DrawString(rest.Length > fit ? rest.Substring(0, fit) : rest, font, Brushes.Black, area.Left, y);
                            rest = rest.Length > fit ? rest.Substring(fit) : "";
                            y += lineHeight;
                        } while (rest.Length > 0);
                    }
                    e.HasMorePages = next < lines.Length;
                };
                doc.Print();
            }
        }
    }
}
