#pragma warning disable CS1591

namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;

    /// CoClass TelsaVoClass
    [Guid("26FEDE9B-4ADC-4E43-9992-79451840E922")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("GaldeZo.__TelsaVo\0\0")]
    [ComImport()]
    public class TelsaVoClass : TelsaVo, _TelsaVo, __TelsaVo_Event
    {
        // Methods
        [DispId(1610809346)]
        public virtual extern void AddColonna([In()] short Da, [In()] short A);
        /// <summary>
        /// StrPDF is marshaled as a BSTR and Page is a 16-bit short, so page numbers above 32767
        /// cannot be expressed; the control's answer comes back as the bool result.
        /// </summary>
        [DispId(1610809348)]
        public virtual extern bool OpenPDF([In(), MarshalAs(UnmanagedType.BStr)] string StrPDF, [In()] short Page);
        /// <summary>
        /// TxtExtracted is passed in and copied back, so the caller must pass an assignable
        /// variable and reads the control's text from it after the call; the four floats go over by
        /// value.
        /// </summary>
        [DispId(1610809356)]
        public virtual extern bool AggiungiCampo([In()] float X1, [In()] float Y1, [In()] float X2, [In()] float Y2, [In(), Out(), MarshalAs(UnmanagedType.BStr)] ref string TxtExtracted);
        /// <summary>
        /// X and Y are by reference in both directions, so any change the control makes to them
        /// shows up in the caller's variables after the call.
        /// </summary>
        [DispId(1610809371)]
        public virtual extern void EvidenziaLbl([In(), Out()] ref float X, [In(), Out()] ref float Y);
        /// <summary>
        /// The result crosses as a COM interface pointer and is surfaced through the VBA.Collection
        /// type, so items are read through that collection's own members.
        /// </summary>
        [DispId(1610809372)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern VBA.Collection GetcollTXT();
        [DispId(1610809373)]
        public virtual extern void ExtractText();
        /// <summary>
        /// Takes a position plus a width and height, unlike AggiungiCampo, which takes two X/Y
        /// pairs; all four values are 32-bit floats passed by value.
        /// </summary>
        [DispId(1610809377)]
        public virtual extern void DrawRectangle([In()] float lx, [In()] float ly, [In()] float lWidth, [In()] float lHeight);
        [DispId(1610809381)]
        public virtual extern void ClosePDF();

        // Properties
        [DispId(1745027073)]
        public virtual extern bool OnlySplit { set; }
        /// <summary>
        /// ShowCampi has both accessors, unlike OnlySplit above, which is write-only and cannot be
        /// read back from managed code.
        /// </summary>
        [DispId(1745027072)]
        public virtual extern bool ShowCampi { get; set; }

        // Event accessors of __TelsaVo_Event
        public virtual extern void add_CatturaTesto(__TelsaVo_CatturaTestoEventHandler handler);
        /// <summary>
        /// Detach a handler by passing the delegate that was given to add_CatturaTesto; each event
        /// on this class has its own add_/remove_ pair.
        /// </summary>
        public virtual extern void remove_CatturaTesto(__TelsaVo_CatturaTestoEventHandler handler);
        /// <summary>
        /// These handler types are distinct from the same-named TDOCRClass events, so a delegate
        /// built for one control cannot be attached to the other.
        /// </summary>
        public virtual extern void add_CatturaMatrice(__TelsaVo_CatturaMatriceEventHandler handler);
        public virtual extern void remove_CatturaMatrice(__TelsaVo_CatturaMatriceEventHandler handler);
    }

    /// Structure PostIt
    [Guid("07CD92E4-DB21-4F33-931E-C3DDA2AEFCF9")]
    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public struct PostIt
    {
        /// StatoAnnotation
        public StatoAnnotation oStatoPostIt;
        /// Integer
        public short iPagina;
        /// String
        [MarshalAs(UnmanagedType.BStr)]
        public string sNome;
        /// String
        [MarshalAs(UnmanagedType.BStr)]
        public string sText;
        /// Integer
        public short iTop;
        /// Integer
        public short iLeft;
        /// Integer
        public short iWidth;
        /// Integer
        public short iHeight;
        /// StatoAnnotation
        public StatoAnnotation oOpenClose;
        /// StatoAnnotation
        public StatoAnnotation oMinMax;
        /// ColorList
        public ColorList oColor;
        /// Integer
        public short bPromemoria;
        /// String
        [MarshalAs(UnmanagedType.BStr)]
        public string sData;
        /// String
        [MarshalAs(UnmanagedType.BStr)]
        public string sOra;
        /// Integer
        public short block;
        /// String
        [MarshalAs(UnmanagedType.BStr)]
        public string sPassword;
        /// String
        [MarshalAs(UnmanagedType.BStr)]
        public string sFont;
        /// Integer
        public short iIDCategoria;
    }

    /// Structure Protocollo
    [Guid("C1D80289-A4A5-461A-AB51-376D6718FC92")]
    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public struct Protocollo
    {
        /// String
        [MarshalAs(UnmanagedType.BStr)]
        public string sProtocollo;
        /// String
        [MarshalAs(UnmanagedType.BStr)]
        public string sTipoConfig;
        /// String
        [MarshalAs(UnmanagedType.BStr)]
        public string sFontProt;
        /// Integer
        public short iSizeProt;
        /// String
        [MarshalAs(UnmanagedType.BStr)]
        public string sDatiAggiuntivi;
        /// String
        [MarshalAs(UnmanagedType.BStr)]
        public string sFontDatiAgg;
        /// Integer
        public short iSizeDatiAgg;
        /// StatoAnnotation
        public StatoAnnotation oStatoProtocollo;
        /// Integer
        public short iPagina;
        /// Integer
        public short iPercTop;
        /// Integer
        public short iPercLeft;
        /// Integer
        public short iTop;
        /// Integer
        public short iLeft;
    }

    /// CoClass PDFUltimateClass
    [Guid("81836760-D486-4B11-A99B-AC3C98EF05A0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("GaldeZo.__PDFUltimate\0\0")]
    [ComImport()]
    public class PDFUltimateClass : PDFUltimate, _PDFUltimate, __PDFUltimate_Event
    {
        // Methods
        [DispId(1610809359)]
        public virtual extern void SetMinThumbs();
        [DispId(1610809360)]
        public virtual extern void SetMaxThumbs();
        /// <summary>
        /// All six arguments are in/out, so the control can both read the caller's settings and
        /// overwrite them; callers must supply a variable for each.
        /// </summary>
        [DispId(1610809388)]
        public virtual extern void ImpostazioniThumbs([In(), Out()] ref short iPagesThumbs, [In(), Out()] ref bool bUsaAnteprima, [In(), Out()] ref bool bUsaComandiSpeciali, [In(), Out()] ref bool bUsaTaggaturaAutomatica, [In(), Out()] ref bool bUsaTastieraPerSpostamenti, [In(), Out()] ref bool bMultiSel);
        /// <summary>
        /// Both arguments are by reference, and hWndForm is a 32-bit int, so a handle held as an
        /// IntPtr has to be narrowed, for example with ToInt32, before the call.
        /// </summary>
        [DispId(1610809389)]
        public virtual extern bool LoadFile([In(), Out(), MarshalAs(UnmanagedType.BStr)] ref string sNomeFile, [In(), Out()] ref int hWndForm);
        [DispId(1610809390)]
        public virtual extern void ResetControl();
        /// <summary>
        /// iNumPagSel is in/out, so the control may replace the caller's page number during the
        /// call.
        /// </summary>
        [DispId(1610809391)]
        public virtual extern void AggiornaStrutturaDoc([In(), Out()] ref short iNumPagSel);
        /// <summary>
        /// Returns a raw IDispatch typed as object, so its members can be reached only late-bound,
        /// through dynamic or reflection.
        /// </summary>
        [DispId(1610809392)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object GetStrutturaDoc();
        /// <summary>
        /// When the optional arguments are omitted, -1 goes for iNumQuadrante and true for
        /// bSingolSel, so SelectPage(ref p) sends p, -1 and true; explicit values must be variables
        /// because all three are by reference.
        /// </summary>
        [DispId(1610809393)]
        public virtual extern bool SelectPage([In(), Out()] ref short iNumPage, [In(), Out()] [Optional(), DefaultParameterValue(((short)(-1)))] ref short iNumQuadrante, [In(), Out()] [Optional(), DefaultParameterValue(true)] ref bool bSingolSel);
        /// <summary>
        /// iGradi is marshaled as a VARIANT, so any boxed value that converts to a VARIANT can be
        /// passed, and the control may replace it on return.
        /// </summary>
        [DispId(1610809394)]
        public virtual extern void RuotaPaginaEx([In(), Out(), MarshalAs(UnmanagedType.Struct)] ref object iGradi);
        /// <summary>
        /// Uses the same VARIANT by-reference pattern as RuotaPaginaEx, here for the page number.
        /// </summary>
        [DispId(1610809395)]
        public virtual extern void EliminaPaginaEx([In(), Out(), MarshalAs(UnmanagedType.Struct)] ref object iNumPagina);
        [DispId(1610809396)]
        public virtual extern void SelectMultiPage([In(), Out(), MarshalAs(UnmanagedType.BStr)] ref string sLstPage);

        // Properties
        [DispId(1073938445)]
        public virtual extern bool bMultiSelBelveTor { get; set; }
        /// <summary>
        /// This property and the other get-only ones below have no setter, so assigning them does
        /// not compile.
        /// </summary>
        [DispId(1745027086)]
        public virtual extern short GetMinViewerViewer { get; }
        [DispId(1745027085)]
        public virtual extern short GetWidthViewer { get; }
        [DispId(1745027084)]
        public virtual extern bool CtrlIsPress { get; set; }
        [DispId(1745027083)]
        public virtual extern bool ShiftIsPress { get; set; }
        /// <summary>
        /// Page counts and page numbers in this class are 16-bit shorts, limiting them to 32767.
        /// </summary>
        [DispId(1745027082)]
        public virtual extern short TotPageFile { get; }
        [DispId(1745027081)]
        public virtual extern short ZoomViewer { get; set; }
        [DispId(1745027080)]
        public virtual extern short ThumbsWidth { get; set; }
        [DispId(1745027079)]
        public virtual extern short NumPageThumbs { get; set; }
        [DispId(1745027078)]
        public virtual extern short FirstPageDoc { get; set; }
        [DispId(1745027077)]
        public virtual extern short LastPageDoc { get; set; }
        /// <summary>
        /// Typed as PDFStyle, so only PosLeft (0) and PosRight (1) are named; the enum type itself
        /// does not reject a cast integer outside that range.
        /// </summary>
        [DispId(1745027076)]
        public virtual extern PDFStyle ThumbsPosition { get; set; }
        [DispId(1745027075)]
        public virtual extern bool ThumbsVisible { get; set; }
        /// <summary>
        /// Write-only: the printer name can be set but never read back here.
        /// </summary>
        [DispId(1745027074)]
        public virtual extern string Stampante { set; }
        /// <summary>
        /// Exposes a nested object that is read-only, so managed code cannot replace the reference.
        /// </summary>
        [DispId(1745027073)]
        public virtual extern BelveTor ObjThumbs { get; }
        [DispId(1745027072)]
        public virtual extern ZALVETOPro ObjPDFPro { get; }

        // Event accessors of __PDFUltimate_Event
        public virtual extern void add_SetFirstLastPageDoc(__PDFUltimate_SetFirstLastPageDocEventHandler handler);
        /// <summary>
        /// Each event has its own handler type; subscribe with add_ and pass the same handler to
        /// the matching remove_ to detach it.
        /// </summary>
        public virtual extern void remove_SetFirstLastPageDoc(__PDFUltimate_SetFirstLastPageDocEventHandler handler);
        public virtual extern void add_AfterLoadPage(__PDFUltimate_AfterLoadPageEventHandler handler);
        public virtual extern void remove_AfterLoadPage(__PDFUltimate_AfterLoadPageEventHandler handler);
        public virtual extern void add_StartLoadThums(__PDFUltimate_StartLoadThumsEventHandler handler);
        public virtual extern void remove_StartLoadThums(__PDFUltimate_StartLoadThumsEventHandler handler);
        public virtual extern void add_StopLoadThums(__PDFUltimate_StopLoadThumsEventHandler handler);
        public virtual extern void remove_StopLoadThums(__PDFUltimate_StopLoadThumsEventHandler handler);
        public virtual extern void add_AfterUpdateStuttDoc(__PDFUltimate_AfterUpdateStuttDocEventHandler handler);
        public virtual extern void remove_AfterUpdateStuttDoc(__PDFUltimate_AfterUpdateStuttDocEventHandler handler);
        public virtual extern void add_ResizeThumbs(__PDFUltimate_ResizeThumbsEventHandler handler);
        public virtual extern void remove_ResizeThumbs(__PDFUltimate_ResizeThumbsEventHandler handler);
        public virtual extern void add_AfterPageThumbsSelected(__PDFUltimate_AfterPageThumbsSelectedEventHandler handler);
        public virtual extern void remove_AfterPageThumbsSelected(__PDFUltimate_AfterPageThumbsSelectedEventHandler handler);
    }

    /// CoClass TDOCRClass
    [Guid("2D4A344D-F70B-40A5-8FEF-5466ECC682A1")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("GaldeZo.__TDOCR\0\0")]
    [ComImport()]
    public class TDOCRClass : TDOCR, _TDOCR, __TDOCR_Event
    {
        // Methods
        [DispId(1610809357)]
        public virtual extern void ExecuteCommand([In(), Out()] ref CmdToolbar iValue);
        /// <summary>
        /// Both TelsaVoClass and TDOCRClass have methods with these names, but their DispIds differ.
        /// Each call dispatches through the id on its own class.
        /// </summary>
        [DispId(1610809359)]
        public virtual extern bool LoadPDF([In(), MarshalAs(UnmanagedType.BStr)] string sFilePDF, [In()] short iPage);
        /// <summary>
        /// LoadPDF and LoadPage reuse the DispIds of SetMinThumbs and SetMaxThumbs on
        /// PDFUltimateClass; ids are resolved against each object's own interface, so the numbers
        /// do not clash.
        /// </summary>
        [DispId(1610809360)]
        public virtual extern bool LoadPage([In()] short iNumPage);
        /// <summary>
        /// Unlike TelsaVoClass.AggiungiCampo, this version also takes iTipoShape by reference
        /// before the text, so the shape type can be read back along with TxtExtracted.
        /// </summary>
        [DispId(1610809369)]
        public virtual extern bool AggiungiCampo([In()] float X1, [In()] float Y1, [In()] float X2, [In()] float Y2, [In(), Out()] ref TypeZone iTipoShape, [In(), Out(), MarshalAs(UnmanagedType.BStr)] ref string TxtExtracted);
        /// <summary>
        /// objShapeZona goes in and comes back in the packed ShapeZona layout; AddToCollection is a
        /// by-value VARIANT_BOOL that is true when omitted.
        /// </summary>
        [DispId(1610809371)]
        public virtual extern void AggiungiShape([In(), Out()] ref ShapeZona objShapeZona, [In(), MarshalAs(UnmanagedType.VariantBool)] [Optional(), DefaultParameterValue(true)] bool AddToCollection);
        [DispId(1610809391)]
        public virtual extern void EvidenziaLbl([In(), Out()] ref float X, [In(), Out()] ref float Y);
        [DispId(1610809392)]
        public virtual extern void ExtractText();
        [DispId(1610809399)]
        public virtual extern void DrawRectangle([In()] float lx, [In()] float ly, [In()] float lWidth, [In()] float lHeight);
        [DispId(1610809403)]
        public virtual extern void ClosePDF();

        /// <summary>
        /// ShowStatusBar is exposed as a get_/set_ method pair sharing one DispId rather than as a
        /// property, because the setter takes its value by reference; call set_ShowStatusBar(ref
        /// flag) with a variable.
        /// </summary>
        [DispId(1745027082)]
        public virtual extern void set_ShowStatusBar([In(), Out()] ref bool p0);
        [DispId(1745027082)]
        public virtual extern bool get_ShowStatusBar();
        /// <summary>
        /// AutoMark follows the same get_/set_ pattern as ShowStatusBar.
        /// </summary>
        [DispId(1745027073)]
        public virtual extern void set_AutoMark([In(), Out()] ref bool p0);
        [DispId(1745027073)]
        public virtual extern bool get_AutoMark();

        [DispId(1610809409)]
        public virtual extern void VisIndexZona();
        /// <summary>
        /// bCollegata is marshaled explicitly as VARIANT_BOOL and, like iIndex and sText, can come
        /// back changed.
        /// </summary>
        [DispId(1610809410)]
        public virtual extern void AssegnaZona([In(), Out()] ref short iIndex, [In(), Out(), MarshalAs(UnmanagedType.VariantBool)] ref bool bCollegata, [In(), Out(), MarshalAs(UnmanagedType.BStr)] ref string sText);
        /// <summary>
        /// When the argument is omitted, -1 is passed for iIndexShape.
        /// </summary>
        [DispId(1610809413)]
        public virtual extern void MoveOggettiShape([In(), Out()] [Optional(), DefaultParameterValue(((short)(-1)))] ref short iIndexShape);
        /// <summary>
        /// Answers through its by-reference arguments as well as its bool result: bExistZona and
        /// objShape are copied back after the call, so pass variables the caller can inspect.
        /// </summary>
        [DispId(1610809414)]
        public virtual extern bool InfoZona([In(), Out()] ref short iIndexZona, [In(), Out(), MarshalAs(UnmanagedType.VariantBool)] ref bool bExistZona, [In(), Out()] ref ShapeZona objShape);

        // Event accessors of __TDOCR_Event
        public virtual extern void add_CatturaTesto(__TDOCR_CatturaTestoEventHandler handler);
        /// <summary>
        /// This control raises seven events, each with its own add_/remove_ pair and handler type.
        /// </summary>
        public virtual extern void remove_CatturaTesto(__TDOCR_CatturaTestoEventHandler handler);
        public virtual extern void add_CatturaMatrice(__TDOCR_CatturaMatriceEventHandler handler);
        public virtual extern void remove_CatturaMatrice(__TDOCR_CatturaMatriceEventHandler handler);
        public virtual extern void add_AfterAddZone(__TDOCR_AfterAddZoneEventHandler handler);
        public virtual extern void remove_AfterAddZone(__TDOCR_AfterAddZoneEventHandler handler);
        public virtual extern void add_AfterRemoveZone(__TDOCR_AfterRemoveZoneEventHandler handler);
        public virtual extern void remove_AfterRemoveZone(__TDOCR_AfterRemoveZoneEventHandler handler);
        public virtual extern void add_AfterPageChange(__TDOCR_AfterPageChangeEventHandler handler);
        public virtual extern void remove_AfterPageChange(__TDOCR_AfterPageChangeEventHandler handler);
        public virtual extern void add_ActiveZoneChange(__TDOCR_ActiveZoneChangeEventHandler handler);
        public virtual extern void remove_ActiveZoneChange(__TDOCR_ActiveZoneChangeEventHandler handler);
        public virtual extern void add_VIOCRClick(__TDOCR_VIOCRClickEventHandler handler);
        public virtual extern void remove_VIOCRClick(__TDOCR_VIOCRClickEventHandler handler);
    }

    /// <summary>
    /// Values are explicit and shared with the COM side; sActive is 0, so in a zero-initialized
    /// PostIt or Protocollo every StatoAnnotation field reads as sActive.
    /// </summary>
    [Guid("7BD169C3-E5BB-4B9F-A232-3E45D35BDB56")]
    public enum StatoAnnotation
    {

        sActive = 0,

        sDeleted = 1,

        sClose = 2,

        sOpen = 3,

        sMinimized = 4,

        sMaximized = 5,
    }

    /// Structure ShapeZona
    [Guid("945B3AEF-B8B2-4154-A1DD-7E1BDBEC3490")]
    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public struct ShapeZona
    {
        /// Integer
        public short SZ01_iIndex;
        /// Integer
        public short SZ02_iTipoShape;
        /// StatoZone
        public StatoZone SZ03_iStatoShape;
        /// Single
        public float SZ04_selX1;
        /// Single
        public float SZ05_selY2;
        /// Single
        public float SZ06_selX2;
        /// Single
        public float SZ07_selY1;
        /// Single
        public float SZ08_X;
        /// Single
        public float SZ09_Y;
        /// Single
        public float SZ10_h;
        /// Single
        public float SZ11_w;
        /// String
        [MarshalAs(UnmanagedType.BStr)]
        public string SZ12_sTagZona;
    }

    /// <summary>
    /// Used by PDFUltimateClass.ThumbsPosition; PosLeft is 0 and is therefore the default value.
    /// </summary>
    [Guid("50F3EF97-6304-4823-8463-326A4EFCAAD3")]
    public enum PDFStyle
    {

        PosLeft = 0,

        PosRight = 1,
    }

    /// <summary>
    /// Passed by reference to TDOCRClass.ExecuteCommand. Values are explicit and non-contiguous
    /// (10–11, 20–25, 30–41) with no zero member, so default(CmdToolbar) or arithmetic on members
    /// can give a value with no name.
    /// </summary>
    [Guid("AE2B2C48-7985-4D6F-B77B-03695D9161F0")]
    public enum CmdToolbar
    {

        CMD_ZOOM_IN = 10,

        CMD_ZOOM_OUT = 11,

        CMD_ZONE_DRW_GREEN = 20,

        CMD_ZONE_DRW_BLUE = 21,

        CMD_ZONE_DRW_ORANGE = 22,

        CMD_ZONE_DRW_PURPLE = 23,

        CMD_ZONE_DRW_RED = 24,

        CMD_ZONE_DRW_YELLOW = 25,

        /// <summary>
        /// Declared out of numeric order; only the explicit value matters, so moving the line
        /// changes nothing, but changing 35 changes the command sent.
        /// </summary>
        CMD_pointer = 35,

        CMD_SELECT = 30,

        CMD_ADD_ZONE = 33,

        CMD_MOVE_ZONE = 32,

        CMD_DELETE_ZONE = 31,

        CMD_DELETE_ALL_ZONE = 34,

        CMD_ASSEGNA = 36,

        CMD_ASSEGNA_POPUP = 37,

        CMD_ASSEGNA_DRAG_DROP = 38,

        CMD_RESIZE_ZONE = 39,

        CMD_AUTOMARK = 40,

        CMD_VIS_NASC_CAMPI = 41,
    }

    /// <summary>
    /// Starts at 1 with no zero member, so default(StatoZone), like SZ03_iStatoShape in a freshly
    /// zeroed ShapeZona, is 0 and matches none of these names.
    /// </summary>
    [Guid("C0AFE19B-4E07-418C-A3A0-3C7E1EF5F929")]
    public enum StatoZone
    {

        CREATA = 1,

        MODIFICATA = 2,

        ASSEGNATA = 3,

        ELIMINATA = 4,
    }

    /// <summary>
    /// MP_DEFAULT is 0, so an uninitialized MousePointer reads as MP_DEFAULT.
    /// </summary>
    [Guid("3363596F-9DC6-4F77-969E-5582DB2DA046")]
    public enum MousePointer
    {

        MP_DEFAULT = 0,

        MP_POINTER = 1,

        MP_RESIZE = 2,

        MP_CROSS = 3,

        MP_ASSEGNA = 4,

        MP_MOVE = 5,
    }

    /// <summary>
    /// Members are raw integers passed to the COM side unchanged; cBlack is 0, so a
    /// zero-initialized PostIt has its oColor set to cBlack.
    /// </summary>
    [Guid("6C1EFFE6-AFEA-45E8-B7D6-FBB8CEE35864")]
    public enum ColorList
    {

        cYellow = 12648447,

        cRed = 12632319,

        cGreen = 12648384,

        cLightBlue = 16777152,

        cBlue = 15223053,

        cCyan = 16711935,

        cBrown = 4210816,

        cBlack = 0,

        cGray = 12632256,

        cWhite = 16777215,
    }
}
#pragma warning restore CS1591
