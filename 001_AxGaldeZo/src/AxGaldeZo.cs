/*
 * Wraps a COM ActiveX control, identified by the class id in the attributes and constructor, as a
 * Windows Forms control through AxHost. AxHost calls AttachInterfaces to cast the created control
 * to its _PDFUltimate interface and store it in ocx, CreateSink to connect an
 * AxPDFUltimateEventMulticaster to the control's __PDFUltimate event interface, and DetachSink to
 * disconnect that sink. Every property and method forwards straight to ocx after checking that it
 * is set, so none of them works before the underlying control exists. Events raised by the control
 * reach the public events through the internal Raise methods, and three small classes carry those
 * events' arguments.
 */
namespace AxGaldeZo
{
    using System;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.ComponentModel;
    using System.Windows.Forms;
    using GaldeZo;
    using AxHost = System.Windows.Forms.AxHost;

    /// <summary>
    /// The designer treats SetFirstLastPageDoc as the default event, so double-clicking the control
    /// in the form designer creates a handler for it. The Clsid attribute holds the same class id
    /// that the constructor passes to AxHost.
    /// </summary>
    [DefaultEvent("SetFirstLastPageDoc")]
    [AxHost.Clsid("{81836760-d486-4b11-a99b-ac3c98ef05a0}")]
    [DesignTimeVisible(true)]
    public class AxPDFUltimate : AxHost
    {
        /// <summary>
        /// AxHost uses this class id string to create the COM control; the two copies of the id
        /// must stay equal.
        /// </summary>
        public AxPDFUltimate() : base("81836760-d486-4b11-a99b-ac3c98ef05a0")
        {
        }

        /// <summary>
        /// Read/write pass-through whose getter and setter go to the member of ocx with the same
        /// name. Hidden serialization keeps the designer from writing its value into generated form
        /// code, so it can only be set at run time, after the control exists.
        /// </summary>
        [DispId(1073938445)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool bMultiSelBelveTor
        {
            get
            {
                // ocx stays null until AttachInterfaces has cast the created control. This guard
                // turns use before creation, or after a failed attach, into an
                // InvalidActiveXStateException naming the member and whether it was a get, set or
                // call. Every other member repeats the same guard with its own name and kind.
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("bMultiSelBelveTor", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.bMultiSelBelveTor;
            }
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("bMultiSelBelveTor", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.bMultiSelBelveTor = value;
            }
        }

        /// <summary>
        /// Read-only: there is no setter, so the value can only come from the control.
        /// </summary>
        [DispId(1745027086)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short GetMinViewerViewer
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("GetMinViewerViewer", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.GetMinViewerViewer;
            }
        }

        [DispId(1745027085)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short GetWidthViewer
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("GetWidthViewer", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.GetWidthViewer;
            }
        }

        /// <summary>
        /// The setter stores the value in the control as given. The wrapper neither tracks nor
        /// checks the keyboard state itself.
        /// </summary>
        [DispId(1745027084)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CtrlIsPress
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("CtrlIsPress", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.CtrlIsPress;
            }
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("CtrlIsPress", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.CtrlIsPress = value;
            }
        }

        [DispId(1745027083)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ShiftIsPress
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ShiftIsPress", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ShiftIsPress;
            }
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ShiftIsPress", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ShiftIsPress = value;
            }
        }

        /// <summary>
        /// Read-only short returned by the control as it is. Nothing here caches it, so each read
        /// makes a new call into the control.
        /// </summary>
        [DispId(1745027082)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short TotPageFile
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("TotPageFile", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.TotPageFile;
            }
        }

