// Example host of 008_EvdeLor: does what the program that calls CMainDispatch does. It creates CMainDispatch,
// sets its properties, hands in a DataSet and calls ShowReportFromDataSet.
// Usage: EvdeLorHost.exe [anteprima | salva | stampa | PDF | XLS | XLD | DOC | XML | RTF] [output folder] [printer]
using System;
using System.Data;
using System.IO;
using EvdeLor;

namespace EvdeLorHost
{
    static class Program
    {
        [STAThread]
        static int Main(string[] args)
        {
            // The job is upper-cased, so "pdf" and "PDF" match; with no argument it is ANTEPRIMA.
            string job = args.Length > 0 ? args[0].ToUpper() : "ANTEPRIMA";
            string here = AppDomain.CurrentDomain.BaseDirectory;
            string output = args.Length > 1 ? args[1] : Path.Combine(here, "output");

            var ds = new DataSet();
            ds.ReadXmlSchema(Path.Combine(here, "Documenti.xsd"));
            DataTable documenti = ds.Tables["Documenti"];
            // Each Rows.Add gives four values in the column order of the Documenti table read from
            // Documenti.xsd. A schema without that table leaves documenti null, and a mismatch in
            // count or type throws here.
            documenti.Rows.Add(1, new DateTime(2026, 1, 15), "Fattura fornitore Rossi", 1250.50m);
            documenti.Rows.Add(2, new DateTime(2026, 2, 3), "Contratto di manutenzione", 480m);
            documenti.Rows.Add(3, new DateTime(2026, 3, 21), "Nota di credito", -75.20m);

            var dispatch = new CMainDispatch
            {
                sTitoloAnteprima = "Elenco documenti",
                sNomeFileReport = Path.Combine(here, "Documenti.rpt"),
                sNomeFileXSD = Path.Combine(here, "Documenti.xsd"),
                sSalvaReportAS = Path.Combine(output, "Documenti_xsd.rpt"),
                sNomeFileExport = Path.Combine(output, "Documenti"),
                sDefaultPrinter = args.Length > 2 ? args[2] : ""
            };
            string sError = "";
            // The flags follow the job. STAMPA gives no preview, save or export, and SALVA gives
            // preview, save and export with sExportTO "SALVA". PDF gives export only, with
            // sExportTO "PDF". ANTEPRIMA also sets bExport and passes "ANTEPRIMA" as sExportTO.
            bool ok = dispatch.ShowReportFromDataSet(ds, ref sError,
                AggiornaConnessioneTabelle: true,
                bAnteprima: job == "ANTEPRIMA" || job == "SALVA",
                bSaveAS: job == "SALVA",
                bExport: job != "STAMPA",
                sExportTO: job,
                bOpenFile: true);
            dispatch.Dispose();
            Console.WriteLine(ok ? "OK " + sError : "ERRORE: " + sError);
            return ok ? 0 : 1;
        }
    }
}
