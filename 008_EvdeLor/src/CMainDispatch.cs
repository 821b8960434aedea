/*
 * Produces a Crystal Reports document from a caller's DataSet for COM clients. The caller sets the
 * file-name, printer and title properties first. ShowReportFromDataSet then loads the .rpt, can
 * repoint its tables and subreports to an XSD schema and save that rewired copy, binds the
 * DataSet, and sends the result to a preview window, a disk export or a printer. Failures come
 * back as false with a message in the ref sError rather than as exceptions. The loaded
 * ReportDocument stays in a field after the call and is closed when the next call loads a new one
 * or when Dispose runs.
 */
using System;
using System.IO;
using System.Data;
using System.Data.Sql;
using System.Data.SqlClient;
using System.Linq;
using CrystalDecisions.CrystalReports.Engine;
using CrystalDecisions.Shared;
using CrystalDecisions.Windows.Forms;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Diagnostics;
using System.Reflection;

namespace EvdeLor
{
    /// <summary>
    /// ClassInterfaceType.None exposes no generated class interface, so COM clients reach the
    /// object only through CMainDispatch_Interface; the fixed Guid keeps the class identifier
    /// stable across builds.
    /// </summary>
    [ComSourceInterfaces(typeof(CMainDispatch_Events))]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("7D726F3F-E20B-41A8-AEA3-EFAE1AB24C58")]
    public class CMainDispatch : CMainDispatch_Interface, IDisposable
    {
        #region "Definizione Prorietà Variabili"
        /// <summary>
        /// These backing fields start as null; the "" checks in ShowReportFromDataSet do not catch
        /// null, so a null report name is caught by the File.Exists test instead.
        /// </summary>
        string _TitoloAnteprima;
        string _NomeFileExport;
        string _DefaultPrinter;
        string _NomeFileReport;
        string _NomeFileXSD;
        string _SalvaReportAS;
        #endregion


        /// <summary>
        /// COM activation needs a public parameterless constructor; all configuration arrives
        /// afterwards through the properties.
        /// </summary>
        public CMainDispatch() { }

        /// <summary>
        /// Salva il file con il nome del report con le connessioni agiornate, se richiesto
        /// </summary>
        public string sSalvaReportAS
        {
            get { return _SalvaReportAS; }
            set { _SalvaReportAS = value; }
        }

        /// <summary>
        /// Nome del File XSD del modello di tabelle su cui instradare le connessioni
        /// </summary>
        public string sNomeFileXSD
        {
            get { return _NomeFileXSD; }
            set { _NomeFileXSD = value; }
        }

        /// <summary>
        /// Titolo della finestra di anteprima
        /// </summary>
        public string sTitoloAnteprima
        {
            get { return _TitoloAnteprima; }
            set { _TitoloAnteprima = value; }
        }

        /// <summary>
        /// Nome del File del report (rpt)
        /// </summary>
        public string sNomeFileReport
        {
            get { return _NomeFileReport; }
            set { _NomeFileReport = value; }
        }

        /// <summary>
        /// Nome del File di destinazione nel caso di esportazione documento. In caso di assenza raccimola Nome fileReport + Nome del report
        /// </summary>
        public string sNomeFileExport
        {
            get { return _NomeFileExport; }
            set { _NomeFileExport = value; }
        }

        /// <summary>
        /// Stampante di Default
        /// </summary>
        public string sDefaultPrinter
        {
            get { return _DefaultPrinter; }
            set { _DefaultPrinter = value; }
        }

        /// <summary>
        /// Mostra il Report a partire da un dataSet di origine
        /// </summary>
        /// <returns>Successo o Insuccesso</returns>
        public bool ShowReportFromDataSet(DataSet DsReport,
                                          ref string sError,
                                          Boolean AggiornaConnessioneTabelle = true,
                                          Boolean bAnteprima = true,
                                          Boolean bSaveAS = false,
                                          Boolean bExport = false,
                                          string sExportTO = "PDF",
                                          bool bOpenFile=true)
        {
            try
            {
                // The report name is checked first because every later step works on the loaded
                // document.
                if (_NomeFileReport == "")
                {
                    sError = "Nome Report non impostato";
                    return false;
                }
                if (!File.Exists(_NomeFileReport))
                {
                    sError = "Il File rpt: {0} non esiste.".Replace("{0}", _NomeFileReport);
                    return false;
                }

                //*** Carico il report ***/
                try
                {
                    // Any document kept from a previous call is closed before the new one is
                    // loaded, so one instance can be reused for several reports.
                    CloseReport();
                    crReportDocument = new ReportDocument();
                    crReportDocument.Load(_NomeFileReport);
                }
                catch (Exception ex)
                {
                    sError = "Errore imprevisto in fase di caricamento del report: {0} - ".Replace("{0}", _NomeFileReport) + ex.Message;
                    return false;
                }

                //*** Aggiornamento Tabelle ***/
                String strPath;
                // Rewiring happens before SetDataSource so the tables already point at the schema
                // the DataSet is meant to match.
                if (AggiornaConnessioneTabelle)
                {
                    if (_NomeFileXSD == "")
                    {
                        sError = "E' stato richiesto l'aggiornamento dei connessioni tabelle, ma non è stato fornito il file XSD di modello.";
                        return false;
                    }
                    if (!File.Exists(_NomeFileXSD))
                    {
                        sError = "E' stato richiesto l'aggiornamento dei connessioni tabelle, ma il File XSD modello: {0} non esiste.".Replace("{0}", _NomeFileXSD);
                        return false;
                    }
                    ConnettiTabelleXSD(crReportDocument, _NomeFileXSD);
                    // Subreports carry their own table connections, so each one is repointed
                    // separately with the same XSD.
                    if (crReportDocument.Subreports.Count > 0)
                    {
                        foreach (ReportDocument srpt in crReportDocument.Subreports)
                        {
                            ConnettiTabelleXSD(srpt, _NomeFileXSD);
                        }
                    }
                    // Saving the rewired report is only reachable when connection updating was
                    // requested; with AggiornaConnessioneTabelle false, bSaveAS is ignored.
                    if (bSaveAS)
                    {
                        if (sSalvaReportAS == "")
                        {
                            sError = "E' stato richiesto il salvataggio del report aggiornato, ma non è stato fornito il nuovo nome.";
                            return false;
                        }
                        strPath = Path.GetDirectoryName(sSalvaReportAS);
                        // When sSalvaReportAS has no directory part, the report is saved in the
                        // assembly's folder.
                        if (strPath == "") strPath = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);

                        // The target folder is created on demand, so a name such as "out\\new.rpt"
                        // works even when "out" does not yet exist.
                        if (!Directory.Exists(strPath))
                        {
                            Directory.CreateDirectory(strPath);
                        }
                        try
                        {
                            crReportDocument.SaveAs(Path.Combine(strPath, Path.GetFileName(sSalvaReportAS)));
                        }
                        catch (Exception ex)
                        {
                            sError = "Erroe in fase di salvataggio del report aggiornato: {0}".Replace("{0}", sSalvaReportAS);
                        }

                    } //bSaveAs
                }

                /***   Assegnazione Origine Dati ***/
                try
                {
                    // The DataSet is bound after any rewiring; a binding failure stops the method
                    // before anything is shown, exported or printed.
                    crReportDocument.SetDataSource(DsReport);
                }
                catch (Exception ex)
                {
                    sError = "Errore Imprevisto in fase di assegnazione origine dai al report: " + ex.Message;
                    return false;
                }

                /*** Esecuzione */
                Boolean bOrizzontale = false;
                var sInfo = crReportDocument.SummaryInfo;
                if (sInfo != null)
                {
                    if (sInfo.KeywordsInReport != null)
                    {
                        // The report's keywords switch it to landscape when they equal ORIZZONTALE
                        // after trimming and upper-casing, so " orizzontale " also matches; the
                        // flag is passed on to the preview window.
                        if (sInfo.KeywordsInReport.ToString().Trim().ToUpper() == "ORIZZONTALE")
                        {
                            if (crReportDocument.PrintOptions != null)
                            {
                                var POpt = crReportDocument.PrintOptions;
                                POpt.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Landscape;
                                POpt = null;
                                bOrizzontale = true;
                            }
                        }
                    }
                }
                sInfo = null;

                // Output modes are exclusive in this order: preview wins over export, export over
                // printing. Because bAnteprima defaults to true, a caller must pass false to
                // export or print.
                if (bAnteprima)
                {
                    FrmAnteprima pvw = new FrmAnteprima();
                    pvw.sPrinterName = sDefaultPrinter;
                    pvw.bOrizzontale = bOrizzontale;
                    pvw.sTitoloAnteprima = sTitoloAnteprima;
                    pvw.Avvia_Anteprima(crReportDocument);
                    // The preview form is disposed as soon as Avvia_Anteprima returns.
                    pvw.Dispose();
                    pvw = null;
                }
                else if (bExport)
                {
                    string estfile = "";
                    // With no export name, the report's own path without extension is used:
                    // "C:\\r\\fatture.rpt" becomes "C:\\r\\fatture", and ".pdf" is added below.
                    if (string.IsNullOrEmpty(sNomeFileExport))
                    {
                        sNomeFileExport = Path.Combine(Path.GetDirectoryName(sNomeFileReport), Path.GetFileNameWithoutExtension(sNomeFileReport));
                    }
                    else
                    {
                        strPath = Path.GetDirectoryName(sNomeFileExport);
                        if (strPath == "") strPath = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);
                        if (!Directory.Exists(strPath))
                        {
                            Directory.CreateDirectory(strPath);
                        }
                        // The extension is stripped and replaced below, and the property itself is
                        // overwritten. A stored "out.pdf" reused on a later call therefore becomes
                        // "out" and then "out.pdf" again rather than "out.pdf.pdf".
                        sNomeFileExport = Path.Combine(strPath, Path.GetFileNameWithoutExtension(sNomeFileExport));
                    }
                    // This switch only chooses the extension and rejects unknown types before any
                    // export option is touched; XLD and XLS both give ".xls" but get different
                    // formats below.
                    switch (sExportTO.ToUpper())
                    {
                        case "PDF":
                            estfile = ".pdf";
                            break;
                        case "XLD":
                            estfile = ".xls";
                            break;
                        case "XLS":
                            estfile = ".xls";
                            break;
                        case "DOC":
                            estfile = ".doc";
                            break;
                        case "XML":
                            estfile = ".xml";
                            break;
                        case "RTF":
                            estfile = ".rtf";
                            break;
                        default:
                            sError = "La tipologia documento per l'esportazione non è stata definita. Esportazione annullata.";
                            return false;
                    }
                    sNomeFileExport += estfile;


                    DiskFileDestinationOptions _diskOpts = new DiskFileDestinationOptions();
                    ExportOptions _exportOpts = crReportDocument.ExportOptions;
                    _diskOpts.DiskFileName = sNomeFileExport;
                    _exportOpts.DestinationOptions = _diskOpts;
                    _exportOpts.ExportDestinationType = ExportDestinationType.DiskFile;

                    // Export types were already validated above, so the default branch here is
                    // never reached.
                    switch (sExportTO.ToUpper())
                    {
                        case "PDF":
                            _exportOpts.ExportFormatType = ExportFormatType.PortableDocFormat;
                            break;
                        case "XLD":
                            _exportOpts.ExportFormatType = ExportFormatType.ExcelRecord;
                            break;
                        case "XLS":
                            _exportOpts.ExportFormatType = ExportFormatType.Excel;
                            break;
                        case "DOC":
                            _exportOpts.ExportFormatType = ExportFormatType.WordForWindows;
                            break;
                        case "XML":
                            _exportOpts.ExportFormatType = ExportFormatType.Xml;
                            break;
                        case "RTF":
                            _exportOpts.ExportFormatType = ExportFormatType.RichText;
                            break;
                        default:
                            _exportOpts.ExportFormatType = ExportFormatType.PortableDocFormat;
                            break;
                    }

                    Boolean bExportOk = false;

                    try
                    {
                        crReportDocument.Export();
                        bExportOk = true;
                    }
                    catch (Exception ex)
                    {
                        sError = "ATTENZIONE: Errore in fase di esportazione del File: {0}\n\r".Replace("{0}", sNomeFileExport) + ex.Message;
                        return false;
                    }
                    // Opening happens only after a successful export, because a failed export has
                    // already returned.
                    if (bOpenFile)
                    {
                        // The file is opened with its shell association (xdg-open on Linux, where Mono
                        // hands no data file to the desktop), and only when it exists after the export.
                        if (File.Exists(sNomeFileExport))
                        {
                            if (Environment.OSVersion.Platform == PlatformID.Unix) Process.Start("xdg-open", "\"" + sNomeFileExport + "\"");
                            else Process.Start(sNomeFileExport);
                        }
                    }
                }
                else
                {
                    // Printing needs an explicit printer name; blank or whitespace-only names stop
                    // here with an error.
                    if (string.IsNullOrWhiteSpace(_DefaultPrinter))
                    {
                        sError = "ATTENZIONE: Nessuna Stampante definita, impossibile procedere con la stampa";
                        return false;
                    }

                    try
                    {
                        CrystalReportViewer crvw = new CrystalReportViewer();
                        crvw.ReportSource = crReportDocument;

                        crReportDocument.PrintOptions.PrinterName = sDefaultPrinter;
                        // Prints one copy, uncollated; start and end page 0 ask Crystal for the
                        // whole report.
                        crReportDocument.PrintToPrinter(1, false, 0, 0);
                        crvw = null;
                    }
                    catch (Exception ex)
                    {
                        sError = "Errore Imprevisto in fase di stampa: " + ex.Message;
                        return false;
                    }
                }
                return true;

            }
            catch (Exception ex)
            {
                // The outer catch turns any exception not handled by the inner blocks into a false
                // result with a message.
                sError = "Errore Imprevisto in fase di ShowReportFromDataSet: " + ex.Message;
                return false;
            }
        }

        #region "Metodi Specifici Crystal Report"
        /// <summary>
        /// Redirige le connessioni delle tabelle su un nuovo xsd passato come parametro
        /// </summary>
        private void ConnettiTabelleXSD(ReportDocument rpt, String sXSDFile)
        {
            //Aggiorno la Connessioni delle origini dati (datasource)
            foreach (IConnectionInfo ConnInfo in rpt.DataSourceConnections)
            {
                // Every data-source connection is pointed at the XSD file, with "Prova" as the
                // database name, integrated security off and an empty user and password.
                ConnInfo.SetConnection(sXSDFile, "Prova", false);
                ConnInfo.SetLogon("", "");
            }

            //Aggiorno le connessioni delle tabelle
            Tables tabelle = rpt.Database.Tables;
            foreach (Table tabella in tabelle)
            {
                TableLogOnInfo logInfo = tabella.LogOnInfo;
                ConnectionInfo connInfo = logInfo.ConnectionInfo;
                // Only the logon property named FILE PATH (matched case-insensitively after
                // trimming) is replaced with the XSD path; other properties keep their values.
                foreach (NameValuePair2 prop in connInfo.LogonProperties)
                {
                    if (prop.Name.ToString().Trim().ToUpper() == "FILE PATH") prop.Value = sXSDFile;
                }
                tabella.LogOnInfo.ConnectionInfo = connInfo;
                // The edited logon info is applied to the table, and then TableName is reset to
                // the table's Location.
                tabella.ApplyLogOnInfo(logInfo);
                tabella.LogOnInfo.TableName = tabella.Location;
            }
            tabelle = null;
        }


        /// <summary>
        /// Builds a column-major array sized [columns, rows]: a table with 3 columns and 2 rows
        /// gives a [3,2] array whose element [1,0] is row 0, column 1.
        /// </summary>
        private object[,] ToArrayData(DataTable data)
        {
            object[,] dataToPrint = (Array.CreateInstance(typeof(object), data.Columns.Count, data.Rows.Count) as
            object[,]);
            for (int i = 0; i < data.Columns.Count; i++)
            {
                for (int ii = 0; ii < data.Rows.Count; ii++)
                    dataToPrint[i, ii] = data.Rows[ii][i];
            }
            return dataToPrint;
        }

        #region "Chiusura del Report"
        /// <summary>
        /// Implementazione Interfaccia IDisposable
        /// </summary>
        public void Dispose()
        {
            // Dispose closes and disposes the current document through the same path that reloads
            // use, with disposal requested.
            CloseReport(true);
        }
        /// <summary>
        /// Chiude il Report eventualmente aperto
        /// </summary>
        private void CloseReport(Boolean bDispose = false)
        {
            // Any exception from Close or Dispose is swallowed, and the finally block always
            // clears the field, so a later load starts from null.
            try
            {
                if (crReportDocument != null)
                {
                    crReportDocument.Close();
                }
                if (bDispose) crReportDocument.Dispose();
            }
            catch (Exception ex) { }
            finally
            {
                crReportDocument = null;
            }
        }
        #endregion "Chiusura del Report"

        #endregion "Metodi Specifici Crystal Report"

        #region "Oggetti Privati"
        /// <summary>
        /// Holds the report loaded by the last ShowReportFromDataSet call until the next load or
        /// Dispose releases it.
        /// </summary>
        ReportDocument crReportDocument = null;
        #endregion
    }
}
