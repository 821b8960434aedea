/*
 * Declares, for each of eight controls, a coclass interface that joins the control's class
 * interface with its event interface, so one reference offers both the methods and the
 * add_/remove_ handler methods. The event interfaces list only add_/remove_ method pairs. When a
 * control object is used through one of them, the runtime routes each call to the provider type
 * named in that interface's ComEventInterface attribute. The two enums exist so that signatures
 * can name those types, and callers fill them by casting integers.
 */
using System.Runtime.InteropServices;

namespace GaldeZo
{
    /// <summary>
    /// Coclass interfaces: each carries the IID of its class interface (_X) and names the coclass
    /// that "new X()" creates. For _TDViewer, _PDFUltimate, _TelsaVo and _TDOCR that IID is a
    /// fresh GUID, not the control's own.
    /// </summary>
    [ComImport, Guid("729C6D3B-6F79-45B4-84A1-F18B9093F897"), CoClass(typeof(TDViewerClass))]
    public interface TDViewer : _TDViewer, __TDViewer_Event
    {
    }

    /// <summary>
    /// This follows the same pattern as TDViewer. _PDFUltimate.ObjPDFPro returns this type, so an
    /// object reached through the viewer also exposes the __ZALVETOPro_Event handler methods
    /// without a further cast.
    /// </summary>
    [ComImport, Guid("32B6A249-39C6-4A7D-A2C0-763508A8E551"), CoClass(typeof(ZALVETOProClass))]
    public interface ZALVETOPro : _ZALVETOPro, __ZALVETOPro_Event
    {
    }

    /// <summary>
    /// The Guid must stay equal to the one on _PDFUltimate. Casting an object to PDFUltimate makes
    /// the runtime QueryInterface for this Guid, so the object must answer it exactly as it answers
    /// a cast to _PDFUltimate.
    /// </summary>
    [ComImport, Guid("8EBAFC40-C821-4A09-8962-8F4F74ED9AE2"), CoClass(typeof(PDFUltimateClass))]
    public interface PDFUltimate : _PDFUltimate, __PDFUltimate_Event
    {
    }

    [ComImport, Guid("9805A8B7-1785-473D-AD0C-E36A5A99E398"), CoClass(typeof(TelsaVoClass))]
    public interface TelsaVo : _TelsaVo, __TelsaVo_Event
    {
    }

    [ComImport, Guid("97F33018-F966-4620-AB6C-8F625903FBB4"), CoClass(typeof(TDOCRClass))]
    public interface TDOCR : _TDOCR, __TDOCR_Event
    {
    }

    /// <summary>
    /// _PDFUltimate.ObjThumbs returns this type, so the thumbnail object it hands back can take
    /// handlers for every pair in __BelveTor_Event directly.
    /// </summary>
    [ComImport, Guid("D8EDC315-9592-40C8-A32D-9C0A3B57965A"), CoClass(typeof(BelveTorClass))]
    public interface BelveTor : _BelveTor, __BelveTor_Event
    {
    }

    /// <summary>
    /// It inherits __TDViewerArea_Event, which declares no methods, so no handler can be attached
    /// to the preview area through this interface.
    /// </summary>
    [ComImport, Guid("381BAB91-CB62-4351-A4C5-5C4A3782C54B"), CoClass(typeof(TDViewerAreaClass))]
    public interface TDViewerArea : _TDViewerArea, __TDViewerArea_Event
    {
    }

    /// <summary>
    /// This is the only coclass interface here that inherits no event interface. "new
    /// vbPDFParser()" still creates vbPDFParserClass, but it offers no add_/remove_ methods.
    /// </summary>
    [ComImport, Guid("8DD288F8-462B-4963-984E-34C14014C9CB"), CoClass(typeof(vbPDFParserClass))]
    public interface vbPDFParser : _vbPDFParser
    {
    }

    /// <summary>
    /// Source interface of the preview area: it declares no event. Its IID is the one the area's
    /// event provider looks up.
    /// </summary>
    [ComImport, Guid("02210050-4E92-487D-9C96-27A1E83889C5"), InterfaceType(2), TypeLibType(4240)]
    public interface __TDViewerArea
    {
    }

