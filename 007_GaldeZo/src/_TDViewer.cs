/*
 * Binds .NET calls to the viewer control's COM methods and properties. Page numbers, offsets and
 * sizes pass as 16-bit shorts, window and DC handles as 32-bit ints, text as BSTR and loosely
 * typed values as VARIANT. Many calls take optional ref parameters. TypeLibType(4304) combines the
 * hidden, dual, nonextensible and dispatchable flags, and with no InterfaceType attribute the
 * interface is dual. Early-bound calls therefore go through vtable slots in declaration order,
 * while the DispIds serve only late-bound IDispatch calls, so reordering, inserting or removing a
 * member shifts every later slot.
 */
using System;
using System.Runtime.InteropServices;

namespace GaldeZo
{
    /// <summary>
    /// Class interface of TDViewerClass (the viewer): the methods of the coclass, and the properties
    /// that AxTDViewer reads and writes. The IID is a fresh GUID, not the control's own: the files do
    /// not hold it.
    /// </summary>
    [ComImport, Guid("729C6D3B-6F79-45B4-84A1-F18B9093F897"), TypeLibType(4304)]
    public interface _TDViewer
    {
        [DispId(1610809394)] void AggiornaCursorViewer();
        /// <summary>
        /// Omitting PaginaL and OnlyInfo passes 0 and false. OnlyInfo is in/out, so whatever the
        /// control leaves in it is copied back to the caller's variable. If a caller passes a
        /// literal without ref, which C# allows for COM types, the compiler uses a throwaway
        /// temporary and that returned value is lost.
        /// </summary>
        [DispId(1610809407)] bool LoadPDF([In][MarshalAs(UnmanagedType.BStr)] string FileName, [Optional][In][DefaultParameterValue((short)0)] short PaginaL, [Optional][In][Out][DefaultParameterValue(false)] ref bool OnlyInfo);
        /// <summary>
        /// Takes the same optional PaginaL and OnlyInfo as LoadPDF but with oFileStream before
        /// them, so positional calls to the two differ by one argument.
        /// </summary>
        [DispId(1610809408)] bool LoadStreamPDF([In][MarshalAs(UnmanagedType.BStr)] string FileName, [In][Out] ref Array oFileStream, [Optional][In][DefaultParameterValue((short)0)] short PaginaL, [Optional][In][Out][DefaultParameterValue(false)] ref bool OnlyInfo);
        /// <summary>
        /// short is a 16-bit signed COM integer, so page numbers, offsets and sizes across this
        /// interface stop at 32767. C# ints must be cast, and in unchecked code the cast wraps
        /// silently: (short)40000 is -25536.
        /// </summary>
        [DispId(1610809409)] bool GoToPage([In][Out] ref short iNumPage);
        [DispId(1610809411)] void Bitmap_Clear([Optional][In][Out][DefaultParameterValue(false)] ref bool NotLoaded);
        [DispId(1610809413)] bool PrintToPrinter([In][MarshalAs(UnmanagedType.BStr)] string pName);
        [DispId(1610809414)] bool PrintWithDialog([Optional][In][Out][DefaultParameterValue((short)-1)] ref short iNumPagPrint);
        [DispId(1610809415)] void AutoContrasto();
        [DispId(1610809417)] void Rotate([In] short senso);
        [DispId(1610809418)] void CopyBitmap([In][MarshalAs(UnmanagedType.Interface)] stdole.StdPicture nV);
        [DispId(1610809419)] void ForceRepaint();
        [DispId(1610809421)] bool DoZoom([Optional][In][DefaultParameterValue((short)100)] short Fattore);
        [DispId(1610809429)] void SetHScroll([In][Out] ref short iH);
        [DispId(1610809430)] void SetVScroll([In][Out] ref short iV);
        [DispId(1610809441)] void AggiornaLenteBackground([Optional][In][Out][DefaultParameterValue((short)0)] ref short iIncZoom, [Optional][In][Out][DefaultParameterValue(false)] ref bool bForzaRefresh);
        /// <summary>
        /// The seven in/out shorts are the same list in the same order as in GetInfoViewSelArea,
        /// and the control can write back into all seven variables.
        /// </summary>
        [DispId(1610809443)] void StartViewSelAreaBackground([In][Out] ref short iLeftForm, [In][Out] ref short iTopForm, [In][Out] ref short iLeftViewer, [In][Out] ref short iTopViewer, [In][Out] ref short iHeightViewer, [In][Out] ref short iWidthViewer, [In][Out] ref short iZoomViewer);
        [DispId(1610809444)] bool GetInfoViewSelArea([In][Out] ref short iLeftForm, [In][Out] ref short iTopForm, [In][Out] ref short iLeftViewer, [In][Out] ref short iTopViewer, [In][Out] ref short iHeightViewer, [In][Out] ref short iWidthViewer, [In][Out] ref short iZoomViewer);
        /// <summary>
        /// The return is marshaled as an IDispatch pointer and reaches C# as a COM wrapper typed
        /// object, usable through dynamic or a cast to an imported interface.
        /// </summary>
        [DispId(1610809445)] [return: MarshalAs(UnmanagedType.IDispatch)] object GetImg();
        /// <summary>
        /// UnmanagedType.Struct on an object means VARIANT, which is also the default for object
        /// here and on the object-typed properties below. The VARIANT's content arrives as the
        /// matching .NET type, for example VT_BSTR as string or VT_EMPTY as null.
        /// </summary>
        [DispId(1610809446)] [return: MarshalAs(UnmanagedType.Struct)] object DoScansione([In] int oHwnd, [In][MarshalAs(UnmanagedType.BStr)] string OutFName);
        [DispId(1610809447)] [return: MarshalAs(UnmanagedType.Struct)] object TwainSelect([In] int hHwnd);
        [DispId(1610809448)] void Size([In] short w, [In] short h);
        [DispId(1610809449)] bool IsTwainOk();
        /// <summary>
        /// The DC handle and print rectangle cross as 32-bit ints, as do the handles in
        /// DoScansione, TwainSelect, GetBitmapDC and CreateMyFont. An IntPtr handle must be
        /// converted to int before it is passed.
        /// </summary>
        [DispId(1610809450)] void Render([In] int shDC, [In] int PrintLeft, [In] int PrintTop, [In] int PrintWidth, [In] int PrintHeight);
        [DispId(1610809451)] int GetBitmapDC();
        [DispId(1610809452)] void SaveImg([In][MarshalAs(UnmanagedType.BStr)] string Pth, [In] short TipoImmagine);
        [DispId(1610809453)] void FitToWindow();
        [DispId(1610809455)] void DrawRectangle([In] float lx, [In] float ly, [In] float lWidth, [In] float lHeight);
        [DispId(1610809456)] void GetFileInfo([In][MarshalAs(UnmanagedType.BStr)] string fN, [In] int maxP, [In] int nP);
        [DispId(1610809458)] void DrawX([In] short Riga, [In] short Colonna, [In][MarshalAs(UnmanagedType.BStr)] string cosa, [In] int Colore);
        [DispId(1610809459)] int CreateMyFont([In] int xDC, [In][Out] ref short nSize, [In][Out] ref int nDegrees);
        /// <summary>
        /// Reset uses C#'s own default-value syntax, which gives the same optional metadata as
        /// [Optional, DefaultParameterValue(false)], so a caller may omit it.
        /// </summary>
        [DispId(1610809470)] void SpostaRighello([In] double Passo, [In] bool Reset = false);
        /// <summary>
        /// Marshaled as a by-ref VARIANT, the caller's variable can come back holding a different
        /// type from the one it held going in.
        /// </summary>
        [DispId(1610809472)] bool LoadCategorie([In][Out][MarshalAs(UnmanagedType.Struct)] ref object vVetCategoie);
        [DispId(1610809473)] bool LoadDictionaryPostIt([In][Out] ref Array vDictionary);
        [DispId(1610809474)] bool AddNewPostIt();
        /// <summary>
        /// All sixteen parameters are optional and ref, so a C# caller can name only the ones it
        /// sets, for example AddPostItBackground(sTesto: t). The rest take the listed defaults,
        /// such as iLeft 25, iTop 25, iWidth 220 and iHeight 130.
        /// </summary>
        [DispId(1610809475)] bool AddPostItBackground([Optional][In][Out][DefaultParameterValue((short)(-1))] ref short iPagina, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sNome, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sTesto, [Optional][In][Out][DefaultParameterValue((short)25)] ref short iLeft, [Optional][In][Out][DefaultParameterValue((short)25)] ref short iTop, [Optional][In][Out][DefaultParameterValue((short)220)] ref short iWidth, [Optional][In][Out][DefaultParameterValue((short)130)] ref short iHeight, [Optional][In][Out][DefaultParameterValue(StatoAnnotation.sOpen)] ref StatoAnnotation oOpenClose, [Optional][In][Out][DefaultParameterValue(StatoAnnotation.sMaximized)] ref StatoAnnotation oMinMax, [Optional][In][Out][DefaultParameterValue((short)1)] ref short iIDCategoria, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sFont, [Optional][In][Out][DefaultParameterValue(false)] ref bool bPromemoria, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sData, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sOra, [Optional][In][Out][DefaultParameterValue(false)] ref bool block, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sPassword);
        /// <summary>
        /// Same list as AddPostItBackground, except that an omitted iHeight is 75 instead of 130,
        /// so swapping one call for the other changes the default height.
        /// </summary>
        [DispId(1610809476)] bool AddPostIt([Optional][In][Out][DefaultParameterValue((short)(-1))] ref short iPagina, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sNome, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sTesto, [Optional][In][Out][DefaultParameterValue((short)25)] ref short iLeft, [Optional][In][Out][DefaultParameterValue((short)25)] ref short iTop, [Optional][In][Out][DefaultParameterValue((short)220)] ref short iWidth, [Optional][In][Out][DefaultParameterValue((short)75)] ref short iHeight, [Optional][In][Out][DefaultParameterValue(StatoAnnotation.sOpen)] ref StatoAnnotation oOpenClose, [Optional][In][Out][DefaultParameterValue(StatoAnnotation.sMaximized)] ref StatoAnnotation oMinMax, [Optional][In][Out][DefaultParameterValue((short)1)] ref short iIDCategoria, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sFont, [Optional][In][Out][DefaultParameterValue(false)] ref bool bPromemoria, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sData, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sOra, [Optional][In][Out][DefaultParameterValue(false)] ref bool block, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sPassword);
        [DispId(1610809478)] void EliminaPostIt();
        [DispId(1610809484)] void NascondiVisualizzaPostIt([In][Out] ref bool bVisible);
        /// <summary>
        /// The in/out interface pointer means the caller's variable can come back pointing at
        /// another collection object.
        /// </summary>
        [DispId(1610809485)] bool GetPostItFile([In][Out][MarshalAs(UnmanagedType.Interface)] ref VBA.Collection CollPostItFile);
        [DispId(1610809486)] bool GetVettorePostItFile([In][Out] ref Array vVetPostIt);
        [DispId(1610809487)] bool GetVettoreProtIva([In][Out] ref Array vVetProtIva);
        [DispId(1610809489)] void MinimizzaPostIt();
        [DispId(1610809506)] void OpenPostIt([In][Out] ref short iIndex);
        [DispId(1610809512)] void SpostaPostIt([In] double Passo);
        /// <summary>
        /// Has ten parameters against AddProtocolloIVA's twelve because it lacks oColorFont and
        /// oColorBackground. In positional calls iLeft is the seventh argument here but the ninth
        /// there; named arguments avoid the shift.
        /// </summary>
        [DispId(1610809514)] bool AddProtocolloIVABackground([Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sProtocollo, [Optional][In][Out][DefaultParameterValue("Arial")][MarshalAs(UnmanagedType.BStr)] ref string sFontProt, [Optional][In][Out][DefaultParameterValue((short)14)] ref short iSizeProt, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sDatiAggiuntivi, [Optional][In][Out][DefaultParameterValue("Arial")][MarshalAs(UnmanagedType.BStr)] ref string sFontDatiAgg, [Optional][In][Out][DefaultParameterValue((short)10)] ref short iSizeDatiAgg, [Optional][In][Out][DefaultParameterValue((short)10)] ref short iLeft, [Optional][In][Out][DefaultParameterValue((short)10)] ref short iTop, [Optional][In][Out][DefaultParameterValue((short)(-1))] ref short iPagina, [Optional][In][Out][DefaultParameterValue("G")][MarshalAs(UnmanagedType.BStr)] ref string sTipoConfig);
        [DispId(1610809515)] bool AddProtocolloIVA([Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sProtocollo, [Optional][In][Out][DefaultParameterValue("Arial")][MarshalAs(UnmanagedType.BStr)] ref string sFontProt, [Optional][In][Out][DefaultParameterValue((short)14)] ref short iSizeProt, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sDatiAggiuntivi, [Optional][In][Out][DefaultParameterValue("Arial")][MarshalAs(UnmanagedType.BStr)] ref string sFontDatiAgg, [Optional][In][Out][DefaultParameterValue((short)10)] ref short iSizeDatiAgg, [Optional][In][Out][DefaultParameterValue(0)] ref int oColorFont, [Optional][In][Out][DefaultParameterValue(16777215)] ref int oColorBackground, [Optional][In][Out][DefaultParameterValue((short)10)] ref short iLeft, [Optional][In][Out][DefaultParameterValue((short)10)] ref short iTop, [Optional][In][Out][DefaultParameterValue((short)(-1))] ref short iPagina, [Optional][In][Out][DefaultParameterValue("G")][MarshalAs(UnmanagedType.BStr)] ref string sTipoConfig);
        [DispId(1610809517)] void CancellaProtIVA();
        [DispId(1610809519)] void EliminaProtIVA();
        /// <summary>
        /// The object the control hands back through this in/out IDispatch arrives in the caller's
        /// variable as a COM wrapper.
        /// </summary>
        [DispId(1610809521)] bool GetProtIvaFile([In][Out][MarshalAs(UnmanagedType.IDispatch)] ref object ProtIvaFile);
        [DispId(1610809528)] void SpostaProtIva([In] double Passo);
        [DispId(1610809531)] bool GetInfoLente([In][Out] ref short iCurrentPage, [In][Out] ref short iAngleRotate, [In][Out] ref short iLenteLeft, [In][Out] ref short iLenteTop, [In][Out] ref short iLenteWidth);
        [DispId(1610809532)] void DrawRectangleEX([In] float lx, [In] float ly, [In] float lWidth, [In] float lHeight);
        /// <summary>
        /// Each get/set pair below shares its DispId, and each accessor still takes its own vtable
        /// slot in declaration order.
        /// </summary>
        [DispId(1745027119)] object ObjViewer { get; }
        [DispId(1745027118)] int hWnd { get; }
        [DispId(1745027117)] System.Array StreamFile { get; }
        [DispId(1745027116)] bool LenteEsterna { get; set; }
        /// <summary>
        /// TopForm through Zoom are typed object and marshal as VARIANT: a C# short assigned to one
        /// goes as VT_I2 and an int as VT_I4. Reading one back gives the boxed type the control
        /// stored, so convert with Convert.ToInt16 or similar, because an unboxing cast to the
        /// wrong type throws.
        /// </summary>
        [DispId(1745027115)] object TopForm { get; set; }
        [DispId(1745027114)] object LeftForm { get; set; }
        [DispId(1745027113)] object LeftViewer { get; set; }
        [DispId(1745027112)] object TopViewer { get; set; }
        [DispId(1745027111)] object WidthViewer { get; set; }
        [DispId(1745027110)] object HeightViewer { get; set; }
        [DispId(1745027109)] object Zoom { get; set; }
        [DispId(1745027108)] short ZoomLente { get; }
        [DispId(1745027107)] bool SelAreaAnteprima { get; set; }
        [DispId(1745027106)] bool ShowAnteprimaSelArea { get; set; }
        [DispId(1745027105)] bool ProtIVAIsActive { get; }
        [DispId(1745027103)] bool AttivaLente { get; set; }
        [DispId(1745027102)] short PagPerFoglio { get; set; }
        /// <summary>
        /// SettaParent, Rotazione, TipoFileToSave and MousePointer have only a setter, so reading
        /// them from C# does not compile.
        /// </summary>
        [DispId(1745027101)] int SettaParent { set; }
        [DispId(1745027100)] int PaintZoomFactor { get; set; }
        [DispId(1745027099)] int ScaleWidth { get; }
        [DispId(1745027098)] int ScaleHeight { get; }
        [DispId(1745027097)] int InfoHeight { get; }
        [DispId(1745027096)] int InfoWidth { get; }
        [DispId(1745027095)] object VScrollInfo { get; }
        [DispId(1745027094)] object HScrollInfo { get; }
        [DispId(1745027093)] int GetHWND { get; }
        [DispId(1745027092)] int GetClientDC { get; }
        [DispId(1745027091)] float SrcWidth { get; }
        [DispId(1745027090)] float SrcHeight { get; }
        [DispId(1745027089)] short TotPagine { get; }
        [DispId(1745027088)] short Pagina { get; set; }
        [DispId(1745027087)] bool UsaPanning { get; set; }
        [DispId(1745027086)] bool UsaGriglia { get; set; }
        /// <summary>
        /// A string on a COM interface defaults to BSTR, so this property marshals the same as the
        /// parameters marked BStr.
        /// </summary>
        [DispId(1745027085)] string getFName { get; }
        [DispId(1745027084)] short GetTIFF { get; set; }
        [DispId(1745027083)] object GetPicture { get; }
        [DispId(1745027082)] float BitmapWidth { get; }
        [DispId(1745027081)] float BitmapHeight { get; }
        [DispId(1745027080)] short Rotazione { set; }
        [DispId(1745027079)] object TipoFileToSave { set; }
        [DispId(1745027078)] short BitmapBits { get; }
        [DispId(1745027077)] object MousePointer { set; }
        [DispId(1745027076)] short BitmapListIndex { get; set; }
        [DispId(1745027075)] object Bitmap_ { get; }
        [DispId(1745027074)] bool AttivaRighello { get; set; }
        [DispId(1745027073)] short GetMaxItemPostIt { get; }
        [DispId(1745027072)] short GetMaxItemProtIva { get; }
    }
}
