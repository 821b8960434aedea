/*
 * Drives CMainDispatch.ShowReportFromDataSet the way a host would, against a throwaway temp folder
 * holding a small XML report with a subreport, an XSD written from a two-row DataSet, and output
 * paths built from that folder. Preview and print calls block in a modal loop, so WhenShown hooks
 * Application.Idle to find the shown form, act on it and close it, which lets the call return.
 * Export, save-as and failure cases check the returned flag, the sError text and the files left on
 * disk. The constructor creates a fresh folder for each test and Dispose deletes it recursively.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Xml.Linq;
using EvdeLor;
using Xunit;

namespace EvdeLor.Tests
{
    /// <summary>Each job of CMainDispatch as a host calls it; forms need a display (xvfb-run -a).</summary>
    public class CMainDispatchTests : IDisposable
    {
        /// <summary>
        /// The GUID keeps each instance's folder apart, since xUnit builds a new class instance for
        /// every test.
        /// </summary>
        readonly string folder = Path.Combine(Path.GetTempPath(), "evdelor-" + Guid.NewGuid().ToString("N"));
        readonly string report, xsd;
        readonly DataSet data = new DataSet();

        public CMainDispatchTests()
        {
            Directory.CreateDirectory(folder);
            report = Path.Combine(folder, "Documenti.rpt");
            xsd = Path.Combine(folder, "Documenti.xsd");
            // The report starts with the landscape keyword, and the orientation test rewrites it
            // before dispatching.
            WriteReport("ORIZZONTALE");
            DataTable t = data.Tables.Add("Documenti");
            t.Columns.Add("Numero", typeof(int));
            t.Columns.Add("Descrizione", typeof(string));
            t.Rows.Add(1, "Fattura Rossi");
            t.Rows.Add(2, "Contratto");
            // The schema comes from the same DataSet the tests pass in, so its table and columns
            // match the report's Documenti table.
            data.WriteXmlSchema(xsd);
        }

        public void Dispose()
        {
            Directory.Delete(folder, true);
        }

        void WriteReport(string keywords)
        {
            // The main report and the subreport carry the same table with a stale File Path, so
            // the save-as test can tell whether each one was repointed.
            const string table = "<Table Name='Documenti' Location='Documenti'><Property Name='File Path' Value='C:\\old\\Documenti.xsd'/></Table>";
            // Keywords are spliced into the attribute unescaped, so callers pass plain words
            // without quotes.
            File.WriteAllText(report, "<Report Name='Documenti' Keywords='" + keywords + "'>" + table + "<Subreport Name='Righe'>" + table + "</Subreport></Report>");
        }

        CMainDispatch Dispatch()
        {
            // The export name has no extension, so the dispatch has to supply one; the blank
            // save-as name and printer are what the tests override.
            return new CMainDispatch
            {
                sTitoloAnteprima = "Elenco documenti",
                sNomeFileReport = report,
                sNomeFileXSD = xsd,
                sNomeFileExport = Path.Combine(folder, "Documenti"),
                sSalvaReportAS = "",
                sDefaultPrinter = ""
            };
        }

        /// <summary>Runs act on the first open form that fits, once, from the modal loop that shows it.</summary>
        static T WhenShown<T>(Func<Form, bool> fits, Func<Form, T> act, Func<T> run)
        {
            // Declared before it is assigned so that the lambda can refer to itself when it
            // unsubscribes.
            EventHandler idle = null;
            idle = (s, e) =>
            {
                // Idle fires repeatedly while the modal loop runs; until a visible matching form
                // exists, the handler returns and waits for the next Idle.
                Form f = Application.OpenForms.Cast<Form>().FirstOrDefault(x => x.Visible && fits(x));
                if (f == null) return;
                // Unsubscribing before act runs keeps act from running twice, since closing the
                // form can raise further Idle events.
                Application.Idle -= idle;
                act(f);
            };
            Application.Idle += idle;
            // run blocks inside the modal loop where Idle fires; the finally removes the handler
            // even if no form ever matched, so it cannot carry over into later tests.
            try { return run(); }
            finally { Application.Idle -= idle; }
        }

        static Control Find(Control parent, Func<Control, bool> fits)
        {
            // Depth-first and pre-order: a control is tested before its children, the first match
            // in Controls order wins, and null means none matched.
            foreach (Control c in parent.Controls)
            {
                if (fits(c)) return c;
                Control inner = Find(c, fits);
                if (inner != null) return inner;
            }
            return null;
        }

        [Fact]
        public void Preview_ShowsBoundRowsUnderTitle_AndEsciClosesIt()
        {
            string title = null;
            int rows = -1;
            string sError = "";
            using (CMainDispatch d = Dispatch())
            {
                // The form is read before Esci is clicked, because the click closes it and ends
                // the modal loop that ShowReportFromDataSet is waiting in.
                bool ok = WhenShown(f => f is FrmAnteprima, f =>
                {
                    title = f.Text;
                    // A DataGridView counts its blank new row when user-added rows are allowed, so
                    // a count of 2 also requires that the grid shows none.
                    rows = ((DataGridView)Find(f, c => c is DataGridView)).Rows.Count;
                    ((Button)Find(f, c => c.Text == "Esci")).PerformClick();
                    return true;
                }, () => d.ShowReportFromDataSet(data, ref sError));
                Assert.True(ok, sError);
            }
            Assert.Equal("Elenco documenti", title);
            Assert.Equal(2, rows);
        }

        /// <summary>
        /// Each row gives the format code, the extension the file must end with and the text it
        /// must start with; XLS and XLD share an output, as do DOC and RTF.
        /// </summary>
        [Theory]
        [InlineData("PDF", ".pdf", "%PDF")]
        [InlineData("XLS", ".xls", "\xD0\xCF\x11\xE0")]
        [InlineData("XLD", ".xls", "\xD0\xCF\x11\xE0")]
        [InlineData("DOC", ".doc", "{\\rtf")]
        [InlineData("RTF", ".rtf", "{\\rtf")]
        [InlineData("XML", ".xml", "<?xml")]
        public void Export_WritesBoundDataInFormat_ReplacingTheGivenExtension(string format, string extension, string head)
        {
            string sError = "";
            using (CMainDispatch d = Dispatch())
            {
                // The .txt extension must be replaced, and the out subfolder does not exist yet,
                // so the export also has to create it.
                d.sNomeFileExport = Path.Combine(folder, "out", "Documenti.txt");
                Assert.True(d.ShowReportFromDataSet(data, ref sError, true, false, false, true, format, false), sError);
                string file = Path.Combine(folder, "out", "Documenti" + extension);
                // The property is rewritten in place to the path that was actually written.
                Assert.Equal(file, d.sNomeFileExport);
                Assert.StartsWith(head, Encoding.GetEncoding(28591).GetString(File.ReadAllBytes(file)));
            }
        }

        [Theory]
        [InlineData(" orizzontale ", "842 595")]
        [InlineData("verticale", "595 842")]
        public void Export_PageOrientationFollowsTheReportKeywords(string keywords, string mediaBox)
        {
            // The padded, lower-case keyword still has to give the landscape page.
            WriteReport(keywords);
            string sError = "";
            using (CMainDispatch d = Dispatch())
                Assert.True(d.ShowReportFromDataSet(data, ref sError, true, false, false, true, "PDF", false), sError);
            // MediaBox lists the lower-left and then the upper-right corner, so width comes before
            // height and the wider page is the landscape one.
            Assert.Contains("/MediaBox[0 0 " + mediaBox + "]", Encoding.ASCII.GetString(File.ReadAllBytes(Path.Combine(folder, "Documenti.pdf"))));
        }

        [Fact]
        public void SaveAs_RepointsReportAndSubreportTablesToTheXsd()
        {
            // The nuova folder does not exist yet, so saving the copy must create it.
            string copy = Path.Combine(folder, "nuova", "Documenti_xsd.rpt");
            string sError = "";
            using (CMainDispatch d = Dispatch())
            {
                d.sSalvaReportAS = copy;
                Assert.True(d.ShowReportFromDataSet(data, ref sError, true, false, true, true, "XML", false), sError);
            }
            Assert.Equal("", sError);
            // Collects every File Path property in document order, main report first and then
            // subreport, so the expected pair checks both.
            var paths = XDocument.Load(copy).Descendants("Property").Where(p => (string)p.Attribute("Name") == "File Path").Select(p => (string)p.Attribute("Value")).ToList();
            Assert.Equal(new[] { xsd, xsd }, paths);
        }

        [Fact]
        public void NamesWithoutFolder_AreWrittenBesideTheAssembly()
        {
            // Relative names must land beside the assembly, outside the temp folder, so the
            // finally deletes them by hand.
            string here = Path.GetDirectoryName(typeof(CMainDispatch).Assembly.Location);
            string name = "evdelor-" + Guid.NewGuid().ToString("N");
            string sError = "";
            try
            {
                using (CMainDispatch d = Dispatch())
                {
                    d.sSalvaReportAS = name + ".rpt";
                    d.sNomeFileExport = name;
                    Assert.True(d.ShowReportFromDataSet(data, ref sError, true, false, true, true, "XML", false), sError);
                }
                Assert.Equal("", sError);
                Assert.True(File.Exists(Path.Combine(here, name + ".rpt")));
                Assert.True(File.Exists(Path.Combine(here, name + ".xml")));
            }
            finally
            {
                File.Delete(Path.Combine(here, name + ".rpt"));
                File.Delete(Path.Combine(here, name + ".xml"));
            }
        }

        [Fact]
        public void Print_OpensThePrinterDialog()
        {
            bool shown = false;
            string sError = "";
            using (CMainDispatch d = Dispatch())
            {
                d.sDefaultPrinter = "Ufficio";
                // The print dialog belongs to no class of this project, so it is recognised by a
                // control reading Print to file once its & mnemonic marker is removed.
                bool ok = WhenShown(f => Find(f, c => c.Text.Replace("&", "") == "Print to file") != null, f =>
                {
                    shown = true;
                    // Setting DialogResult on a modal form closes it, which ends the dialog so the
                    // dispatch call can return.
                    f.DialogResult = DialogResult.Cancel;
                    return true;
                }, () => d.ShowReportFromDataSet(data, ref sError, true, false, false, false));
                // Cancelling the printer dialog still counts as success.
                Assert.True(ok, sError);
            }
            Assert.True(shown);
        }

        [Fact]
        public void Print_WithoutPrinter_Fails()
        {
            string sError = "";
            using (CMainDispatch d = Dispatch())
            {
                // A printer name made only of spaces must count as no printer.
                d.sDefaultPrinter = "  ";
                Assert.False(d.ShowReportFromDataSet(data, ref sError, true, false, false, false));
            }
            Assert.StartsWith("ATTENZIONE: Nessuna Stampante definita", sError);
        }

        [Fact]
        public void ReportThatDoesNotExist_FailsWithItsName()
        {
            string missing = Path.Combine(folder, "manca.rpt");
            string sError = "";
            using (CMainDispatch d = Dispatch())
            {
                d.sNomeFileReport = missing;
                Assert.False(d.ShowReportFromDataSet(data, ref sError));
            }
            Assert.Equal("Il File rpt: " + missing + " non esiste.", sError);
        }

        [Fact]
        public void BadRequests_FailBeforeAnythingIsWritten()
        {
            string sError = "";
            using (CMainDispatch d = Dispatch())
            {
                // The three calls fail on different checks: an unknown format, a missing schema,
                // then a save-as request without a new name.
                Assert.False(d.ShowReportFromDataSet(data, ref sError, true, false, false, true, "TXT", false));
                Assert.StartsWith("La tipologia documento", sError);
                d.sNomeFileXSD = Path.Combine(folder, "manca.xsd");
                Assert.False(d.ShowReportFromDataSet(data, ref sError, true, false, false, true, "PDF", false));
                Assert.Contains("manca.xsd non esiste", sError);
                d.sNomeFileXSD = xsd;
                // With the schema restored, this call differs from a plain PDF export only in its
                // fifth argument, and it fails because sSalvaReportAS is still blank.
                Assert.False(d.ShowReportFromDataSet(data, ref sError, true, false, true, true, "PDF", false));
                Assert.Contains("non è stato fornito il nuovo nome", sError);
            }
            // Only the two files the constructor wrote remain, which shows every failure stopped
            // before any output was written.
            Assert.Equal(new[] { "Documenti.rpt", "Documenti.xsd" }, Directory.GetFiles(folder).Select(Path.GetFileName).OrderBy(n => n));
        }
    }
}
