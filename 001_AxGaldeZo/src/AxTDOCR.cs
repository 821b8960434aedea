/*
 * Hosts the OCR zone ActiveX control in Windows Forms and defines the argument objects for its
 * seven events. AttachInterfaces keeps the control's interface in ocx. CreateSink then connects an
 * AxTDOCREventMulticaster to the __TDOCR source interface through ocx, and the multicaster calls
 * the RaiseOn methods, which hand the argument object to subscribed handlers. The argument classes
 * only hold public fields set by their constructors.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxGaldeZo
{
    /// <summary>
    /// Windows Forms host for the OCR zone control. Its events come from the control through
    /// AxTDOCREventMulticaster; the control's methods are reached through GetOcx().
    /// </summary>
    [DesignTimeVisible(true)]
    [DefaultEvent("CatturaTesto")]
    [AxHost.Clsid("{2d4a344d-f70b-40a5-8fef-5466ecc682a1}")]
    public class AxTDOCR : AxHost
    {
        /// <summary>
        /// Null until AttachInterfaces succeeds. CreateSink reads it, so event hookup depends on
        /// AxHost calling AttachInterfaces first.
        /// </summary>
        private GaldeZo._TDOCR ocx;
        private AxTDOCREventMulticaster eventMulticaster;
        /// <summary>
        /// Kept only so DetachSink can disconnect the sink; null if advising failed.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// Same GUID as the AxHost.Clsid attribute, and the two must match for the host to create
        /// the intended control.
        /// </summary>
        public AxTDOCR()
            : base("2d4a344d-f70b-40a5-8fef-5466ecc682a1")
        {
        }

        public event __TDOCR_CatturaTestoEventHandler CatturaTesto;
        public event __TDOCR_CatturaMatriceEventHandler CatturaMatrice;
        public event __TDOCR_AfterAddZoneEventHandler AfterAddZone;
        public event __TDOCR_AfterRemoveZoneEventHandler AfterRemoveZone;
        public event __TDOCR_AfterPageChangeEventHandler AfterPageChange;
        public event __TDOCR_ActiveZoneChangeEventHandler ActiveZoneChange;
        public event __TDOCR_VIOCRClickEventHandler VIOCRClick;

        protected override void CreateSink()
        {
            try
            {
                eventMulticaster = new AxTDOCREventMulticaster(this);
                // If advising throws, the catch drops the error and the control has no sink to
                // call, so handlers receive nothing from it.
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(GaldeZo.__TDOCR));
            }
            catch (Exception)
            {
            }
        }

        protected override void DetachSink()
        {
            try
            {
                // With no cookie, this dereferences null; because the exception is swallowed,
                // teardown still finishes.
                cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }

        protected override void AttachInterfaces()
        {
            try
            {
                ocx = (GaldeZo._TDOCR)GetOcx();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Skips the call when no handler is attached; the same null test guards every RaiseOn
        /// method in this class.
        /// </summary>
        internal void RaiseOnCatturaTesto(object sender, __TDOCR_CatturaTestoEvent e)
        {
            if (CatturaTesto != null)
            {
                CatturaTesto(sender, e);
            }
        }

        internal void RaiseOnCatturaMatrice(object sender, __TDOCR_CatturaMatriceEvent e)
        {
            if (CatturaMatrice != null)
            {
                CatturaMatrice(sender, e);
            }
        }

        internal void RaiseOnAfterAddZone(object sender, __TDOCR_AfterAddZoneEvent e)
        {
            if (AfterAddZone != null)
            {
                AfterAddZone(sender, e);
            }
        }

        internal void RaiseOnAfterRemoveZone(object sender, __TDOCR_AfterRemoveZoneEvent e)
        {
            if (AfterRemoveZone != null)
            {
                AfterRemoveZone(sender, e);
            }
        }

        internal void RaiseOnAfterPageChange(object sender, __TDOCR_AfterPageChangeEvent e)
        {
            if (AfterPageChange != null)
            {
                AfterPageChange(sender, e);
            }
        }

        internal void RaiseOnActiveZoneChange(object sender, __TDOCR_ActiveZoneChangeEvent e)
        {
            if (ActiveZoneChange != null)
            {
                ActiveZoneChange(sender, e);
            }
        }

        internal void RaiseOnVIOCRClick(object sender, __TDOCR_VIOCRClickEvent e)
        {
            if (VIOCRClick != null)
            {
                VIOCRClick(sender, e);
            }
        }
    }

    /// <summary>
    /// Arguments of the OCR control's events, in the order AxTDOCREventMulticaster passes them.
    /// </summary>
    public class __TDOCR_CatturaTestoEvent
    {
        public string testo;

        public __TDOCR_CatturaTestoEvent(string testo)
        {
            this.testo = testo;
        }
    }

    public class __TDOCR_CatturaMatriceEvent
    {
        public object matrix;
        public short iNumCol;
        public short iNumRow;

        /// <summary>
        /// iNumCol comes before iNumRow, so a grid of 3 columns and 2 rows is built as (matrix, 3,
        /// 2). matrix is typed object, so handlers must cast it to whatever the control sent.
        /// </summary>
        public __TDOCR_CatturaMatriceEvent(object matrix, short iNumCol, short iNumRow)
        {
            this.matrix = matrix;
            this.iNumCol = iNumCol;
            this.iNumRow = iNumRow;
        }
    }

    public class __TDOCR_AfterAddZoneEvent
    {
        public short iIndexZ;
        /// <summary>
        /// sh holds the GaldeZo.ShapeZona value handed over with the new zone. A short field named
        /// iIndexZ also appears in the AfterRemoveZone, ActiveZoneChange and VIOCRClick arguments.
        /// </summary>
        public GaldeZo.ShapeZona sh;

        public __TDOCR_AfterAddZoneEvent(short iIndexZ, GaldeZo.ShapeZona sh)
        {
            this.iIndexZ = iIndexZ;
            this.sh = sh;
        }
    }

    public class __TDOCR_AfterRemoveZoneEvent
    {
        public short iIndexZ;

        public __TDOCR_AfterRemoveZoneEvent(short iIndexZ)
        {
            this.iIndexZ = iIndexZ;
        }
    }

    public class __TDOCR_AfterPageChangeEvent
    {
        public short iNewPag;
        public short iLastPag;

        /// <summary>
        /// The new page comes first and the last page second, so a move from page 2 to page 5
        /// arrives as (5, 2). This is the reverse of the old-then-new order in the viewer's
        /// BeforePageLoad arguments.
        /// </summary>
        public __TDOCR_AfterPageChangeEvent(short iNewPag, short iLastPag)
        {
            this.iNewPag = iNewPag;
            this.iLastPag = iLastPag;
        }
    }

    public class __TDOCR_ActiveZoneChangeEvent
    {
        public short iIndexZ;

        public __TDOCR_ActiveZoneChangeEvent(short iIndexZ)
        {
            this.iIndexZ = iIndexZ;
        }
    }

    public class __TDOCR_VIOCRClickEvent
    {
        public short iIndexZ;

        public __TDOCR_VIOCRClickEvent(short iIndexZ)
        {
            this.iIndexZ = iIndexZ;
        }
    }
}