    /// <summary>
    /// Event interfaces: a handler is added and removed through the provider named in
    /// ComEventInterface, which advises a sink helper on the control's connection point.
    /// </summary>
    [ComVisible(false), ComEventInterface(typeof(__TDViewer), typeof(__TDViewer_EventProvider)), TypeLibType(16)]
    public interface __TDViewer_Event
    {
        /// <summary>
        /// These are ordinary interface methods, not C# events, so callers write
        /// add_MouseMove(handler) and remove_MouseMove(handler) explicitly; += and -= do not
        /// compile against this interface.
        /// </summary>
        void add_MouseMove(__TDViewer_MouseMoveEventHandler handler);
        void remove_MouseMove(__TDViewer_MouseMoveEventHandler handler);
        void add_MouseDown(__TDViewer_MouseDownEventHandler handler);
        void remove_MouseDown(__TDViewer_MouseDownEventHandler handler);
        void add_MouseUp(__TDViewer_MouseUpEventHandler handler);
        void remove_MouseUp(__TDViewer_MouseUpEventHandler handler);
        void add_RigaColonna(__TDViewer_RigaColonnaEventHandler handler);
        void remove_RigaColonna(__TDViewer_RigaColonnaEventHandler handler);
        void add_AnnotationMove(__TDViewer_AnnotationMoveEventHandler handler);
        void remove_AnnotationMove(__TDViewer_AnnotationMoveEventHandler handler);
        void add_PostItModificato(__TDViewer_PostItModificatoEventHandler handler);
        void remove_PostItModificato(__TDViewer_PostItModificatoEventHandler handler);
        void add_PDFPageChange(__TDViewer_PDFPageChangeEventHandler handler);
        void remove_PDFPageChange(__TDViewer_PDFPageChangeEventHandler handler);
        void add_AfterPageRotate(__TDViewer_AfterPageRotateEventHandler handler);
        void remove_AfterPageRotate(__TDViewer_AfterPageRotateEventHandler handler);
        void add_SelAreaStop(__TDViewer_SelAreaStopEventHandler handler);
        void remove_SelAreaStop(__TDViewer_SelAreaStopEventHandler handler);
        /// <summary>
        /// __TDViewer_RefreshAnteprimaLenteEventHandler is a different delegate type from the
        /// ZALVETOPro one of the same name. One handler method therefore needs a separate delegate
        /// instance for each control it listens to.
        /// </summary>
        void add_RefreshAnteprimaLente(__TDViewer_RefreshAnteprimaLenteEventHandler handler);
        void remove_RefreshAnteprimaLente(__TDViewer_RefreshAnteprimaLenteEventHandler handler);
        void add_AfterLenteClosed(__TDViewer_AfterLenteClosedEventHandler handler);
        void remove_AfterLenteClosed(__TDViewer_AfterLenteClosedEventHandler handler);
        /// <summary>
        /// AfterProtocolloIvaIsMoved also appears on __ZALVETOPro_Event with its own delegate type.
        /// Attaching to one control does not attach to the other.
        /// </summary>
        void add_AfterProtocolloIvaIsMoved(__TDViewer_AfterProtocolloIvaIsMovedEventHandler handler);
        void remove_AfterProtocolloIvaIsMoved(__TDViewer_AfterProtocolloIvaIsMovedEventHandler handler);
    }

