/*
 * Declares the COM interop contracts that .NET uses to reach a group of document viewer and OCR
 * components. One interface, _TDViewerArea, carries methods the program calls. Four interfaces
 * number their members from DispId 1, and most of their members have a delegate type with a
 * matching signature. The runtime matches each interface to its COM counterpart by the Guid
 * attribute and calls each member by its DispId, so both values must match the component's type
 * library exactly, while the C# names can change. Strings are marshaled as BSTR and object values
 * as VARIANT.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace GaldeZo
{
    /// <summary>
    /// Interface for the component's viewer-area methods; the program calls these. Its Guid and its
    /// DispIds are how the runtime finds each method, so they must stay exactly as declared. The
    /// DispIds are not consecutive and cannot be renumbered.
    /// </summary>
    [ComImport]
    [TypeLibType(4304)]
    [Guid("381BAB91-CB62-4351-A4C5-5C4A3782C54B")]
    public interface _TDViewerArea
    {
        /// <summary>
        /// The bool result uses the default COM marshaling for bool. No PreserveSig is set here, so
        /// a failure HRESULT from the component is raised as a COMException, not returned.
        /// </summary>
        [DispId(1610809350)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool ClearAnteprima();
        /// <summary>
        /// Every argument is passed [In, Out] ref, so the component can overwrite any of them,
        /// including sDescErr, and the caller sees the new values after the call. The caller must
        /// therefore pass variables, not constants. The geometry arguments are 16-bit shorts, so
        /// they only hold -32768 to 32767; a width of 40000 does not fit. The object result comes
        /// back as a VARIANT.
        /// </summary>
        [DispId(1610809351)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object LoadAnteprimaFile([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sNomeFile, [In, Out] ref short iCurrentPage, [In, Out] ref short iRotateAnglePage, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sLabelZona, [In, Out] ref short iLeft, [In, Out] ref short iTop, [In, Out] ref short iWidth, [In, Out] ref short iHeight, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sDescErr);
        /// <summary>
        /// Has the same parameter shape as LoadAnteprimaFile, but the source is a System.Array
        /// passed by ref instead of a file name. Because the array is passed by ref, the component
        /// may replace it, and the caller's variable then points to what came back.
        /// </summary>
        [DispId(1610809352)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object LoadAnteprimaStream([In, Out] ref Array oFileStream, [In, Out] ref short iCurrentPage, [In, Out] ref short iRotateAnglePage, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sLabelZona, [In, Out] ref short iLeft, [In, Out] ref short iTop, [In, Out] ref short iWidth, [In, Out] ref short iHeight, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sDescErr);
        /// <summary>
        /// fZoomPage is a double passed by ref, unlike the short geometry values around it, so
        /// fractional zoom values go both ways.
        /// </summary>
        [DispId(1610809354)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool AggiornaAnteprima([In, Out] ref double fZoomPage, [In, Out] ref short iLeft, [In, Out] ref short iTop, [In, Out] ref short iWidth, [In, Out] ref short iHeight);
        [DispId(1610809364)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ResizeUserControl();
        /// <summary>
        /// Returns nothing, so its results can only come back through the six ref shorts. Four of
        /// these are named for the PDF and two for the viewer.
        /// </summary>
        [DispId(1610809369)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void InfoZona([In, Out] ref short iLeftPDF, [In, Out] ref short iTopPDF, [In, Out] ref short iWidthPDF, [In, Out] ref short iHeightPDF, [In, Out] ref short iWidthViewer, [In, Out] ref short iHeightViewer);
    }

    /// <summary>
    /// Interface with two members; its CatturaMatrice delegate below has the same signature.
    /// Changing a DispId here would stop the matching COM call from reaching the right member.
    /// </summary>
    [ComImport]
    [InterfaceType(2)]
    [Guid("43933582-3FC6-48FA-8F40-8B801238871D")]
    [TypeLibType(4240)]
    public interface __TelsaVo
    {
        /// <summary>
        /// PreserveSig keeps this exact signature when marshaling, so no HRESULT is turned into an
        /// exception. The text arrives as a BSTR and is marshaled in only.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void CatturaTesto([In, MarshalAs(UnmanagedType.BStr)] string Testo);
        /// <summary>
        /// The array is passed [In, Out] by ref, with no separate row or column counts. Any size
        /// information has to come from the array itself.
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void CatturaMatrice([In, Out] ref Array Matrix);
    }

    /// <summary>
    /// ComVisible(false) keeps this delegate out of COM type export; it exists only for the .NET
    /// side. It has the same parameters as CatturaMatrice above.
    /// </summary>
    [ComVisible(false)]
    public delegate void __TelsaVo_CatturaMatriceEventHandler([In, Out] ref Array Matrix);

    [ComVisible(false)]
    public delegate void __TelsaVo_CatturaTestoEventHandler([In, MarshalAs(UnmanagedType.BStr)] string Testo);

    /// <summary>
    /// Seven-member interface. Each member has one of the delegates declared right after it,
    /// matched by signature.
    /// </summary>
    [ComImport]
    [Guid("175DB59C-AF8B-48DB-ABAF-DB2A2C0FD96B")]
    [InterfaceType(2)]
    [TypeLibType(4240)]
    public interface __PDFUltimate
    {
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void SetFirstLastPageDoc();
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void AfterLoadPage([In, Out] ref short iNumPaginaLoad);
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void StartLoadThums();
        [DispId(4)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void StopLoadThums();
        [DispId(5)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void AfterUpdateStuttDoc();
        /// <summary>
        /// Both widths are passed by ref, so a handler can change either width and the new value is
        /// marshaled back.
        /// </summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void ResizeThumbs([In, Out] ref short ThumbsWidth, [In, Out] ref short ViewerWidth);
        [DispId(7)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void AfterPageThumbsSelected([In, Out] ref short iTotPagSel);
    }

    /// <summary>
    /// The seven delegates below have the same signatures as the __PDFUltimate members. Three of
    /// them take no arguments, because their interface members take none.
    /// </summary>
    [ComVisible(false)]
    public delegate void __PDFUltimate_AfterLoadPageEventHandler([In, Out] ref short iNumPaginaLoad);

    [ComVisible(false)]
    public delegate void __PDFUltimate_AfterPageThumbsSelectedEventHandler([In, Out] ref short iTotPagSel);

    [ComVisible(false)]
    public delegate void __PDFUltimate_AfterUpdateStuttDocEventHandler();

    [ComVisible(false)]
    public delegate void __PDFUltimate_ResizeThumbsEventHandler([In, Out] ref short ThumbsWidth, [In, Out] ref short ViewerWidth);

    [ComVisible(false)]
    public delegate void __PDFUltimate_SetFirstLastPageDocEventHandler();

    [ComVisible(false)]
    public delegate void __PDFUltimate_StartLoadThumsEventHandler();

    [ComVisible(false)]
    public delegate void __PDFUltimate_StopLoadThumsEventHandler();

    /// <summary>
    /// Seven-member interface. Its CatturaMatrice signature differs from the one in __TelsaVo, so
    /// the two delegate types cannot be swapped.
    /// </summary>
    [ComImport]
    [TypeLibType(4240)]
    [InterfaceType(2)]
    [Guid("E68F60A2-A637-4DC9-8729-F55E9EDD4985")]
    public interface __TDOCR
    {
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void CatturaTesto([In, MarshalAs(UnmanagedType.BStr)] string Testo);
        /// <summary>
        /// Here the matrix arrives as a VARIANT together with two counts. The counts are [In] and
        /// passed by value, so changes made by a handler do not go back to the component. Only the
        /// matrix object itself is shared.
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void CatturaMatrice([In, MarshalAs(UnmanagedType.Struct)] object Matrix, [In] short iNumCol, [In] short iNumRow);
        /// <summary>
        /// Both the zone index and the ShapeZona value are passed [In, Out] by ref, so a handler
        /// that edits Sh changes the value marshaled back.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void AfterAddZone([In, Out] ref short iIndexZ, [In, Out] ref ShapeZona Sh);
        [DispId(4)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void AfterRemoveZone([In, Out] ref short iIndexZ);
        /// <summary>
        /// Passes the new page and the last page together, so a handler can compare them in one
        /// call.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void AfterPageChange([In, Out] ref short iNewPag, [In, Out] ref short iLastPag);
        [DispId(6)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void ActiveZoneChange([In, Out] ref short iIndexZ);
        [DispId(7)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void VIOCRClick([In, Out] ref short iIndexZ);
    }

    [ComVisible(false)]
    public delegate void __TDOCR_ActiveZoneChangeEventHandler([In, Out] ref short iIndexZ);

    [ComVisible(false)]
    public delegate void __TDOCR_AfterAddZoneEventHandler([In, Out] ref short iIndexZ, [In, Out] ref ShapeZona Sh);

    [ComVisible(false)]
    public delegate void __TDOCR_AfterPageChangeEventHandler([In, Out] ref short iNewPag, [In, Out] ref short iLastPag);

    [ComVisible(false)]
    public delegate void __TDOCR_AfterRemoveZoneEventHandler([In, Out] ref short iIndexZ);

    /// <summary>
    /// This delegate keeps the by-value counts and the VARIANT matrix of __TDOCR.CatturaMatrice,
    /// not the ref Array form used by __TelsaVo.
    /// </summary>
    [ComVisible(false)]
    public delegate void __TDOCR_CatturaMatriceEventHandler([In, MarshalAs(UnmanagedType.Struct)] object Matrix, [In] short iNumCol, [In] short iNumRow);

    [ComVisible(false)]
    public delegate void __TDOCR_CatturaTestoEventHandler([In, MarshalAs(UnmanagedType.BStr)] string Testo);

    [ComVisible(false)]
    public delegate void __TDOCR_VIOCRClickEventHandler([In, Out] ref short iIndexZ);

    /// <summary>
    /// Largest of the interfaces, with DispIds 1 through 18. The delegates after it cover only some
    /// of these members.
    /// </summary>
    [ComImport]
    [Guid("B21D6A79-5A70-4364-941D-9A43EB051F4A")]
    [InterfaceType(2)]
    [TypeLibType(4240)]
    public interface __ZALVETOPro
    {
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void SetFirstLastPageDoc();
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void BeforePageLoad([In, Out] ref short iOldPag, [In, Out] ref short iNewPag);
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void AfterPageLoad([In, Out] ref short iNumPagina, [In, Out] ref short iNumQuadrante);
        [DispId(4)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void ZoomViewerChange([In, Out] ref short iZoom);
        /// <summary>
        /// The two positions are int rather than short, so they can go beyond the 16-bit range used
        /// by the other geometry values. bLockPosFile is also passed by ref.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void LastPosFile([In, Out] ref bool bLockPosFile, [In, Out] ref int iPosV, [In, Out] ref int iPosH);
        [DispId(6)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void SalvaDocumento();
        /// <summary>
        /// EsportaDocumento and StampaDocumento take the same three ref flags. EsportaPagine and
        /// StampaPagine share a page-plus-flag shape.
        /// </summary>
        [DispId(7)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void EsportaDocumento([In, Out] ref bool bOriginalDocument, [In, Out] ref bool bPrintProtocollo, [In, Out] ref bool bPrintAll);
        [DispId(8)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void EsportaPagine([In, Out] ref short iCurPage, [In, Out] ref bool bPrintAll);
        [DispId(9)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void StampaDocumento([In, Out] ref bool bOriginalDocument, [In, Out] ref bool bPrintProtocollo, [In, Out] ref bool bPrintAll);
        [DispId(10)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void StampaPagine([In, Out] ref short iCurPage, [In, Out] ref bool bPrintAll);
        /// <summary>
        /// Takes seven ref values: a stamp index, a BSTR label, a page, an angle, and three
        /// geometry shorts. Every one of them can be changed on return.
        /// </summary>
        [DispId(11)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void AfterPrintScreenAreaLente([In, Out] ref short iIndexStamp, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sLabelFld, [In, Out] ref short iCurrentPage, [In, Out] ref short iAngleRotate, [In, Out] ref short iLeft, [In, Out] ref short iTop, [In, Out] ref short iWidth);
        [DispId(12)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void RefreshAnteprimaLente([In, Out] ref short iCurrentPageLente, [In, Out] ref short iAngleRotate, [In, Out] ref short iLeftLente, [In, Out] ref short iTopLente, [In, Out] ref short iWidthLente);
        [DispId(13)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void AfterLenteClosed([In, Out] ref bool Esterna);
        [DispId(14)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void CatturaAreaLenteEsterna([In, Out] ref short IndexZona);
        [DispId(15)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void IncrementaZoomLenteEsterna([In, Out] ref short Value);
        [DispId(16)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void DecrementaZoomLenteEsterna([In, Out] ref short Value);
        /// <summary>
        /// sTipoSave is a BSTR passed by ref. The two percentage values are shorts, so they are
        /// whole numbers.
        /// </summary>
        [DispId(17)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void AfterProtocolloIvaIsMoved([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sTipoSave, [In, Out] ref short iPercLeft, [In, Out] ref short iPercTop);
        [DispId(18)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void AfterSelAreaDoc([In, Out] ref bool bShowAnteprimaArea, [In, Out] ref short iLeftViewer, [In, Out] ref short iTopViewer, [In, Out] ref short iHeightViewer, [In, Out] ref short iWidthViewer);
    }

    [ComVisible(false)]
    public delegate void __ZALVETOPro_AfterLenteClosedEventHandler([In, Out] ref bool Esterna);

    [ComVisible(false)]
    public delegate void __ZALVETOPro_AfterPageLoadEventHandler([In, Out] ref short iNumPagina, [In, Out] ref short iNumQuadrante);

    /// <summary>
    /// Must keep the same order and types as the seven parameters of AfterPrintScreenAreaLente. A
    /// mismatch would break the pairing between the delegate and that member.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ZALVETOPro_AfterPrintScreenAreaLenteEventHandler([In, Out] ref short iIndexStamp, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sLabelFld, [In, Out] ref short iCurrentPage, [In, Out] ref short iAngleRotate, [In, Out] ref short iLeft, [In, Out] ref short iTop, [In, Out] ref short iWidth);

    [ComVisible(false)]
    public delegate void __ZALVETOPro_AfterProtocolloIvaIsMovedEventHandler([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sTipoSave, [In, Out] ref short iPercLeft, [In, Out] ref short iPercTop);

    [ComVisible(false)]
    public delegate void __ZALVETOPro_AfterSelAreaDocEventHandler([In, Out] ref bool bShowAnteprimaArea, [In, Out] ref short iLeftViewer, [In, Out] ref short iTopViewer, [In, Out] ref short iHeightViewer, [In, Out] ref short iWidthViewer);

    [ComVisible(false)]
    public delegate void __ZALVETOPro_BeforePageLoadEventHandler([In, Out] ref short iOldPag, [In, Out] ref short iNewPag);

    [ComVisible(false)]
    public delegate void __ZALVETOPro_CatturaAreaLenteEsternaEventHandler([In, Out] ref short IndexZona);

    [ComVisible(false)]
    public delegate void __ZALVETOPro_DecrementaZoomLenteEsternaEventHandler([In, Out] ref short Value);

    /// <summary>
    /// Uses the same three-flag shape as EsportaDocumento. A handler can rewrite any flag, and the
    /// changed value is marshaled back.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ZALVETOPro_EsportaDocumentoEventHandler([In, Out] ref bool bOriginalDocument, [In, Out] ref bool bPrintProtocollo, [In, Out] ref bool bPrintAll);

    [ComVisible(false)]
    public delegate void __ZALVETOPro_EsportaPagineEventHandler([In, Out] ref short iCurPage, [In, Out] ref bool bPrintAll);

    [ComVisible(false)]
    public delegate void __ZALVETOPro_IncrementaZoomLenteEsternaEventHandler([In, Out] ref short Value);
}
