/*
 * Binds .NET calls to the control's COM methods: PDF and page loading, zone rectangles given as
 * four floats, text handed back through ref BSTR strings, and two bool options exposed as
 * get_/set_ method pairs. TypeLibType(4304) combines the hidden, dual, nonextensible and
 * dispatchable flags. With no InterfaceType attribute the interface is dual, so early-bound calls
 * go through vtable slots in the order declared here, and DispIds serve only late-bound calls.
 * Reordering, inserting or removing a member shifts every later slot.
 */
using System;
using System.Runtime.InteropServices;

namespace GaldeZo
{
    /// <summary>
    /// Class interface of TDOCRClass (the OCR zone control): the methods of the coclass. The IID is a
    /// fresh GUID, not the control's own: the files do not hold it.
    /// </summary>
    [ComImport, Guid("97F33018-F966-4620-AB6C-8F625903FBB4"), TypeLibType(4304)]
    public interface _TDOCR
    {
        [DispId(1610809357)] void ExecuteCommand([In(), Out()] ref CmdToolbar iValue);
        [DispId(1610809359)] bool LoadPDF([In(), MarshalAs(UnmanagedType.BStr)] string sFilePDF, [In()] short iPage);
        [DispId(1610809360)] bool LoadPage([In()] short iNumPage);
        /// <summary>
        /// iTipoShape and TxtExtracted are in/out, so the values the control leaves in them come
        /// back into the caller's variables.
        /// </summary>
        [DispId(1610809369)] bool AggiungiCampo([In()] float X1, [In()] float Y1, [In()] float X2, [In()] float Y2, [In(), Out()] ref TypeZone iTipoShape, [In(), Out(), MarshalAs(UnmanagedType.BStr)] ref string TxtExtracted);
        [DispId(1610809371)] void AggiungiShape([In(), Out()] ref ShapeZona objShapeZona, [In(), MarshalAs(UnmanagedType.VariantBool)] [Optional(), DefaultParameterValue(true)] bool AddToCollection);
        [DispId(1610809391)] void EvidenziaLbl([In(), Out()] ref float X, [In(), Out()] ref float Y);
        [DispId(1610809392)] void ExtractText();
        [DispId(1610809399)] void DrawRectangle([In()] float lx, [In()] float ly, [In()] float lWidth, [In()] float lHeight);
        [DispId(1610809403)] void ClosePDF();
        /// <summary>
        /// The set_/get_ pair shares one DispId because IDispatch tells a put from a get by its
        /// invoke flag. For a COM type C# may pass a plain value without ref, and the compiler
        /// makes a temporary for it.
        /// </summary>
        [DispId(1745027082)] void set_ShowStatusBar([In(), Out()] ref bool p0);
        [DispId(1745027082)] bool get_ShowStatusBar();
        [DispId(1745027073)] void set_AutoMark([In(), Out()] ref bool p0);
        [DispId(1745027073)] bool get_AutoMark();
        [DispId(1610809409)] void VisIndexZona();
        [DispId(1610809410)] void AssegnaZona([In(), Out()] ref short iIndex, [In(), Out(), MarshalAs(UnmanagedType.VariantBool)] ref bool bCollegata, [In(), Out(), MarshalAs(UnmanagedType.BStr)] ref string sText);
        /// <summary>
        /// A C# caller may leave iIndexShape out; the compiler then passes -1.
        /// </summary>
        [DispId(1610809413)] void MoveOggettiShape([In(), Out()] [Optional(), DefaultParameterValue(((short)(-1)))] ref short iIndexShape);
        [DispId(1610809414)] bool InfoZona([In(), Out()] ref short iIndexZona, [In(), Out(), MarshalAs(UnmanagedType.VariantBool)] ref bool bExistZona, [In(), Out()] ref ShapeZona objShape);
    }
}
