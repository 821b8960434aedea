using System;
using System.Runtime.InteropServices;

namespace GaldeZo
{
    /// <summary>
    /// Class interface of TelsaVoClass (the text-capture control): the methods of the coclass, and the
    /// properties that AxTelsaVo reads and writes. The IID is a fresh GUID, not the control's own: the
    /// files do not hold it.
    /// </summary>
    [ComImport, Guid("9805A8B7-1785-473D-AD0C-E36A5A99E398"), TypeLibType(4304)]
    public interface _TelsaVo
    {
        [DispId(1610809346)] void AddColonna([In()] short Da, [In()] short A);
        [DispId(1610809348)] bool OpenPDF([In(), MarshalAs(UnmanagedType.BStr)] string StrPDF, [In()] short Page);
        [DispId(1610809356)] bool AggiungiCampo([In()] float X1, [In()] float Y1, [In()] float X2, [In()] float Y2, [In(), Out(), MarshalAs(UnmanagedType.BStr)] ref string TxtExtracted);
        [DispId(1610809371)] void EvidenziaLbl([In(), Out()] ref float X, [In(), Out()] ref float Y);
        [DispId(1610809372)] [return: MarshalAs(UnmanagedType.Interface)] VBA.Collection GetcollTXT();
        [DispId(1610809373)] void ExtractText();
        [DispId(1610809377)] void DrawRectangle([In()] float lx, [In()] float ly, [In()] float lWidth, [In()] float lHeight);
        [DispId(1610809381)] void ClosePDF();
        [DispId(1745027073)] bool OnlySplit { set; }
        [DispId(1745027072)] bool ShowCampi { get; set; }
    }
}
