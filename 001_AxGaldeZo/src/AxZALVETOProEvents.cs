/*
 * Defines the argument objects for the page viewer's events. Every class has public fields that
 * its constructor fills in parameter order, with no checks or defaults. Page, zoom and coordinate
 * values are shorts and so range from -32768 to 32767, while LastPosFile uses ints for its two
 * positions.
 */
namespace AxGaldeZo
{
    /// <summary>
    /// Arguments of the page viewer's events, in the order AxZALVETOProEventMulticaster passes
    /// them; it copies the fields back to the control after the handlers run.
    /// </summary>
    public class __ZALVETOPro_BeforePageLoadEvent
    {
        public short iOldPag;
        /// <summary>
        /// The old page comes first here: going from page 2 to page 5 builds (2, 5), the opposite
        /// order to TDOCR's AfterPageChange.
        /// </summary>
        public short iNewPag;

        public __ZALVETOPro_BeforePageLoadEvent(short iOldPag, short iNewPag)
        {
            this.iOldPag = iOldPag;
            this.iNewPag = iNewPag;
        }
    }

    public class __ZALVETOPro_AfterPageLoadEvent
    {
        public short iNumPagina;
        public short iNumQuadrante;

        public __ZALVETOPro_AfterPageLoadEvent(short iNumPagina, short iNumQuadrante)
        {
            this.iNumPagina = iNumPagina;
            this.iNumQuadrante = iNumQuadrante;
        }
    }

    public class __ZALVETOPro_ZoomViewerChangeEvent
    {
        public short iZoom;

        public __ZALVETOPro_ZoomViewerChangeEvent(short iZoom)
        {
            this.iZoom = iZoom;
        }
    }

    public class __ZALVETOPro_LastPosFileEvent
    {
        /// <summary>
        /// Because the fields go back to the control after the handlers run, a handler can set
        /// bLockPosFile or change iPosV and iPosH to alter what the control receives. The positions
        /// are ints, so values above 32767 fit.
        /// </summary>
        public bool bLockPosFile;
        public int iPosV;
        public int iPosH;

        public __ZALVETOPro_LastPosFileEvent(bool bLockPosFile, int iPosV, int iPosH)
        {
            this.bLockPosFile = bLockPosFile;
            this.iPosV = iPosV;
            this.iPosH = iPosH;
        }
    }

    public class __ZALVETOPro_EsportaDocumentoEvent
    {
        /// <summary>
        /// EsportaDocumento and StampaDocumento carry the same three flags in the same order, and
        /// EsportaPagine and StampaPagine carry the same page and flag. Each is still a separate
        /// class, so one cannot be passed where another is expected.
        /// </summary>
        public bool bOriginalDocument;
        public bool bPrintProtocollo;
        public bool bPrintAll;

        public __ZALVETOPro_EsportaDocumentoEvent(bool bOriginalDocument, bool bPrintProtocollo, bool bPrintAll)
        {
            this.bOriginalDocument = bOriginalDocument;
            this.bPrintProtocollo = bPrintProtocollo;
            this.bPrintAll = bPrintAll;
        }
    }

    public class __ZALVETOPro_EsportaPagineEvent
    {
        public short iCurPage;
        public bool bPrintAll;

        public __ZALVETOPro_EsportaPagineEvent(short iCurPage, bool bPrintAll)
        {
            this.iCurPage = iCurPage;
            this.bPrintAll = bPrintAll;
        }
    }

    public class __ZALVETOPro_StampaDocumentoEvent
    {
        public bool bOriginalDocument;
        public bool bPrintProtocollo;
        public bool bPrintAll;

        public __ZALVETOPro_StampaDocumentoEvent(bool bOriginalDocument, bool bPrintProtocollo, bool bPrintAll)
        {
            this.bOriginalDocument = bOriginalDocument;
            this.bPrintProtocollo = bPrintProtocollo;
            this.bPrintAll = bPrintAll;
        }
    }

    public class __ZALVETOPro_StampaPagineEvent
    {
        public short iCurPage;
        public bool bPrintAll;

        public __ZALVETOPro_StampaPagineEvent(short iCurPage, bool bPrintAll)
        {
            this.iCurPage = iCurPage;
            this.bPrintAll = bPrintAll;
        }
    }

