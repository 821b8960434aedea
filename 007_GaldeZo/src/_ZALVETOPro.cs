/*
 * Declares a COM interface imported through runtime interop, so C# code can drive an external
 * component by casting a COM object to this type and calling its members, each dispatched by its
 * DispId. Strings cross as BSTRs, object parameters marked Struct cross as VARIANTs, System.Array
 * parameters cross as COM arrays, and pictures cross as stdole StdPicture interface pointers. Most
 * methods take parameters marked both In and Out and passed by ref, so the component may overwrite
 * the caller's variables. The interface itself holds no state.
 */
namespace GaldeZo
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using stdole;
    
    /// <summary>
    /// ComImport means the runtime supplies no implementation, and the Guid must match the
    /// interface identifier the component exposes, or the cast from the COM object fails.
    /// </summary>
    [TypeLibType(((short)(4304)))]
    [Guid("32B6A249-39C6-4A7D-A2C0-763508A8E551")]
    [ComImport()]
    public interface _ZALVETOPro
    {
        /// <summary>
        /// The VARIANT is passed by ref in both directions, so read vVetZoneDoc after the call
        /// instead of relying on what was passed in.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030031)]
        bool LoadZoneDocumento([In()] [Out()] [MarshalAs(UnmanagedType.Struct)] ref object vVetZoneDoc);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030037)]
        bool ExistProtocolloIVA();
        
        /// <summary>
        /// Because the interface is ComImport, C# lets callers omit these ref optional arguments
        /// and fills in the defaults. For example, AddPostIt() with no arguments sends page -1,
        /// empty name and text, left 25, top 25, width 220, height 75, sOpen, sMaximized, category
        /// 1, no reminder, no lock and an empty password.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030038)]
        bool AddPostIt([In()] [Out()] [Optional()] [DefaultParameterValue(((short)(-1)))] ref short iPagina, [In()] [Out()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] ref string sNome, [In()] [Out()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] ref string sTesto, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(25)))] ref short iLeft, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(25)))] ref short iTop, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(220)))] ref short iWidth, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(75)))] ref short iHeight, [In()] [Out()] [Optional()] [DefaultParameterValue(StatoAnnotation.sOpen)] ref StatoAnnotation oOpenClose, [In()] [Out()] [Optional()] [DefaultParameterValue(StatoAnnotation.sMaximized)] ref StatoAnnotation oMinMax, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(1)))] ref short iIDCategoria, [In()] [Out()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] ref string sFont, [In()] [Out()] [Optional()] [DefaultParameterValue(false)] ref bool bPromemoria, [In()] [Out()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] ref string sData, [In()] [Out()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] ref string sOra, [In()] [Out()] [Optional()] [DefaultParameterValue(false)] ref bool block, [In()] [Out()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] ref string sPassword);
        
        /// <summary>
        /// Same parameter list as AddPostIt; only the default height differs, 130 instead of 75, so
        /// omitting iHeight gives a taller note here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030039)]
        bool AddPostItBackground([In()] [Out()] [Optional()] [DefaultParameterValue(((short)(-1)))] ref short iPagina, [In()] [Out()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] ref string sNome, [In()] [Out()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] ref string sTesto, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(25)))] ref short iLeft, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(25)))] ref short iTop, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(220)))] ref short iWidth, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(130)))] ref short iHeight, [In()] [Out()] [Optional()] [DefaultParameterValue(StatoAnnotation.sOpen)] ref StatoAnnotation oOpenClose, [In()] [Out()] [Optional()] [DefaultParameterValue(StatoAnnotation.sMaximized)] ref StatoAnnotation oMinMax, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(1)))] ref short iIDCategoria, [In()] [Out()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] ref string sFont, [In()] [Out()] [Optional()] [DefaultParameterValue(false)] ref bool bPromemoria, [In()] [Out()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] ref string sData, [In()] [Out()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] ref string sOra, [In()] [Out()] [Optional()] [DefaultParameterValue(false)] ref bool block, [In()] [Out()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] ref string sPassword);
        
        /// <summary>
        /// vVetCategoie travels as a VARIANT by ref, so the component may replace it with a
        /// different value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003003d)]
        bool LoadCategorie([In()] [Out()] [MarshalAs(UnmanagedType.Struct)] ref object vVetCategoie);
        
        /// <summary>
        /// The array is passed by ref, so the component may hand back a different array than the
        /// caller supplied.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003003e)]
        bool LoadDictionaryPostIt([In()] [Out()] ref System.Array vDictionary);
        
        /// <summary>
        /// Both shorts are in/out, so iCurrentPage and iAngolo may hold updated values after the
        /// call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030043)]
        void AggiornaStrutDoc([In()] [Out()] ref short iCurrentPage, [In()] [Out()] ref short iAngolo);
        
        /// <summary>
        /// oStreamDocPrint crosses as a COM array by ref and may be replaced on return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030065)]
        void PrintDocWithProtocoll([In()] [Out()] ref System.Array oStreamDocPrint);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030067)]
        bool LoadCampiZone([In()] [Out()] [MarshalAs(UnmanagedType.Struct)] ref object vFldZone);
        
        /// <summary>
        /// iMenu uses the same TipoVisMenu enum as the VisMenu property, and both arguments may be
        /// written back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003006c)]
        void LockMenu([In()] [Out()] ref TipoVisMenu iMenu, [In()] [Out()] ref bool block);
        
        /// <summary>
        /// The picture is passed in only, as an interface pointer, and is not handed back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003006e)]
        bool CopyBitmap([In()] [MarshalAs(UnmanagedType.Interface)] StdPicture nV);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003006f)]
        bool CopyFormClipboard([In()] [MarshalAs(UnmanagedType.Interface)] StdPicture nV);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030070)]
        void CloseDoc();
        
        /// <summary>
        /// Reset is a plain optional value parameter, so callers may pass only Passo and get false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030073)]
        void SpostaRighello([In()] double Passo, [In()] bool Reset = false);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003007d)]
        void AggiungiFile();
        
        /// <summary>
        /// sNomeStampante is required and may be written back; bShowDialog defaults to false when
        /// omitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030081)]
        void StampaDocumento([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sNomeStampante, [In()] [Out()] [Optional()] [DefaultParameterValue(false)] ref bool bShowDialog);
        
        /// <summary>
        /// Both arguments go by value, so nothing is returned through them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003008c)]
        void Start([In()] int aHwnd, [In()] bool ZoomSuClick);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003008d)]
        void RiempiZoom();
        
        /// <summary>
        /// The BSTR result is converted to a managed string on return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030091)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string Spoglia([In()] [MarshalAs(UnmanagedType.BStr)] string Pth);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030092)]
        void EliminaDaListaIlCorrente();
        
        /// <summary>
        /// The count comes back as a 16-bit short, limiting it to 32767.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030093)]
        short ImgRestanti();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030094)]
        bool AggiungiALista([In()] [MarshalAs(UnmanagedType.BStr)] string Percorso);
        
        /// <summary>
        /// Pths may be replaced on return, while PercorsoD is input only.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030095)]
        bool MultiCarica([In()] [Out()] ref System.Array Pths, [In()] [MarshalAs(UnmanagedType.BStr)] string PercorsoD);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030096)]
        void UnloadMultiCarica();
        
        /// <summary>
        /// Same as CaricaFile plus a COM array by ref; omitted start values default to page 1 and
        /// quadrant -1.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030097)]
        bool CaricaFileStream([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sFile, [In()] [Out()] ref System.Array oFileStream, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(1)))] ref short iNumPaginaStart, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(-1)))] ref short iNumQuadranteStart);
        
        /// <summary>
        /// Omitting the optional arguments sends page 1 and quadrant -1, and all three variables
        /// may be updated.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030098)]
        bool CaricaFile([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sFile, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(1)))] ref short iNumPaginaStart, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(-1)))] ref short iNumQuadranteStart);
        
        /// <summary>
        /// Takes only the file name, which may be written back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003009a)]
        bool Carica([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sFile);
        
        /// <summary>
        /// Both the field id and the message flag are in/out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003009c)]
        bool GoToZona([In()] [Out()] ref short iIDCampo, [In()] [Out()] ref bool bShowMsg);
        
        /// <summary>
        /// npag and Quadrante go by value; the optional ref arguments default to rotation index -1,
        /// bAggRotazione true and bCentraImg false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003009d)]
        void GoToPage([In()] short npag, [In()] short Quadrante, [In()] [Out()] [Optional()] [DefaultParameterValue(((short)(-1)))] ref short iIndexRotazione, [In()] [Out()] [Optional()] [DefaultParameterValue(true)] ref bool bAggRotazione, [In()] [Out()] [Optional()] [DefaultParameterValue(false)] ref bool bCentraImg);
        
        /// <summary>
        /// The page number goes by value, so unlike GoToPage no quadrant or rotation is given.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003009e)]
        void MoveToPage([In()] short npag);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003009f)]
        void GestioneToolBarPage();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300a0)]
        void MoveToQuadrantePage([In()] short Quadrante);
        
        /// <summary>
        /// The result is an IDispatch pointer typed as object, so its members are reached only
        /// through late binding such as dynamic or reflection.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300ac)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetStrutturaDoc();
        
        /// <summary>
        /// With no MarshalAs, the array return uses default COM array marshalling.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300ad)]
        System.Array GetStreamDoc();
        
        /// <summary>
        /// bNascondiPage is in/out and may be changed by the component.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300af)]
        void ViewPagina([In()] [Out()] ref bool bNascondiPage);

        // Properties
        [DispId(1745027112)] bool ShowAnteprimaSelArea { get; set; }
        /// <summary>
        /// Set-only properties below cannot be read from C#, and get-only ones cannot be assigned;
        /// each access is dispatched by its own DispId.
        /// </summary>
        [DispId(1745027111)] short GetMinWidthViewer { get; }
        [DispId(1745027110)] bool DebugOCX { set; }
        [DispId(1745027109)] bool AttivaLente { get; set; }
        [DispId(1745027108)] bool LenteEsterna { set; }
        [DispId(1745027107)] bool SelAreaAnteprima { get; set; }
        /// <summary>
        /// Read-only array; each read is a new call into the component.
        /// </summary>
        [DispId(1745027106)] System.Array StreamFile { get; }
        [DispId(1745027105)] bool GestLockPageMove { set; }
        [DispId(1745027104)] bool GestZoneDoc { set; }
        [DispId(1745027103)] bool GetsDocVisible { set; }
        [DispId(1745027102)] bool GetsDocEnable { set; }
        [DispId(1745027101)] bool LockPageMove { get; set; }
        [DispId(1745027100)] bool Lente { set; }
        [DispId(1745027099)] bool SelArea { set; }
        [DispId(1745027098)] bool PostIt { set; }
        [DispId(1745027097)] bool Sostituisci { set; }
        [DispId(1745027096)] bool Salva { set; }
        [DispId(1745027095)] bool Stampa { set; }
        [DispId(1745027094)] bool MnuDocCompleti { set; }
        [DispId(1745027093)] bool MnuDocConProtocollo { set; }
        [DispId(1745027092)] bool Esporta { set; }
        [DispId(1745027091)] bool Ruota { set; }
        [DispId(1745027090)] bool PosFileLocked { set; }
        [DispId(1745027089)] short PosVScrollValue { set; }
        [DispId(1745027088)] short PosHScrollValue { set; }
        [DispId(1745027087)] string Stampante { set; }
        /// <summary>
        /// The total is an int, while CurPageDoc, FirstPageDoc and LastPageDoc are shorts, so those
        /// three can hold at most page 32767.
        /// </summary>
        [DispId(1745027086)] int NumTotPageDoc { get; }
        [DispId(1745027085)] bool ReadFirstLastPage { set; }
        [DispId(1745027084)] short Rotazione { set; }
        [DispId(1745027083)] short CurPageDoc { get; set; }
        [DispId(1745027082)] short FirstPageDoc { get; set; }
        [DispId(1745027081)] short LastPageDoc { get; set; }
        /// <summary>
        /// MinWidth and MInHeight arrive as VARIANTs typed object, so callers must check the
        /// runtime type before using them, unlike GetMinWidthViewer, which is a short.
        /// </summary>
        [DispId(1745027080)] object MinWidth { get; }
        [DispId(1745027079)] object MInHeight { get; }
        /// <summary>
        /// Write-only and typed with the TipoVisMenu enum, the same type as VisMenu.
        /// </summary>
        [DispId(1745027078)] TipoVisMenu NumQuadrateStart { set; }
        [DispId(1745027077)] TipoVisMenu VisMenu { get; set; }
        [DispId(1745027076)] string FileName { get; }
        [DispId(1745027075)] string LastPthImg { get; }
        /// <summary>
        /// Returned as a VARIANT typed object, so its concrete type is known only at run time.
        /// </summary>
        [DispId(1745027074)] object PDF { get; }
        [DispId(1745027073)] short GetStatoZoom { get; set; }
        /// <summary>
        /// Like GetStatoZoom, this zoom value is a readable and writable short.
        /// </summary>
        [DispId(1745027072)] short lZoom { get; set; }
    }
}
