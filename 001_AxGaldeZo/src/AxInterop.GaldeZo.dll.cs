namespace AxGaldeZo
{


    /// <summary>
    ///Supporto per le interazioni degli eventi da COM ai gestori degli eventi dei control ActiveX.
    ///</summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxTDOCREventMulticaster : global::GaldeZo.__TDOCR
    {
        /// <summary>
        /// Every event is raised through this control, which is also passed as the sender.
        /// </summary>
        private AxTDOCR parent;

        ///<summary>
        ///Inizializza una nuova istanza della classe <see cref="AxGaldeZo.AxTDOCREventMulticaster"/> .
        /// </summary>
        /// <param name="parent">Il control per la gestione dell'evento.</param>
        public AxTDOCREventMulticaster(AxTDOCR parent)
        {
            this.parent = parent;
        }

        #region Supporto per gli eventi COM

        /// <summary>
        ///Evento di supporto utilizzato per propagare l'evento CatturaTesto di COM a ActiveX dell'evento del control.
        ///</summary>
        public virtual void CatturaTesto(string testo)
        {
            // The text is passed by value, so nothing a handler changes is returned to the
            // control.
            __TDOCR_CatturaTestoEvent e = new __TDOCR_CatturaTestoEvent(testo);
            this.parent.RaiseOnCatturaTesto(parent, e);
        }

        /// <summary>
        ///Evento di supporto utilizzato per propagare l'evento CatturaMatrice di COM a ActiveX dell'evento del control.
        ///</summary>
        public virtual void CatturaMatrice(object matrix, System.Int16 iNumCol, System.Int16 iNumRow)
        {
            __TDOCR_CatturaMatriceEvent e = new __TDOCR_CatturaMatriceEvent(matrix, iNumCol, iNumRow);
            // The matrix and its column and row counts go one way only; only the ref events return
            // values.
            this.parent.RaiseOnCatturaMatrice(parent, e);
        }

        /// <summary>
        ///Evento di supporto utilizzato per propagare l'evento AfterAddZone di COM a ActiveX dell'evento del control.
        ///</summary>
        public virtual void AfterAddZone(ref System.Int16 iIndexZ, ref global::GaldeZo.ShapeZona sh)
        {
            __TDOCR_AfterAddZoneEvent e = new __TDOCR_AfterAddZoneEvent(iIndexZ, sh);
            this.parent.RaiseOnAfterAddZone(parent, e);
            // The handler may change the zone index and shape. Copying them back after the raise
            // returns the new values to the control through the ref parameters, so this copy must
            // come after the raise.
            iIndexZ = e.iIndexZ;
            sh = e.sh;
        }

        /// <summary>
        ///Evento di supporto utilizzato per propagare l'evento AfterRemoveZone di COM a ActiveX dell'evento del control.
        ///</summary>
        public virtual void AfterRemoveZone(ref System.Int16 iIndexZ)
        {
            __TDOCR_AfterRemoveZoneEvent e = new __TDOCR_AfterRemoveZoneEvent(iIndexZ);
            this.parent.RaiseOnAfterRemoveZone(parent, e);
            // Written back after the raise so that any index a handler sets reaches the control.
            iIndexZ = e.iIndexZ;
        }

        /// <summary>
        ///Evento di supporto utilizzato per propagare l'evento AfterPageChange di COM a ActiveX dell'evento del control.
        ///</summary>
        public virtual void AfterPageChange(ref System.Int16 iNewPag, ref System.Int16 iLastPag)
        {
            __TDOCR_AfterPageChangeEvent e = new __TDOCR_AfterPageChangeEvent(iNewPag, iLastPag);
            this.parent.RaiseOnAfterPageChange(parent, e);
            // Both page numbers go back to the control, so a handler can change either of them
            // before the control sees the result.
            iNewPag = e.iNewPag;
            iLastPag = e.iLastPag;
        }

        /// <summary>
        ///Evento di supporto utilizzato per propagare l'evento ActiveZoneChange di COM a ActiveX dell'evento del control.
        ///</summary>
        public virtual void ActiveZoneChange(ref System.Int16 iIndexZ)
        {
            __TDOCR_ActiveZoneChangeEvent e = new __TDOCR_ActiveZoneChangeEvent(iIndexZ);
            this.parent.RaiseOnActiveZoneChange(parent, e);
            iIndexZ = e.iIndexZ;
        }

        /// <summary>
        ///Evento di supporto utilizzato per propagare l'evento VIOCRClick di COM a ActiveX dell'evento del control.
        ///</summary>
        public virtual void VIOCRClick(ref System.Int16 iIndexZ)
        {
            __TDOCR_VIOCRClickEvent e = new __TDOCR_VIOCRClickEvent(iIndexZ);
            this.parent.RaiseOnVIOCRClick(parent, e);
            iIndexZ = e.iIndexZ;
        }
        #endregion
    }
}
