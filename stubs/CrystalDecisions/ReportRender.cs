// Part of the Crystal Reports stand-in (see Engine.cs): lays out the bound DataSet as pages of text and writes it
// as PDF (PDFsharp), XLS (NPOI), RTF (also for DOC, which Word opens), XML (DataSet.WriteXml), or prints it.
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;
using CrystalDecisions.Shared;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace CrystalDecisions
{
    internal static class ReportRender
    {
        const float FontSize = 9f, LineHeight = 12f;

        internal class Item { public float X, Y; public string Text; public bool Bold; }

        static IEnumerable<DataTable> Tables(ReportDocument doc)
        {
            return doc.DataSource == null ? Enumerable.Empty<DataTable>() : doc.DataSource.Tables.Cast<DataTable>();
        }

        static string Text(object value)
        {
            return value is DateTime d && d.TimeOfDay == TimeSpan.Zero ? d.ToShortDateString() : Convert.ToString(value);
        }

        static bool Landscape(ReportDocument doc)
        {
            return doc.PrintOptions.PaperOrientation == PaperOrientation.Landscape;
        }

        /// <summary>Pages of text items, in points, for a page of the given size.</summary>
        internal static List<List<Item>> Layout(ReportDocument doc, float width, float height)
        {
            PageMargins m = doc.PrintOptions.PageMargins;
            bool none = m.leftMargin == 0 && m.rightMargin == 0 && m.topMargin == 0 && m.bottomMargin == 0;
            float left = none ? 36 : m.leftMargin / 20f, right = none ? 36 : m.rightMargin / 20f;
            float top = none ? 36 : m.topMargin / 20f, bottom = none ? 36 : m.bottomMargin / 20f;
            var pages = new List<List<Item>> { new List<Item>() };
            float y = top;
            Action<string[], bool> line = (cells, bold) =>
            {
                if (y + LineHeight > height - bottom && pages.Last().Count > 0) { pages.Add(new List<Item>()); y = top; }
                float colWidth = (width - left - right) / Math.Max(cells.Length, 1);
                int maxChars = Math.Max(1, (int)(colWidth / (FontSize * 0.55f)));
                for (int i = 0; i < cells.Length; i++)
                {
                    string s = cells[i] ?? "";
                    pages.Last().Add(new Item { X = left + i * colWidth, Y = y, Text = s.Length > maxChars && cells.Length > 1 ? s.Substring(0, maxChars) : s, Bold = bold });
                }
                y += LineHeight;
            };
            line(new[] { Path.GetFileNameWithoutExtension(doc.FileName ?? "") }, true);
            foreach (DataTable t in Tables(doc))
            {
                y += LineHeight / 2;
                line(new[] { t.TableName }, true);
                line(t.Columns.Cast<DataColumn>().Select(c => c.ColumnName).ToArray(), true);
                foreach (DataRow r in t.Rows) line(r.ItemArray.Select(Text).ToArray(), false);
            }
            return pages;
        }

        internal static void Export(ReportDocument doc, ExportFormatType format, string fileName)
        {
            switch (format)
            {
                case ExportFormatType.PortableDocFormat: WritePdf(doc, fileName); break;
                case ExportFormatType.Excel:
                case ExportFormatType.ExcelRecord: WriteXls(doc, fileName); break;
                case ExportFormatType.WordForWindows:
                // Crystal writes a Word document for WordForWindows and its own RTF layout for
                // RichText; this stub writes the same plain RTF text of the tables for both.
                case ExportFormatType.RichText: File.WriteAllText(fileName, Rtf(doc), Encoding.ASCII); break;
                // Crystal's Xml export writes its own report XML; this stub writes
                // DataSet.WriteXml of the bound data, or of an empty DataSet when none is bound.
                case ExportFormatType.Xml: (doc.DataSource ?? new DataSet()).WriteXml(fileName); break;
                // Crystal exports further formats; this stub throws for any format not listed
                // above.
                default: throw new NotSupportedException("Export format " + format);
            }
        }

        static void WritePdf(ReportDocument doc, string fileName)
        {
            if (GlobalFontSettings.FontResolver == null) GlobalFontSettings.FontResolver = new FileFontResolver();
            float w = Landscape(doc) ? 842 : 595, h = Landscape(doc) ? 595 : 842;
            var regular = new XFont("Sans", FontSize, XFontStyleEx.Regular);
            var bold = new XFont("Sans", FontSize, XFontStyleEx.Bold);
            using (var pdf = new PdfDocument())
            {
                foreach (List<Item> items in Layout(doc, w, h))
                {
                    PdfPage page = pdf.AddPage();
                    page.Width = XUnit.FromPoint(w);
                    page.Height = XUnit.FromPoint(h);
                    using (XGraphics g = XGraphics.FromPdfPage(page))
                        foreach (Item i in items) g.DrawString(i.Text, i.Bold ? bold : regular, XBrushes.Black, i.X, i.Y + FontSize);
                }
                pdf.Save(fileName);
            }
        }

        /// <summary>Serves PDFsharp the sans-serif TrueType font of the machine (DejaVu Sans, else Arial).</summary>
        class FileFontResolver : IFontResolver
        {
            public FontResolverInfo ResolveTypeface(string familyName, bool isBold, bool isItalic)
            {
                return new FontResolverInfo(isBold ? "bold" : "regular");
            }

            public byte[] GetFont(string faceName)
            {
                bool bold = faceName == "bold";
                string[] files = {
                    "/usr/share/fonts/truetype/dejavu/" + (bold ? "DejaVuSans-Bold.ttf" : "DejaVuSans.ttf"),
                    Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Fonts), bold ? "arialbd.ttf" : "arial.ttf") };
                return File.ReadAllBytes(files.FirstOrDefault(File.Exists) ?? files[0]);
            }
        }

        static void WriteXls(ReportDocument doc, string fileName)
        {
            IWorkbook wb = new HSSFWorkbook();
            foreach (DataTable t in Tables(doc))
            {
                ISheet sheet = wb.CreateSheet(WorkbookUtil.CreateSafeSheetName(t.TableName));
                IRow header = sheet.CreateRow(0);
                for (int c = 0; c < t.Columns.Count; c++) header.CreateCell(c).SetCellValue(t.Columns[c].ColumnName);
                for (int r = 0; r < t.Rows.Count; r++)
                {
                    IRow row = sheet.CreateRow(r + 1);
                    for (int c = 0; c < t.Columns.Count; c++)
                    {
                        object v = t.Rows[r][c];
                        if (v is IConvertible && !(v is string) && !(v is bool) && !(v is DateTime) && !(v is char))
                            row.CreateCell(c).SetCellValue(Convert.ToDouble(v));
                        else
                            row.CreateCell(c).SetCellValue(Text(v));
                    }
                }
            }
            if (wb.NumberOfSheets == 0) wb.CreateSheet();
            using (FileStream fs = File.Create(fileName)) wb.Write(fs);
        }

        static string Rtf(ReportDocument doc)
        {
            PageMargins m = doc.PrintOptions.PageMargins;
            var sb = new StringBuilder(@"{\rtf1\ansi\deff0{\fonttbl{\f0\fswiss Arial;}}");
            sb.Append(Landscape(doc) ? @"\landscape\paperw16838\paperh11906" : @"\paperw11906\paperh16838");
            if (m.leftMargin != 0 || m.rightMargin != 0 || m.topMargin != 0 || m.bottomMargin != 0)
                sb.AppendFormat(@"\margl{0}\margr{1}\margt{2}\margb{3}", m.leftMargin, m.rightMargin, m.topMargin, m.bottomMargin);
            sb.Append(@"\fs18 ");
            Action<IEnumerable<string>, bool> line = (cells, bold) =>
                sb.Append(bold ? @"\b " : "").Append(string.Join(@"\tab ", cells.Select(RtfText))).Append(bold ? @"\b0" : "").Append("\\par\n");
            line(new[] { Path.GetFileNameWithoutExtension(doc.FileName ?? "") }, true);
            foreach (DataTable t in Tables(doc))
            {
                sb.Append("\\par\n");
                line(new[] { t.TableName }, true);
                line(t.Columns.Cast<DataColumn>().Select(c => c.ColumnName), true);
                foreach (DataRow r in t.Rows) line(r.ItemArray.Select(Text), false);
            }
            return sb.Append("}").ToString();
        }

        static string RtfText(string s)
        {
            var sb = new StringBuilder();
            foreach (char ch in s ?? "")
            {
                if (ch == '\\' || ch == '{' || ch == '}') sb.Append('\\').Append(ch);
                else if (ch > 127) sb.Append(@"\u").Append((int)(short)ch).Append('?');
                else sb.Append(ch);
            }
            return sb.ToString();
        }

        /// <summary>Shows the printer dialog; when it is confirmed, prints the laid-out pages there.</summary>
        internal static void Print(ReportDocument doc, int copies, bool collated, int startPage, int endPage)
        {
            using (var pd = new PrintDocument())
            using (var dialog = new PrintDialog())
            {
                // A printer that is not installed is not preset: the dialog then offers the installed ones.
                if (PrinterSettings.InstalledPrinters.Cast<string>().Contains(doc.PrintOptions.PrinterName, StringComparer.OrdinalIgnoreCase))
                    pd.PrinterSettings.PrinterName = doc.PrintOptions.PrinterName;
                pd.PrinterSettings.Copies = (short)copies;
                pd.PrinterSettings.Collate = collated;
                if (startPage > 0)
                {
                    pd.PrinterSettings.PrintRange = PrintRange.SomePages;
                    pd.PrinterSettings.FromPage = startPage;
                    pd.PrinterSettings.ToPage = endPage;
                }
                pd.DefaultPageSettings.Landscape = Landscape(doc);
                List<List<Item>> pages = null;
                int next = 0;
                pd.BeginPrint += (s, e) => { pages = null; next = 0; };
                pd.PrintPage += (s, e) =>
                {
                    if (pages == null)
                    {
                        pages = Layout(doc, e.PageBounds.Width * 0.72f, e.PageBounds.Height * 0.72f);
                        if (pd.PrinterSettings.PrintRange == PrintRange.SomePages)
                        {
                            next = Math.Max(pd.PrinterSettings.FromPage, 1) - 1;
                            pages = pages.Take(Math.Max(pd.PrinterSettings.ToPage, next + 1)).ToList();
                        }
                    }
                    using (var regular = new Font(System.Drawing.FontFamily.GenericSansSerif, FontSize, FontStyle.Regular, GraphicsUnit.Point))
                    using (var bold = new Font(System.Drawing.FontFamily.GenericSansSerif, FontSize, FontStyle.Bold, GraphicsUnit.Point))
                        foreach (Item i in pages[next]) e.Graphics.DrawString(i.Text, i.Bold ? bold : regular, Brushes.Black, i.X / 0.72f, i.Y / 0.72f);
                    next++;
                    e.HasMorePages = next < pages.Count;
                };
                dialog.Document = pd;
                dialog.AllowSomePages = true;
                dialog.AllowPrintToFile = true;
                if (dialog.ShowDialog() == DialogResult.OK) pd.Print();
            }
        }
    }
}
