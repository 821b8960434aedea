/*
 * Shows a Crystal Reports document in a modal preview window and sends it to a named printer. A
 * caller sets sPrinterName, sTitoloAnteprima and bOrizzontale, then calls Avvia_Anteprima, which
 * titles the form, applies margins, binds the report to the viewer and opens the dialog. The
 * form's Load handler then resizes the viewer for landscape and refreshes it. The print button
 * reads the report back from the viewer, reapplies margins and prints it. ImpostaMargini sets each
 * page margin to the wider of a fixed floor and the target printer's default margin.
 */
using System;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;
using CrystalDecisions.Shared;
using CrystalDecisions.Windows.Forms;

namespace EvdeLor
{
    public partial class FrmAnteprima : Form
    {
        /// <summary>
        /// The printer used both for the margin lookup and as the print target; Stampa refuses to
        /// print while it is null or empty.
        /// </summary>
        private string _PrinterName;
        public string sPrinterName
        {
            get => _PrinterName;
            set => _PrinterName = value;
        }

        private string _TitoloAnteprima;
        public string sTitoloAnteprima
        {
            get => this._TitoloAnteprima;
            set => this._TitoloAnteprima = value;
        }

        /// <summary>
        /// Read only in the Load handler, so it must be set before Avvia_Anteprima opens the
        /// dialog.
        /// </summary>
        private bool _Orizzontale;
        public bool bOrizzontale
        {
            get => this._Orizzontale;
            set => this._Orizzontale = value;
        }

        public FrmAnteprima()
        {
            InitializeComponent();
        }

        private void FrmAnteprima_Load(object sender, EventArgs e)
        {
            if (bOrizzontale)
            {
                // Leaves room for the buttons below the viewer: for a 600-pixel-tall form and
                // 28-pixel buttons, the viewer gets 600 - 84 = 516 pixels.
                rptViewer.Height = this.Height - CmdStampa.Height * 3;
                rptViewer.Width = this.Width;
            }

            // Renders the report that Avvia_Anteprima assigned before the dialog opened.
            rptViewer.RefreshReport();
        }

        private void cmdEsci_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        public void Avvia_Anteprima(ReportDocument RptReport)
        {
            try
            {
                // A null, empty or whitespace-only title falls back to the fixed caption.
                this.Text = (_TitoloAnteprima ?? "").Trim() == "" ? "Anteprima di Stampa" : _TitoloAnteprima;
                Cursor = Cursors.Default;

                //Viene modificato il margine di stampa se troppo stretto!
                ImpostaMargini(RptReport, sPrinterName);

                // The viewer's ReportSource is also where Stampa later reads the report from.
                rptViewer.ReportSource = RptReport;
                try
                {
                }
                catch (Exception ex)
                {
                }
                rptViewer.Refresh();
                // Blocks until the form closes, and the Load handler runs during this call.
                ShowDialog();

            }
            catch (Exception ex)
            {
                MessageBox.Show("ATTENZIONE: Errore imprevisto in fase di avvio anteprima: " + ex.Message, "Anteprima di Stampa", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            finally
            {
            }
        }

        private void CmdStampa_Click(object sender, EventArgs e)
        {
            Stampa();
        }

        private void Stampa()
        {
            ReportDocument RptReport = null;
            try
            {
                if (string.IsNullOrEmpty(sPrinterName))
                {
                    MessageBox.Show("Stampante non definita. Prima di procedere, selezionare la stampante.", "Anteprima di Stampa", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }

                Cursor = Cursors.WaitCursor;
                // Relies on Avvia_Anteprima having set a ReportDocument as the viewer's source.
                RptReport = (ReportDocument)rptViewer.ReportSource;
                //Viene modificato il margine di stampa se troppo stretto!
                ImpostaMargini(RptReport, sPrinterName);

                // Margins have just been worked out for sPrinterName, and the same name now
                // becomes the report's target printer.
                PrintOptions printOps = RptReport.PrintOptions;
                printOps.PrinterName = sPrinterName;
                // Prints one uncollated copy.
                RptReport.PrintToPrinter(1, false, 0, 0);
                Cursor = Cursors.Default;

            }
            catch (Exception EX)
            {
                Cursor = Cursors.Default;
                MessageBox.Show("Errore Imprevisto in fase di stampa: " + EX.Message);
            }
            finally
            {
                RptReport = null;
            }
        }

        /// <summary>
        /// Modifica il margine di stampa se troppo stretto
        /// </summary>
        /// <param name="sPrintName">Stampante da utilizzare</param>
        public void ImpostaMargini(ReportDocument RptReport, string sPrintName, System.Drawing.Printing.PrinterSettings NewDocumentToPrint = null)
        {
            PageMargins pgMargins;
            pgMargins = new PageMargins();
            pgMargins.leftMargin = 250;
            pgMargins.rightMargin = 250;
            pgMargins.topMargin = 250;
            pgMargins.bottomMargin = 292;

            // A fresh PrinterSettings starts on the system default printer.
            if (NewDocumentToPrint == null)
                NewDocumentToPrint = new System.Drawing.Printing.PrinterSettings();                        

            try
            {
                // A blank or whitespace-only name falls back to the default printer's name.
                if (string.IsNullOrEmpty(sPrintName) || string.IsNullOrEmpty(sPrintName.Trim()))
                {
                    System.Drawing.Printing.PrinterSettings PrintDoc = new System.Drawing.Printing.PrinterSettings();
                    sPrintName = PrintDoc.PrinterName;
                }

                // If there is still no name, the printer lookup is skipped and only the floor
                // margins are applied.
                if (!string.IsNullOrEmpty(sPrintName.Trim()))
                {
                    var sOldPrinterName = NewDocumentToPrint.PrinterName;
                    try
                    {
                        // The case-insensitive comparison avoids reassigning the same printer.
                        if (NewDocumentToPrint.PrinterName.ToLower() != sPrintName.ToLower())
                        {
                            NewDocumentToPrint.PrinterName = sPrintName;
                        }
                    }
                    catch (Exception ex)
                    {
                    }

                    // An unknown printer name leaves the settings invalid, so the earlier printer
                    // is restored and its defaults are used instead.
                    if (!NewDocumentToPrint.IsValid)
                        NewDocumentToPrint.PrinterName = sOldPrinterName;

                    // Each margin is the larger of the printer's default margin, turned from
                    // hundredths of an inch into the report's twips (x 14.4), and the floor set
                    // above. For example, a default left of 10 (144 twips) keeps 250, and a
                    // default of 100 (1440 twips) replaces it.
                    var prnMargins = NewDocumentToPrint.DefaultPageSettings.Margins;
                    pgMargins.leftMargin = Math.Max(pgMargins.leftMargin, prnMargins.Left * 144 / 10);
                    pgMargins.rightMargin = Math.Max(pgMargins.rightMargin, prnMargins.Right * 144 / 10);
                    pgMargins.topMargin = Math.Max(pgMargins.topMargin, prnMargins.Top * 144 / 10);
                    pgMargins.bottomMargin = Math.Max(pgMargins.bottomMargin, prnMargins.Bottom * 144 / 10);
                }

                // Runs whether or not the printer's default margins were read.
                RptReport.PrintOptions.ApplyPageMargins(pgMargins);

            }
            catch (Exception ex)
            {
            }
        }
    }
}
