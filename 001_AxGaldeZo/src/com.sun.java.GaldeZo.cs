/*
 * Forwards COM events from the __ZALVETOPro source interface to an AxZALVETOPro wrapper as .NET
 * events. Each interface method packs its arguments into an event-args object and calls the
 * matching RaiseOn method on the parent. For events with ref parameters, it then copies the
 * object's fields back, so changes made by handlers reach the event's caller. The two events
 * without parameters pass a plain EventArgs. The parent given at construction is the only shared
 * state, and each method uses it as both the raising target and the sender.
 */
namespace AxGaldeZo
{
    using System;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// With ClassInterfaceType.None no class interface is generated for COM, so COM reaches this
    /// object only through the interfaces it implements, here the event source interface.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxZALVETOProEventMulticaster : GaldeZo.__ZALVETOPro
    {
        
        /// <summary>
        /// Set once in the constructor and never reassigned. A null value is not checked, so every
        /// event method would then throw NullReferenceException at its RaiseOn call, after it has
        /// already built its event object.
        /// </summary>
        private AxZALVETOPro parent;
        
        public AxZALVETOProEventMulticaster(AxZALVETOPro parent)
        {
            this.parent = parent;
        }
        
        /// <summary>
        /// There are no parameters to pass, so it sends an empty EventArgs and returns nothing to
        /// the caller.
        /// </summary>
        public virtual void SetFirstLastPageDoc()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnSetFirstLastPageDoc(parent, e);
        }
        
        public virtual void BeforePageLoad(ref short iOldPag, ref short iNewPag)
        {
            __ZALVETOPro_BeforePageLoadEvent e = new __ZALVETOPro_BeforePageLoadEvent(iOldPag, iNewPag);
            this.parent.RaiseOnBeforePageLoad(parent, e);
            // Copy-back runs only after RaiseOnBeforePageLoad returns. If a handler throws, these
            // assignments are skipped and the caller keeps its original iOldPag and iNewPag. The
            // same order holds in every method below.
            iOldPag = e.iOldPag;
            iNewPag = e.iNewPag;
        }
        
        public virtual void AfterPageLoad(ref short iNumPagina, ref short iNumQuadrante)
        {
            __ZALVETOPro_AfterPageLoadEvent e = new __ZALVETOPro_AfterPageLoadEvent(iNumPagina, iNumQuadrante);
            this.parent.RaiseOnAfterPageLoad(parent, e);
            iNumPagina = e.iNumPagina;
            iNumQuadrante = e.iNumQuadrante;
        }
        
        public virtual void ZoomViewerChange(ref short iZoom)
        {
            __ZALVETOPro_ZoomViewerChangeEvent e = new __ZALVETOPro_ZoomViewerChangeEvent(iZoom);
            this.parent.RaiseOnZoomViewerChange(parent, e);
            // If the caller passes iZoom 100 and a handler sets the event's iZoom to 150, the
            // caller's variable reads 150 after this line. With no change by any handler it stays
            // 100.
            iZoom = e.iZoom;
        }
        
        public virtual void LastPosFile(ref bool bLockPosFile, ref int iPosV, ref int iPosH)
        {
            // All three values go into the event and come back, so a handler can set bLockPosFile,
            // iPosV and iPosH together for the caller to read.
            __ZALVETOPro_LastPosFileEvent e = new __ZALVETOPro_LastPosFileEvent(bLockPosFile, iPosV, iPosH);
            this.parent.RaiseOnLastPosFile(parent, e);
            bLockPosFile = e.bLockPosFile;
            iPosV = e.iPosV;
            iPosH = e.iPosH;
        }
        
