/*
 * Declares the handler types for the hosted controls' events, one group per control. Every
 * delegate here is multicast and returns void. Where e is a class with public fields, as the TDOCR
 * and ZALVETOPro argument objects are, several handlers on one event run in subscription order on
 * the same e object. So a value the first handler writes into e is what the second one reads, and
 * any result goes back only through e.
 */
namespace AxGaldeZo
{
    /// <summary>
    /// Handlers of the hosts' events: the sender is the host control, e carries the event's
    /// arguments (fields that a handler may change where the control passes them by reference).
    /// Events with no arguments use System.EventHandler.
    /// </summary>
    public delegate void __TDViewer_MouseMoveEventHandler(object sender, __TDViewer_MouseMoveEvent e);
    /// <summary>
    /// Three TDViewer handlers, RefreshAnteprimaLente, AfterLenteClosed and
    /// AfterProtocolloIvaIsMoved, share event names with ZALVETOPro handlers further down. They are
    /// still distinct delegate types, so an instance of one cannot be stored in an event declared
    /// with the other.
    /// </summary>
    public delegate void __TDViewer_MouseDownEventHandler(object sender, __TDViewer_MouseDownEvent e);
    public delegate void __TDViewer_MouseUpEventHandler(object sender, __TDViewer_MouseUpEvent e);
    public delegate void __TDViewer_RigaColonnaEventHandler(object sender, __TDViewer_RigaColonnaEvent e);
    public delegate void __TDViewer_AnnotationMoveEventHandler(object sender, __TDViewer_AnnotationMoveEvent e);
    public delegate void __TDViewer_PostItModificatoEventHandler(object sender, __TDViewer_PostItModificatoEvent e);
    public delegate void __TDViewer_PDFPageChangeEventHandler(object sender, __TDViewer_PDFPageChangeEvent e);
    public delegate void __TDViewer_AfterPageRotateEventHandler(object sender, __TDViewer_AfterPageRotateEvent e);
    public delegate void __TDViewer_SelAreaStopEventHandler(object sender, __TDViewer_SelAreaStopEvent e);
    public delegate void __TDViewer_RefreshAnteprimaLenteEventHandler(object sender, __TDViewer_RefreshAnteprimaLenteEvent e);
    public delegate void __TDViewer_AfterLenteClosedEventHandler(object sender, __TDViewer_AfterLenteClosedEvent e);
    public delegate void __TDViewer_AfterProtocolloIvaIsMovedEventHandler(object sender, __TDViewer_AfterProtocolloIvaIsMovedEvent e);

    /// <summary>
    /// ZALVETOPro handlers, whose argument classes are in AxZALVETOProEvents.cs. The values a
    /// handler leaves in e when it returns are the ones the control gets back, so these handlers
    /// can answer the control and not only observe it.
    /// </summary>
    public delegate void __ZALVETOPro_BeforePageLoadEventHandler(object sender, __ZALVETOPro_BeforePageLoadEvent e);
    public delegate void __ZALVETOPro_AfterPageLoadEventHandler(object sender, __ZALVETOPro_AfterPageLoadEvent e);
    public delegate void __ZALVETOPro_ZoomViewerChangeEventHandler(object sender, __ZALVETOPro_ZoomViewerChangeEvent e);
    public delegate void __ZALVETOPro_LastPosFileEventHandler(object sender, __ZALVETOPro_LastPosFileEvent e);
    public delegate void __ZALVETOPro_EsportaDocumentoEventHandler(object sender, __ZALVETOPro_EsportaDocumentoEvent e);
    public delegate void __ZALVETOPro_EsportaPagineEventHandler(object sender, __ZALVETOPro_EsportaPagineEvent e);
    public delegate void __ZALVETOPro_StampaDocumentoEventHandler(object sender, __ZALVETOPro_StampaDocumentoEvent e);
    public delegate void __ZALVETOPro_StampaPagineEventHandler(object sender, __ZALVETOPro_StampaPagineEvent e);
    public delegate void __ZALVETOPro_AfterPrintScreenAreaLenteEventHandler(object sender, __ZALVETOPro_AfterPrintScreenAreaLenteEvent e);
    public delegate void __ZALVETOPro_RefreshAnteprimaLenteEventHandler(object sender, __ZALVETOPro_RefreshAnteprimaLenteEvent e);
    public delegate void __ZALVETOPro_AfterLenteClosedEventHandler(object sender, __ZALVETOPro_AfterLenteClosedEvent e);
    public delegate void __ZALVETOPro_CatturaAreaLenteEsternaEventHandler(object sender, __ZALVETOPro_CatturaAreaLenteEsternaEvent e);
    public delegate void __ZALVETOPro_IncrementaZoomLenteEsternaEventHandler(object sender, __ZALVETOPro_IncrementaZoomLenteEsternaEvent e);
    public delegate void __ZALVETOPro_DecrementaZoomLenteEsternaEventHandler(object sender, __ZALVETOPro_DecrementaZoomLenteEsternaEvent e);
    public delegate void __ZALVETOPro_AfterProtocolloIvaIsMovedEventHandler(object sender, __ZALVETOPro_AfterProtocolloIvaIsMovedEvent e);
    public delegate void __ZALVETOPro_AfterSelAreaDocEventHandler(object sender, __ZALVETOPro_AfterSelAreaDocEvent e);

