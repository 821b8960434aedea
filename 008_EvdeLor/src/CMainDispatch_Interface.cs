/*
 * Declares the late-bound COM surface of the report dispatcher: one method that loads and outputs
 * a report, plus the string properties it reads, each pinned to a fixed dispatch identifier. An
 * empty IDispatch source interface completes the event declaration.
 */
using System;
using System.Runtime.InteropServices;
using System.Data;

namespace EvdeLor
{
    [Guid("45C3D533-EF4E-413C-AF20-8829F7D6E192")]
    public interface CMainDispatch_Interface
    {
        /// <summary>
        /// Fixed DispIds keep the numbers that late-bound clients call stable; the parameter
        /// defaults let COM callers omit the trailing arguments.
        /// </summary>
        [DispId(1)]
        Boolean ShowReportFromDataSet(DataSet DsReport,
                                          ref string sError,
                                          Boolean AggiornaConnessioneTabelle = true,
                                          Boolean bAnteprima = true,
                                          Boolean bSaveAS = false,
                                          Boolean bExport = false,
                                          string sExportTO = "PDF",
                                          Boolean bOpenFile = true);

        [DispId(2)]
        string sSalvaReportAS { get; set; }

        [DispId(3)]
        string sNomeFileXSD { get; set; }

        [DispId(4)]
        string sTitoloAnteprima { get; set; }
                                      
        [DispId(5)]
        string sNomeFileReport { get; set; }

        [DispId(6)]
        string sNomeFileExport { get; set; }

        [DispId(7)]
        string sDefaultPrinter { get; set; }

    }

    /// <summary>
    /// The COM source interface named by CMainDispatch's ComSourceInterfaces. CMainDispatch raises no
    /// events, so it has no members.
    /// </summary>
    [Guid("0B6F2C84-5D1E-4A7B-9C3F-8E21D4A6B790")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface CMainDispatch_Events
    {
    }
}