        public virtual void SalvaDocumento()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnSalvaDocumento(parent, e);
        }
        
        public virtual void EsportaDocumento(ref bool bOriginalDocument, ref bool bPrintProtocollo, ref bool bPrintAll)
        {
            // Has the same three flags and flow as StampaDocumento; the two differ only in the
            // event type and the RaiseOn method they call.
            __ZALVETOPro_EsportaDocumentoEvent e = new __ZALVETOPro_EsportaDocumentoEvent(bOriginalDocument, bPrintProtocollo, bPrintAll);
            this.parent.RaiseOnEsportaDocumento(parent, e);
            bOriginalDocument = e.bOriginalDocument;
            bPrintProtocollo = e.bPrintProtocollo;
            bPrintAll = e.bPrintAll;
        }
        
        public virtual void EsportaPagine(ref short iCurPage, ref bool bPrintAll)
        {
            // Shares the iCurPage and bPrintAll pair with StampaPagine, so a handler may change
            // the page number or the all-pages flag the caller acts on.
            __ZALVETOPro_EsportaPagineEvent e = new __ZALVETOPro_EsportaPagineEvent(iCurPage, bPrintAll);
            this.parent.RaiseOnEsportaPagine(parent, e);
            iCurPage = e.iCurPage;
            bPrintAll = e.bPrintAll;
        }
        
        public virtual void StampaDocumento(ref bool bOriginalDocument, ref bool bPrintProtocollo, ref bool bPrintAll)
        {
            __ZALVETOPro_StampaDocumentoEvent e = new __ZALVETOPro_StampaDocumentoEvent(bOriginalDocument, bPrintProtocollo, bPrintAll);
            this.parent.RaiseOnStampaDocumentoEvent(parent, e);
            bOriginalDocument = e.bOriginalDocument;
            bPrintProtocollo = e.bPrintProtocollo;
            bPrintAll = e.bPrintAll;
        }
        
        public virtual void StampaPagine(ref short iCurPage, ref bool bPrintAll)
        {
            __ZALVETOPro_StampaPagineEvent e = new __ZALVETOPro_StampaPagineEvent(iCurPage, bPrintAll);
            this.parent.RaiseOnStampaPagine(parent, e);
            iCurPage = e.iCurPage;
            bPrintAll = e.bPrintAll;
        }
        
        public virtual void AfterPrintScreenAreaLente(ref short iIndexStamp, ref string sLabelFld, ref short iCurrentPage, ref short iAngleRotate, ref short iLeft, ref short iTop, ref short iWidth)
        {
            // The longest argument list. Each of the seven values, including the string sLabelFld,
            // is passed to the constructor and assigned back in the same order. Adding a parameter
            // needs both the constructor argument and one more assignment here.
            __ZALVETOPro_AfterPrintScreenAreaLenteEvent e = new __ZALVETOPro_AfterPrintScreenAreaLenteEvent(iIndexStamp, sLabelFld, iCurrentPage, iAngleRotate, iLeft, iTop, iWidth);
            this.parent.RaiseOnAfterPrintScreenAreaLente(parent, e);
            iIndexStamp = e.iIndexStamp;
            sLabelFld = e.sLabelFld;
            iCurrentPage = e.iCurrentPage;
            iAngleRotate = e.iAngleRotate;
            iLeft = e.iLeft;
            iTop = e.iTop;
            iWidth = e.iWidth;
        }
        
        public virtual void RefreshAnteprimaLente(ref short iCurrentPageLente, ref short iAngleRotate, ref short iLeftLente, ref short iTopLente, ref short iWidthLente)
        {
            __ZALVETOPro_RefreshAnteprimaLenteEvent e = new __ZALVETOPro_RefreshAnteprimaLenteEvent(iCurrentPageLente, iAngleRotate, iLeftLente, iTopLente, iWidthLente);
            this.parent.RaiseOnRefreshAnteprimaLente(parent, e);
            iCurrentPageLente = e.iCurrentPageLente;
            iAngleRotate = e.iAngleRotate;
            iLeftLente = e.iLeftLente;
            iTopLente = e.iTopLente;
            iWidthLente = e.iWidthLente;
        }
        
        public virtual void AfterLenteClosed(ref bool esterna)
        {
            __ZALVETOPro_AfterLenteClosedEvent e = new __ZALVETOPro_AfterLenteClosedEvent(esterna);
            this.parent.RaiseOnAfterLenteClosed(parent, e);
            esterna = e.esterna;
        }
        
        public virtual void CatturaAreaLenteEsterna(ref short indexZona)
        {
            __ZALVETOPro_CatturaAreaLenteEsternaEvent e = new __ZALVETOPro_CatturaAreaLenteEsternaEvent(indexZona);
            this.parent.RaiseOnCatturaAreaLenteEsterna(parent, e);
            indexZona = e.indexZona;
        }
        
        public virtual void IncrementaZoomLenteEsterna(ref short value)
        {
            // IncrementaZoomLenteEsterna and DecrementaZoomLenteEsterna have the same shape:
            // whatever value a handler leaves in the event is what the caller receives.
            __ZALVETOPro_IncrementaZoomLenteEsternaEvent e = new __ZALVETOPro_IncrementaZoomLenteEsternaEvent(value);
            this.parent.RaiseOnIncrementaZoomLenteEsterna(parent, e);
            value = e.value;
        }
        
        public virtual void DecrementaZoomLenteEsterna(ref short value)
        {
            __ZALVETOPro_DecrementaZoomLenteEsternaEvent e = new __ZALVETOPro_DecrementaZoomLenteEsternaEvent(value);
            this.parent.RaiseOnDecrementaZoomLenteEsterna(parent, e);
            value = e.value;
        }
        
        public virtual void AfterProtocolloIvaIsMoved(ref string sTipoSave, ref short iPercLeft, ref short iPercTop)
        {
            // sTipoSave goes both ways like the numeric values, so a handler can replace the
            // string the caller reads along with iPercLeft and iPercTop.
            __ZALVETOPro_AfterProtocolloIvaIsMovedEvent e = new __ZALVETOPro_AfterProtocolloIvaIsMovedEvent(sTipoSave, iPercLeft, iPercTop);
            this.parent.RaiseOnAfterProtocolloIvaIsMoved(parent, e);
            sTipoSave = e.sTipoSave;
            iPercLeft = e.iPercLeft;
            iPercTop = e.iPercTop;
        }
        
        public virtual void AfterSelAreaDoc(ref bool bShowAnteprimaArea, ref short iLeftViewer, ref short iTopViewer, ref short iHeightViewer, ref short iWidthViewer)
        {
            // Height precedes width both in the parameter list and in the constructor call, so
            // keep that order when editing either one.
            __ZALVETOPro_AfterSelAreaDocEvent e = new __ZALVETOPro_AfterSelAreaDocEvent(bShowAnteprimaArea, iLeftViewer, iTopViewer, iHeightViewer, iWidthViewer);
            this.parent.RaiseOnAfterSelAreaDoc(parent, e);
            bShowAnteprimaArea = e.bShowAnteprimaArea;
            iLeftViewer = e.iLeftViewer;
            iTopViewer = e.iTopViewer;
            iHeightViewer = e.iHeightViewer;
            iWidthViewer = e.iWidthViewer;
        }
    }
}