    public class __ZALVETOPro_AfterPrintScreenAreaLenteEvent
    {
        public short iIndexStamp;
        /// <summary>
        /// There are seven values: index, label, page, rotation, then left, top and width.
        /// sLabelFld is the only reference field, and the constructor stores whatever string it is
        /// given, null included.
        /// </summary>
        public string sLabelFld;
        public short iCurrentPage;
        public short iAngleRotate;
        public short iLeft;
        public short iTop;
        public short iWidth;

        public __ZALVETOPro_AfterPrintScreenAreaLenteEvent(short iIndexStamp, string sLabelFld, short iCurrentPage, short iAngleRotate, short iLeft, short iTop, short iWidth)
        {
            this.iIndexStamp = iIndexStamp;
            this.sLabelFld = sLabelFld;
            this.iCurrentPage = iCurrentPage;
            this.iAngleRotate = iAngleRotate;
            this.iLeft = iLeft;
            this.iTop = iTop;
            this.iWidth = iWidth;
        }
    }

    public class __ZALVETOPro_RefreshAnteprimaLenteEvent
    {
        /// <summary>
        /// Has the same trailing shape as AfterPrintScreenAreaLente (page, angle, left, top, width)
        /// but without the index and label.
        /// </summary>
        public short iCurrentPageLente;
        public short iAngleRotate;
        public short iLeftLente;
        public short iTopLente;
        public short iWidthLente;

        public __ZALVETOPro_RefreshAnteprimaLenteEvent(short iCurrentPageLente, short iAngleRotate, short iLeftLente, short iTopLente, short iWidthLente)
        {
            this.iCurrentPageLente = iCurrentPageLente;
            this.iAngleRotate = iAngleRotate;
            this.iLeftLente = iLeftLente;
            this.iTopLente = iTopLente;
            this.iWidthLente = iWidthLente;
        }
    }

    public class __ZALVETOPro_AfterLenteClosedEvent
    {
        public bool esterna;

        public __ZALVETOPro_AfterLenteClosedEvent(bool esterna)
        {
            this.esterna = esterna;
        }
    }

    public class __ZALVETOPro_CatturaAreaLenteEsternaEvent
    {
        public short indexZona;

        public __ZALVETOPro_CatturaAreaLenteEsternaEvent(short indexZona)
        {
            this.indexZona = indexZona;
        }
    }

    public class __ZALVETOPro_IncrementaZoomLenteEsternaEvent
    {
        /// <summary>
        /// IncrementaZoomLenteEsterna and DecrementaZoomLenteEsterna each hold one short named
        /// value, so the two are told apart only by their class.
        /// </summary>
        public short value;

        public __ZALVETOPro_IncrementaZoomLenteEsternaEvent(short value)
        {
            this.value = value;
        }
    }

    public class __ZALVETOPro_DecrementaZoomLenteEsternaEvent
    {
        public short value;

        public __ZALVETOPro_DecrementaZoomLenteEsternaEvent(short value)
        {
            this.value = value;
        }
    }

    public class __ZALVETOPro_AfterProtocolloIvaIsMovedEvent
    {
        /// <summary>
        /// sTipoSave is stored as given; iPercLeft and iPercTop are shorts like the other
        /// coordinates in this file.
        /// </summary>
        public string sTipoSave;
        public short iPercLeft;
        public short iPercTop;

        public __ZALVETOPro_AfterProtocolloIvaIsMovedEvent(string sTipoSave, short iPercLeft, short iPercTop)
        {
            this.sTipoSave = sTipoSave;
            this.iPercLeft = iPercLeft;
            this.iPercTop = iPercTop;
        }
    }

    public class __ZALVETOPro_AfterSelAreaDocEvent
    {
        public bool bShowAnteprimaArea;
        public short iLeftViewer;
        public short iTopViewer;
        public short iHeightViewer;
        public short iWidthViewer;

        /// <summary>
        /// Height comes before width here. A 200-wide, 100-high area at (10, 20) is built as (flag,
        /// 10, 20, 100, 200), and swapping the last two would transpose it without any error.
        /// </summary>
        public __ZALVETOPro_AfterSelAreaDocEvent(bool bShowAnteprimaArea, short iLeftViewer, short iTopViewer, short iHeightViewer, short iWidthViewer)
        {
            this.bShowAnteprimaArea = bShowAnteprimaArea;
            this.iLeftViewer = iLeftViewer;
            this.iTopViewer = iTopViewer;
            this.iHeightViewer = iHeightViewer;
            this.iWidthViewer = iWidthViewer;
        }
    }
}