    /// <summary>
    /// Calls made through this interface reach __ZALVETOPro_EventProvider, which is built around
    /// the control's source interface __ZALVETOPro. Each add_ must be matched by the remove_ of the
    /// same pair to detach.
    /// </summary>
    [ComVisible(false), ComEventInterface(typeof(__ZALVETOPro), typeof(__ZALVETOPro_EventProvider)), TypeLibType(16)]
    public interface __ZALVETOPro_Event
    {
        /// <summary>
        /// SetFirstLastPageDoc is declared here and on __PDFUltimate_Event. The two delegate types
        /// differ, so a handler written for one is not accepted by the other without a new
        /// delegate.
        /// </summary>
        void add_SetFirstLastPageDoc(__ZALVETOPro_SetFirstLastPageDocEventHandler handler);
        void remove_SetFirstLastPageDoc(__ZALVETOPro_SetFirstLastPageDocEventHandler handler);
        void add_BeforePageLoad(__ZALVETOPro_BeforePageLoadEventHandler handler);
        void remove_BeforePageLoad(__ZALVETOPro_BeforePageLoadEventHandler handler);
        void add_AfterPageLoad(__ZALVETOPro_AfterPageLoadEventHandler handler);
        void remove_AfterPageLoad(__ZALVETOPro_AfterPageLoadEventHandler handler);
        void add_ZoomViewerChange(__ZALVETOPro_ZoomViewerChangeEventHandler handler);
        void remove_ZoomViewerChange(__ZALVETOPro_ZoomViewerChangeEventHandler handler);
        void add_LastPosFile(__ZALVETOPro_LastPosFileEventHandler handler);
        void remove_LastPosFile(__ZALVETOPro_LastPosFileEventHandler handler);
        void add_SalvaDocumento(__ZALVETOPro_SalvaDocumentoEventHandler handler);
        void remove_SalvaDocumento(__ZALVETOPro_SalvaDocumentoEventHandler handler);
        void add_EsportaDocumento(__ZALVETOPro_EsportaDocumentoEventHandler handler);
        void remove_EsportaDocumento(__ZALVETOPro_EsportaDocumentoEventHandler handler);
        void add_EsportaPagine(__ZALVETOPro_EsportaPagineEventHandler handler);
        void remove_EsportaPagine(__ZALVETOPro_EsportaPagineEventHandler handler);
        void add_StampaDocumento(__ZALVETOPro_StampaDocumentoEventHandler handler);
        void remove_StampaDocumento(__ZALVETOPro_StampaDocumentoEventHandler handler);
        void add_StampaPagine(__ZALVETOPro_StampaPagineEventHandler handler);
        void remove_StampaPagine(__ZALVETOPro_StampaPagineEventHandler handler);
        void add_AfterPrintScreenAreaLente(__ZALVETOPro_AfterPrintScreenAreaLenteEventHandler handler);
        void remove_AfterPrintScreenAreaLente(__ZALVETOPro_AfterPrintScreenAreaLenteEventHandler handler);
        void add_RefreshAnteprimaLente(__ZALVETOPro_RefreshAnteprimaLenteEventHandler handler);
        void remove_RefreshAnteprimaLente(__ZALVETOPro_RefreshAnteprimaLenteEventHandler handler);
        /// <summary>
        /// AfterLenteClosed shares its name with the TDViewer event, yet its delegate type is
        /// __ZALVETOPro_AfterLenteClosedEventHandler. Swapping the two delegate types breaks
        /// compilation, not runtime behaviour.
        /// </summary>
        void add_AfterLenteClosed(__ZALVETOPro_AfterLenteClosedEventHandler handler);
        void remove_AfterLenteClosed(__ZALVETOPro_AfterLenteClosedEventHandler handler);
        void add_CatturaAreaLenteEsterna(__ZALVETOPro_CatturaAreaLenteEsternaEventHandler handler);
        void remove_CatturaAreaLenteEsterna(__ZALVETOPro_CatturaAreaLenteEsternaEventHandler handler);
        void add_IncrementaZoomLenteEsterna(__ZALVETOPro_IncrementaZoomLenteEsternaEventHandler handler);
        void remove_IncrementaZoomLenteEsterna(__ZALVETOPro_IncrementaZoomLenteEsternaEventHandler handler);
        void add_DecrementaZoomLenteEsterna(__ZALVETOPro_DecrementaZoomLenteEsternaEventHandler handler);
        void remove_DecrementaZoomLenteEsterna(__ZALVETOPro_DecrementaZoomLenteEsternaEventHandler handler);
        void add_AfterProtocolloIvaIsMoved(__ZALVETOPro_AfterProtocolloIvaIsMovedEventHandler handler);
        void remove_AfterProtocolloIvaIsMoved(__ZALVETOPro_AfterProtocolloIvaIsMovedEventHandler handler);
        void add_AfterSelAreaDoc(__ZALVETOPro_AfterSelAreaDocEventHandler handler);
        void remove_AfterSelAreaDoc(__ZALVETOPro_AfterSelAreaDocEventHandler handler);
    }

