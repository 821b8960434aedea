/*
 * Declares the dual class interface of the PDFUltimate control. It holds its methods, its settable
 * and read-only properties, and two getters that return the BelveTor and ZALVETOPro objects typed
 * as their coclass interfaces. A ComImport interface defaults to dual, so early-bound calls use
 * vtable slots in declaration order, and reordering members would call the wrong slot.
 */
using System;
using System.Runtime.InteropServices;

namespace GaldeZo
{
    /// <summary>
    /// Class interface of PDFUltimateClass (the thumbnail and page viewer): the methods of the coclass,
    /// and the properties that AxPDFUltimate reads and writes. The IID is a fresh GUID, not the
    /// control's own: the files do not hold it.
    /// </summary>
    [ComImport, Guid("8EBAFC40-C821-4A09-8962-8F4F74ED9AE2"), TypeLibType(4304)]
    public interface _PDFUltimate
    {
        [DispId(1610809359)] void SetMinThumbs();
        [DispId(1610809360)] void SetMaxThumbs();
        /// <summary>
        /// Every argument is In/Out by reference, so the control may write back into it. Callers
        /// pass variables, or literals through C#'s COM ref omission.
        /// </summary>
        [DispId(1610809388)] void ImpostazioniThumbs([In(), Out()] ref short iPagesThumbs, [In(), Out()] ref bool bUsaAnteprima, [In(), Out()] ref bool bUsaComandiSpeciali, [In(), Out()] ref bool bUsaTaggaturaAutomatica, [In(), Out()] ref bool bUsaTastieraPerSpostamenti, [In(), Out()] ref bool bMultiSel);
        [DispId(1610809389)] bool LoadFile([In(), Out(), MarshalAs(UnmanagedType.BStr)] ref string sNomeFile, [In(), Out()] ref int hWndForm);
        [DispId(1610809390)] void ResetControl();
        [DispId(1610809391)] void AggiornaStrutturaDoc([In(), Out()] ref short iNumPagSel);
        [DispId(1610809392)] [return: MarshalAs(UnmanagedType.IDispatch)] object GetStrutturaDoc();
        /// <summary>
        /// When the last two arguments are omitted, they take -1 and true from
        /// DefaultParameterValue.
        /// </summary>
        [DispId(1610809393)] bool SelectPage([In(), Out()] ref short iNumPage, [In(), Out()] [Optional(), DefaultParameterValue(((short)(-1)))] ref short iNumQuadrante, [In(), Out()] [Optional(), DefaultParameterValue(true)] ref bool bSingolSel);
        /// <summary>
        /// ref object with UnmanagedType.Struct marshals as a VARIANT, so a boxed int is sent as a
        /// VARIANT holding an int.
        /// </summary>
        [DispId(1610809394)] void RuotaPaginaEx([In(), Out(), MarshalAs(UnmanagedType.Struct)] ref object iGradi);
        [DispId(1610809395)] void EliminaPaginaEx([In(), Out(), MarshalAs(UnmanagedType.Struct)] ref object iNumPagina);
        [DispId(1610809396)] void SelectMultiPage([In(), Out(), MarshalAs(UnmanagedType.BStr)] ref string sLstPage);
        [DispId(1073938445)] bool bMultiSelBelveTor { get; set; }
        [DispId(1745027086)] short GetMinViewerViewer { get; }
        [DispId(1745027085)] short GetWidthViewer { get; }
        [DispId(1745027084)] bool CtrlIsPress { get; set; }
        [DispId(1745027083)] bool ShiftIsPress { get; set; }
        [DispId(1745027082)] short TotPageFile { get; }
        [DispId(1745027081)] short ZoomViewer { get; set; }
        [DispId(1745027080)] short ThumbsWidth { get; set; }
        [DispId(1745027079)] short NumPageThumbs { get; set; }
        [DispId(1745027078)] short FirstPageDoc { get; set; }
        [DispId(1745027077)] short LastPageDoc { get; set; }
        [DispId(1745027076)] PDFStyle ThumbsPosition { get; set; }
        [DispId(1745027075)] bool ThumbsVisible { get; set; }
        [DispId(1745027074)] string Stampante { set; }
        /// <summary>
        /// ObjThumbs is typed as the BelveTor coclass interface, so callers can attach its event
        /// handlers directly.
        /// </summary>
        [DispId(1745027073)] BelveTor ObjThumbs { get; }
        [DispId(1745027072)] ZALVETOPro ObjPDFPro { get; }
    }
}