        /// <summary>
        /// The value goes to the control unchanged, with no range check on this side. Any limits on
        /// the zoom are whatever the control applies.
        /// </summary>
        [DispId(1745027081)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ZoomViewer
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ZoomViewer", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ZoomViewer;
            }
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ZoomViewer", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ZoomViewer = value;
            }
        }

        [DispId(1745027080)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ThumbsWidth
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ThumbsWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ThumbsWidth;
            }
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ThumbsWidth", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ThumbsWidth = value;
            }
        }

        [DispId(1745027079)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short NumPageThumbs
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("NumPageThumbs", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.NumPageThumbs;
            }
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("NumPageThumbs", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.NumPageThumbs = value;
            }
        }

        /// <summary>
        /// FirstPageDoc and LastPageDoc are separate setters, so the wrapper does not keep first no
        /// greater than last. Setting one then the other passes through an in-between state that
        /// the control sees.
        /// </summary>
        [DispId(1745027078)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short FirstPageDoc
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("FirstPageDoc", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.FirstPageDoc;
            }
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("FirstPageDoc", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.FirstPageDoc = value;
            }
        }

        [DispId(1745027077)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short LastPageDoc
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("LastPageDoc", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.LastPageDoc;
            }
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("LastPageDoc", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.LastPageDoc = value;
            }
        }

        /// <summary>
        /// Typed with the PDFStyle enum from the GaldeZo interop types, so only that enum's values
        /// can be assigned from C#.
        /// </summary>
        [DispId(1745027076)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual PDFStyle ThumbsPosition
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ThumbsPosition", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ThumbsPosition;
            }
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ThumbsPosition", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ThumbsPosition = value;
            }
        }

        [DispId(1745027075)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ThumbsVisible
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ThumbsVisible", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ThumbsVisible;
            }
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ThumbsVisible", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ThumbsVisible = value;
            }
        }

        /// <summary>
        /// Write-only, so reading it from C# does not compile. Browsable(false) also hides it from
        /// the designer's property grid.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027074)]
        public virtual string Stampante
        {
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Stampante", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Stampante = value;
            }
        }

        /// <summary>
        /// Returns the object the control hands back, typed as BelveTor. The wrapper does not keep
        /// it, so every read asks the control again.
        /// </summary>
        [DispId(1745027073)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BelveTor ObjThumbs
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ObjThumbs", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ObjThumbs;
            }
        }

        [DispId(1745027072)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ZALVETOPro ObjPDFPro
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ObjPDFPro", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ObjPDFPro;
            }
        }

        /// <summary>
        /// These events are raised only through the internal Raise methods below. Handlers receive
        /// the sender and arguments as they are passed to those methods.
        /// </summary>
        public event EventHandler SetFirstLastPageDoc;

        public event __PDFUltimate_AfterLoadPageEventHandler AfterLoadPage;

        public event EventHandler StartLoadThums;

        public event EventHandler StopLoadThums;

        public event EventHandler AfterUpdateStuttDoc;

        public event __PDFUltimate_ResizeThumbsEventHandler ResizeThumbs;

        public event __PDFUltimate_AfterPageThumbsSelectedEventHandler AfterPageThumbsSelected;

        /// <summary>
        /// SetMinThumbs and SetMaxThumbs take no arguments and return nothing. Any effect shows
        /// only through the control's own state, such as ThumbsWidth.
        /// </summary>
        public virtual void SetMinThumbs()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("SetMinThumbs", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.SetMinThumbs();
        }

        public virtual void SetMaxThumbs()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("SetMaxThumbs", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.SetMaxThumbs();
        }

        /// <summary>
        /// All six arguments are passed by reference, so after the call each caller variable holds
        /// whatever value the control left in it.
        /// </summary>
        public virtual void ImpostazioniThumbs(ref short iPagesThumbs, ref bool bUsaAnteprima, ref bool bUsaComandiSpeciali, ref bool bUsaTaggaturaAutomatica, ref bool bUsaTastieraPerSpostamenti, ref bool bMultiSel)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("ImpostazioniThumbs", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.ImpostazioniThumbs(ref iPagesThumbs, ref bUsaAnteprima, ref bUsaComandiSpeciali, ref bUsaTaggaturaAutomatica, ref bUsaTastieraPerSpostamenti, ref bMultiSel);
        }

        /// <summary>
        /// Passes the file name and the int handle by reference and returns the control's bool
        /// result unchanged. On a false result this wrapper raises no error; the caller must check
        /// the return value.
        /// </summary>
        public virtual bool LoadFile(ref string sNomeFile, ref int hWndForm)
        {
            bool value;
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("LoadFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            value = ocx.LoadFile(ref sNomeFile, ref hWndForm);
            return value;
        }

        public virtual void ResetControl()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("ResetControl", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.ResetControl();
        }

        /// <summary>
        /// The page number is passed by reference, so the control may change the caller's variable.
        /// </summary>
        public virtual void AggiornaStrutturaDoc(ref short iNumPagSel)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("AggiornaStrutturaDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.AggiornaStrutturaDoc(ref iNumPagSel);
        }

        /// <summary>
        /// Returns whatever the control returns, as a plain object. The caller has to cast it to
        /// the type it expects.
        /// </summary>
        public virtual object GetStrutturaDoc()
        {
            object obj2;
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("GetStrutturaDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            obj2 = ocx.GetStrutturaDoc();
            return obj2;
        }

        /// <summary>
        /// Short overload that fills in the two extra arguments of the control's SelectPage. It
        /// calls that method through reflection on _PDFUltimate, looking it up by name, and then
        /// copies the possibly changed page number back into the caller's ref argument.
        /// </summary>
        public virtual bool SelectPage(ref short iNumPage)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("SelectPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            // The defaults are -1 for the quadrant and true for single selection. For example,
            // SelectPage(ref p) with p = 3 acts like SelectPage(ref 3, ref -1, ref true).
            object[] objArray = new object[] { iNumPage, (short)(-1), true };
            // MethodInfo.Invoke writes by-reference results back into objArray, not into local
            // variables, which is why the next line reads element 0 back.
            bool flag = (bool)typeof(_PDFUltimate).GetMethod("SelectPage").Invoke(ocx, objArray);
            iNumPage = (short)objArray[0];
            return flag;
        }

        /// <summary>
        /// Full overload that calls the control directly. All three arguments are by reference, so
        /// the control may change the caller's variables.
        /// </summary>
        public virtual bool SelectPage(ref short iNumPage, ref short iNumQuadrante, ref bool bSingolSel)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("SelectPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.SelectPage(ref iNumPage, ref iNumQuadrante, ref bSingolSel);
        }

        /// <summary>
        /// The parameter is typed object, so any boxed value is passed through to the control as a
        /// COM variant. The wrapper itself does no conversion or check.
        /// </summary>
        public virtual void RuotaPaginaEx(ref object iGradi)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("RuotaPaginaEx", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.RuotaPaginaEx(ref iGradi);
        }

        /// <summary>
        /// Like RuotaPaginaEx, the page number goes through as an untyped object by reference, and
        /// the control decides how to read it.
        /// </summary>
        public virtual void EliminaPaginaEx(ref object iNumPagina)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("EliminaPaginaEx", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.EliminaPaginaEx(ref iNumPagina);
        }

        /// <summary>
        /// The page list string goes to the control unparsed; its format is entirely up to the
        /// control.
        /// </summary>
        public virtual void SelectMultiPage(ref string sLstPage)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("SelectMultiPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.SelectMultiPage(ref sLstPage);
        }
        /// <summary>
        /// ocx is set only in AttachInterfaces. The cookie holds the event connection that
        /// DetachSink later disconnects, and the multicaster is kept in a field next to it.
        /// </summary>
        private _PDFUltimate ocx;
        private AxPDFUltimateEventMulticaster eventMulticaster;
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// Builds the sink around this wrapper and connects it to the control's __PDFUltimate
        /// connection point. If ocx is null or the control does not offer that interface, the
        /// exception is caught and discarded, so the wrapper keeps working but raises no events.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxPDFUltimateEventMulticaster(this);
                // Passing typeof(__PDFUltimate) picks which connection point the sink is advised
                // on, so the multicaster has to implement that interface.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(__PDFUltimate));
            }
            catch { }
        }

        /// <summary>
        /// Disconnects the sink that CreateSink connected.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                // If CreateSink failed, cookie is still null here and the resulting exception is
                // caught as well, so releasing the control never fails at this step.
                this.cookie.Disconnect();
            }
            catch { }
        }

        /// <summary>
        /// AxHost calls this to let the wrapper obtain its typed interface from the created
        /// control.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // If the cast fails, the exception is discarded and ocx stays null, so every later
                // property or method throws InvalidActiveXStateException instead.
                this.ocx = (_PDFUltimate)this.GetOcx();
            }
            catch { }
        }

        /// <summary>
        /// The Raise methods are internal, so only code in this assembly can fire the public
        /// events. Each checks for subscribers first, so raising an event with no handlers does
        /// nothing.
        /// </summary>
        internal void RaiseOnSetFirstLastPageDoc(object sender, EventArgs e)
        {
            if (this.SetFirstLastPageDoc != null)
                this.SetFirstLastPageDoc(sender, e);
        }

        /// <summary>
        /// The argument object is passed to handlers as it was received. The wrapper does not copy
        /// it, so a handler sees any change another handler makes to its field.
        /// </summary>
        internal void RaiseOnAfterLoadPage(object sender, __PDFUltimate_AfterLoadPageEvent e)
        {
            if (this.AfterLoadPage != null)
                this.AfterLoadPage(sender, e);
        }

        internal void RaiseOnStartLoadThums(object sender, EventArgs e)
        {
            if (this.StartLoadThums != null)
                this.StartLoadThums(sender, e);
        }

        internal void RaiseOnStopLoadThums(object sender, EventArgs e)
        {
            if (this.StopLoadThums != null)
                this.StopLoadThums(sender, e);
        }

        internal void RaiseOnAfterUpdateStuttDoc(object sender, EventArgs e)
        {
            if (this.AfterUpdateStuttDoc != null)
                this.AfterUpdateStuttDoc(sender, e);
        }

        /// <summary>
        /// Forwards both widths in one argument object.
        /// </summary>
        internal void RaiseOnResizeThumbs(object sender, __PDFUltimate_ResizeThumbsEvent e)
        {
            if (this.ResizeThumbs != null)
                this.ResizeThumbs(sender, e);
        }

        internal void RaiseOnAfterPageThumbsSelected(object sender, __PDFUltimate_AfterPageThumbsSelectedEvent e)
        {
            if (this.AfterPageThumbsSelected != null)
                this.AfterPageThumbsSelected(sender, e);
        }
    }
    /// <summary>
    /// Argument holder for AfterLoadPage. The constructor copies the page number into a public
    /// mutable field.
    /// </summary>
    public class __PDFUltimate_AfterLoadPageEvent
    {
        public short iNumPaginaLoad;

        public __PDFUltimate_AfterLoadPageEvent(short iNumPaginaLoad)
        {
            this.iNumPaginaLoad = iNumPaginaLoad;
        }
    }

    /// <summary>
    /// Argument holder for ResizeThumbs. The constructor keeps the two widths in the order thumbs
    /// width, then viewer width.
    /// </summary>
    public class __PDFUltimate_ResizeThumbsEvent
    {
        public short thumbsWidth;
        public short viewerWidth;

        public __PDFUltimate_ResizeThumbsEvent(short thumbsWidth, short viewerWidth)
        {
            this.thumbsWidth = thumbsWidth;
            this.viewerWidth = viewerWidth;
        }
    }
    /// <summary>
    /// Argument holder for AfterPageThumbsSelected, storing one short count in a public field.
    /// </summary>
    public class __PDFUltimate_AfterPageThumbsSelectedEvent
    {
        public short iTotPagSel;

        public __PDFUltimate_AfterPageThumbsSelectedEvent(short iTotPagSel)
        {
            this.iTotPagSel = iTotPagSel;
        }
    }
}