    /// <summary>
    /// This is the event side of PDFUltimate. A PDFUltimate reference inherits this interface, so
    /// these seven pairs are callable on it without a cast.
    /// </summary>
    [ComVisible(false), ComEventInterface(typeof(__PDFUltimate), typeof(__PDFUltimate_EventProvider)), TypeLibType(16)]
    public interface __PDFUltimate_Event
    {
        void add_SetFirstLastPageDoc(__PDFUltimate_SetFirstLastPageDocEventHandler handler);
        void remove_SetFirstLastPageDoc(__PDFUltimate_SetFirstLastPageDocEventHandler handler);
        void add_AfterLoadPage(__PDFUltimate_AfterLoadPageEventHandler handler);
        void remove_AfterLoadPage(__PDFUltimate_AfterLoadPageEventHandler handler);
        void add_StartLoadThums(__PDFUltimate_StartLoadThumsEventHandler handler);
        void remove_StartLoadThums(__PDFUltimate_StartLoadThumsEventHandler handler);
        void add_StopLoadThums(__PDFUltimate_StopLoadThumsEventHandler handler);
        void remove_StopLoadThums(__PDFUltimate_StopLoadThumsEventHandler handler);
        void add_AfterUpdateStuttDoc(__PDFUltimate_AfterUpdateStuttDocEventHandler handler);
        void remove_AfterUpdateStuttDoc(__PDFUltimate_AfterUpdateStuttDocEventHandler handler);
        void add_ResizeThumbs(__PDFUltimate_ResizeThumbsEventHandler handler);
        void remove_ResizeThumbs(__PDFUltimate_ResizeThumbsEventHandler handler);
        void add_AfterPageThumbsSelected(__PDFUltimate_AfterPageThumbsSelectedEventHandler handler);
        void remove_AfterPageThumbsSelected(__PDFUltimate_AfterPageThumbsSelectedEventHandler handler);
    }

    /// <summary>
    /// TelsaVo exposes only these two pairs. TDOCR repeats both names with its own delegate types
    /// and adds five more, so code moved between the two controls must change the delegate types.
    /// </summary>
    [ComVisible(false), ComEventInterface(typeof(__TelsaVo), typeof(__TelsaVo_EventProvider)), TypeLibType(16)]
    public interface __TelsaVo_Event
    {
        void add_CatturaTesto(__TelsaVo_CatturaTestoEventHandler handler);
        void remove_CatturaTesto(__TelsaVo_CatturaTestoEventHandler handler);
        void add_CatturaMatrice(__TelsaVo_CatturaMatriceEventHandler handler);
        void remove_CatturaMatrice(__TelsaVo_CatturaMatriceEventHandler handler);
    }

    /// <summary>
    /// The provider named here is __TDOCR_EventProvider. The interface must stay paired with
    /// __TDOCR in the attribute, because the provider is built around the control's source
    /// interface.
    /// </summary>
    [ComVisible(false), ComEventInterface(typeof(__TDOCR), typeof(__TDOCR_EventProvider)), TypeLibType(16)]
    public interface __TDOCR_Event
    {
        void add_CatturaTesto(__TDOCR_CatturaTestoEventHandler handler);
        void remove_CatturaTesto(__TDOCR_CatturaTestoEventHandler handler);
        void add_CatturaMatrice(__TDOCR_CatturaMatriceEventHandler handler);
        void remove_CatturaMatrice(__TDOCR_CatturaMatriceEventHandler handler);
        void add_AfterAddZone(__TDOCR_AfterAddZoneEventHandler handler);
        void remove_AfterAddZone(__TDOCR_AfterAddZoneEventHandler handler);
        void add_AfterRemoveZone(__TDOCR_AfterRemoveZoneEventHandler handler);
        void remove_AfterRemoveZone(__TDOCR_AfterRemoveZoneEventHandler handler);
        void add_AfterPageChange(__TDOCR_AfterPageChangeEventHandler handler);
        void remove_AfterPageChange(__TDOCR_AfterPageChangeEventHandler handler);
        void add_ActiveZoneChange(__TDOCR_ActiveZoneChangeEventHandler handler);
        void remove_ActiveZoneChange(__TDOCR_ActiveZoneChangeEventHandler handler);
        void add_VIOCRClick(__TDOCR_VIOCRClickEventHandler handler);
        void remove_VIOCRClick(__TDOCR_VIOCRClickEventHandler handler);
    }