    /// <summary>
    /// The three PDFUltimate handlers, each taking its own argument class; like the rest, they can
    /// hand data back only through e.
    /// </summary>
    public delegate void __PDFUltimate_AfterLoadPageEventHandler(object sender, __PDFUltimate_AfterLoadPageEvent e);
    public delegate void __PDFUltimate_ResizeThumbsEventHandler(object sender, __PDFUltimate_ResizeThumbsEvent e);
    public delegate void __PDFUltimate_AfterPageThumbsSelectedEventHandler(object sender, __PDFUltimate_AfterPageThumbsSelectedEvent e);

    /// <summary>
    /// TelsaVo and TDOCR both have CatturaTesto and CatturaMatrice handlers, but these are separate
    /// types; subscribing to AxTDOCR's events needs the __TDOCR_ ones.
    /// </summary>
    public delegate void __TelsaVo_CatturaTestoEventHandler(object sender, __TelsaVo_CatturaTestoEvent e);
    public delegate void __TelsaVo_CatturaMatriceEventHandler(object sender, __TelsaVo_CatturaMatriceEvent e);

    /// <summary>
    /// TDOCR handlers, matched one to one with the seven events that AxTDOCR declares and raises
    /// through its RaiseOn methods.
    /// </summary>
    public delegate void __TDOCR_CatturaTestoEventHandler(object sender, __TDOCR_CatturaTestoEvent e);
    public delegate void __TDOCR_CatturaMatriceEventHandler(object sender, __TDOCR_CatturaMatriceEvent e);
    public delegate void __TDOCR_AfterAddZoneEventHandler(object sender, __TDOCR_AfterAddZoneEvent e);
    public delegate void __TDOCR_AfterRemoveZoneEventHandler(object sender, __TDOCR_AfterRemoveZoneEvent e);
    public delegate void __TDOCR_AfterPageChangeEventHandler(object sender, __TDOCR_AfterPageChangeEvent e);
    public delegate void __TDOCR_ActiveZoneChangeEventHandler(object sender, __TDOCR_ActiveZoneChangeEvent e);
    public delegate void __TDOCR_VIOCRClickEventHandler(object sender, __TDOCR_VIOCRClickEvent e);

    /// <summary>
    /// BelveTor handlers used by AxBelveTor's events. TagsDopoSposta and AfterUpdateStrutDoc have
    /// no entry here because that host declares them with plain System.EventHandler.
    /// </summary>
    public delegate void __BelveTor_SelezioneDaKeyEventHandler(object sender, __BelveTor_SelezioneDaKeyEvent e);
    public delegate void __BelveTor_CliccatoEventHandler(object sender, __BelveTor_CliccatoEvent e);
    public delegate void __BelveTor_BeforeRuotatoEventHandler(object sender, __BelveTor_BeforeRuotatoEvent e);
    public delegate void __BelveTor_BeforeRuotatoBackgroundEventHandler(object sender, __BelveTor_BeforeRuotatoBackgroundEvent e);
    public delegate void __BelveTor_RuotatoEventHandler(object sender, __BelveTor_RuotatoEvent e);
    public delegate void __BelveTor_KeyDownEventHandler(object sender, __BelveTor_KeyDownEvent e);
    public delegate void __BelveTor_EliminatoEventHandler(object sender, __BelveTor_EliminatoEvent e);
    public delegate void __BelveTor_AfterLoadRangeEventHandler(object sender, __BelveTor_AfterLoadRangeEvent e);
    public delegate void __BelveTor_DblCliccatoEventHandler(object sender, __BelveTor_DblCliccatoEvent e);
    public delegate void __BelveTor_ProgressLoadFileEventHandler(object sender, __BelveTor_ProgressLoadFileEvent e);
    public delegate void __BelveTor_AfterPageSelectedEventHandler(object sender, __BelveTor_AfterPageSelectedEvent e);
    public delegate void __BelveTor_AfterPageUnSelectedEventHandler(object sender, __BelveTor_AfterPageUnSelectedEvent e);
    public delegate void __BelveTor_AfterPageHighlightEventHandler(object sender, __BelveTor_AfterPageHighlightEvent e);
    public delegate void __BelveTor_CtrlPressEventHandler(object sender, __BelveTor_CtrlPressEvent e);
    public delegate void __BelveTor_ShiftPressEventHandler(object sender, __BelveTor_ShiftPressEvent e);
}