    /// <summary>
    /// With seventeen add_/remove_ pairs, this is the largest event set here. Every pair takes its
    /// own __BelveTor_ delegate type, so each event needs its own handler signature.
    /// </summary>
    [ComVisible(false), ComEventInterface(typeof(__BelveTor), typeof(__BelveTor_EventProvider)), TypeLibType(16)]
    public interface __BelveTor_Event
    {
        void add_SelezioneDaKey(__BelveTor_SelezioneDaKeyEventHandler handler);
        void remove_SelezioneDaKey(__BelveTor_SelezioneDaKeyEventHandler handler);
        void add_Cliccato(__BelveTor_CliccatoEventHandler handler);
        void remove_Cliccato(__BelveTor_CliccatoEventHandler handler);
        void add_BeforeRuotato(__BelveTor_BeforeRuotatoEventHandler handler);
        void remove_BeforeRuotato(__BelveTor_BeforeRuotatoEventHandler handler);
        void add_BeforeRuotatoBackground(__BelveTor_BeforeRuotatoBackgroundEventHandler handler);
        void remove_BeforeRuotatoBackground(__BelveTor_BeforeRuotatoBackgroundEventHandler handler);
        void add_Ruotato(__BelveTor_RuotatoEventHandler handler);
        void remove_Ruotato(__BelveTor_RuotatoEventHandler handler);
        void add_KeyDown(__BelveTor_KeyDownEventHandler handler);
        void remove_KeyDown(__BelveTor_KeyDownEventHandler handler);
        void add_Eliminato(__BelveTor_EliminatoEventHandler handler);
        void remove_Eliminato(__BelveTor_EliminatoEventHandler handler);
        void add_AfterLoadRange(__BelveTor_AfterLoadRangeEventHandler handler);
        void remove_AfterLoadRange(__BelveTor_AfterLoadRangeEventHandler handler);
        void add_DblCliccato(__BelveTor_DblCliccatoEventHandler handler);
        void remove_DblCliccato(__BelveTor_DblCliccatoEventHandler handler);
        void add_ProgressLoadFile(__BelveTor_ProgressLoadFileEventHandler handler);
        void remove_ProgressLoadFile(__BelveTor_ProgressLoadFileEventHandler handler);
        void add_AfterPageSelected(__BelveTor_AfterPageSelectedEventHandler handler);
        void remove_AfterPageSelected(__BelveTor_AfterPageSelectedEventHandler handler);
        void add_AfterPageUnSelected(__BelveTor_AfterPageUnSelectedEventHandler handler);
        void remove_AfterPageUnSelected(__BelveTor_AfterPageUnSelectedEventHandler handler);
        void add_AfterPageHighlight(__BelveTor_AfterPageHighlightEventHandler handler);
        void remove_AfterPageHighlight(__BelveTor_AfterPageHighlightEventHandler handler);
        void add_TagsDopoSposta(__BelveTor_TagsDopoSpostaEventHandler handler);
        void remove_TagsDopoSposta(__BelveTor_TagsDopoSpostaEventHandler handler);
        void add_CtrlPress(__BelveTor_CtrlPressEventHandler handler);
        void remove_CtrlPress(__BelveTor_CtrlPressEventHandler handler);
        void add_ShiftPress(__BelveTor_ShiftPressEventHandler handler);
        void remove_ShiftPress(__BelveTor_ShiftPressEventHandler handler);
        void add_AfterUpdateStrutDoc(__BelveTor_AfterUpdateStrutDocEventHandler handler);
        void remove_AfterUpdateStrutDoc(__BelveTor_AfterUpdateStrutDocEventHandler handler);
    }

    /// <summary>
    /// This interface is empty but still names a provider. That keeps TDViewerArea shaped like the
    /// other coclass interfaces, even though nothing can be attached through it.
    /// </summary>
    [ComVisible(false), ComEventInterface(typeof(__TDViewerArea), typeof(__TDViewerArea_EventProvider)), TypeLibType(16)]
    public interface __TDViewerArea_Event
    {
    }

    /// <summary>
    /// Menu set of the page viewer (LockMenu, VisMenu) and zone shape of the OCR control
    /// (AggiungiCampo). The files name no member of either, so none is declared.
    /// </summary>
    public enum TipoVisMenu
    {
    }

    /// <summary>
    /// Because the enum has no members, a value is written as a cast such as (TypeZone)1. The
    /// enum's underlying type is int, so the marshaller passes that integer through unchanged.
    /// </summary>
    public enum TypeZone
    {
    }
}
