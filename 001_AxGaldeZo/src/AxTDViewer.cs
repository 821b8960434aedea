/*
 * Hosts a COM ActiveX document viewer on a Windows Forms surface by deriving from AxHost,
 * forwarding its properties and methods to the control's _TDViewer interface and exposing its COM
 * events as .NET events. Once AxHost creates the control, AttachInterfaces stores that interface
 * in the ocx field. Each forwarding member first tests ocx and throws InvalidActiveXStateException
 * while it is null, so nothing works before the control exists or if attachment failed. CreateSink
 * then connects an AxTDViewerEventMulticaster to the control's __TDViewer connection point, and
 * DetachSink disconnects it; the internal RaiseOn methods pass event data to the handlers gathered
 * in the delegate fields. Parameterless overloads supply default arguments, and some of them call
 * the interface by reflection with a literal argument array.
 */
namespace AxGaldeZo
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using System.Security.Permissions;
    using System.Windows.Forms;
    using System.Windows.Forms.Design;
    using stdole;

    /// <summary>
    /// This attribute and the base constructor carry the same class GUID, and AxHost creates the
    /// COM object from the constructor's string. DefaultEvent names MouseMoveEvent as the event the
    /// Forms designer wires up by default, and DesignTimeVisible lets the control be placed on a
    /// design surface.
    /// </summary>
    [ClsidAttribute("{760484a9-c58a-4577-adc4-de21813f53f1}"), DesignTimeVisible(true), DefaultEvent("MouseMoveEvent")]
    public class AxTDViewer : AxHost
    {
        /// <summary>
        /// Holds the control's _TDViewer interface once AttachInterfaces has cast it. Every
        /// accessor and method tests it for null before use, so a null here means the ActiveX
        /// object is not yet created or did not expose this interface.
        /// </summary>
        private GaldeZo._TDViewer ocx;
        /// <summary>
        /// Event sink built in CreateSink with a reference to this host; it is the object
        /// registered with the control's __TDViewer connection point.
        /// </summary>
        private AxTDViewerEventMulticaster eventMulticaster;

        /// <summary>
        /// Token for the sink's connection-point subscription. It is assigned only when
        /// ConnectionPointCookie succeeds in CreateSink, and DetachSink uses it to disconnect; it
        /// stays null if building the sink threw.
        /// </summary>
        private ConnectionPointCookie cookie;

        /// <summary>
        /// One multicast delegate per public event, null while that event has no handlers. The add
        /// and remove accessors replace these fields with compare-and-swap, and the RaiseOn methods
        /// read them to dispatch.
        /// </summary>
        private __TDViewer_MouseMoveEventHandler __TDViewer_MouseMoveEventDelegate;
        private __TDViewer_MouseDownEventHandler __TDViewer_MouseDownEventDelegate;
        private __TDViewer_MouseUpEventHandler __TDViewer_MouseUpEventDelegate;
        private __TDViewer_RigaColonnaEventHandler __TDViewer_RigaColonnaEventDelegate;
        private __TDViewer_AnnotationMoveEventHandler __TDViewer_AnnotationMoveEventDelegate;
        private __TDViewer_PostItModificatoEventHandler __TDViewer_PostItModificatoEventDelegate;
        private __TDViewer_PDFPageChangeEventHandler __TDViewer_PDFPageChangeEventDelegate;
        private __TDViewer_AfterPageRotateEventHandler __TDViewer_AfterPageRotateEventDelegate;
        private __TDViewer_SelAreaStopEventHandler __TDViewer_SelAreaStopEventDelegate;
        private __TDViewer_RefreshAnteprimaLenteEventHandler __TDViewer_RefreshAnteprimaLenteEventDelegate;
        private __TDViewer_AfterLenteClosedEventHandler __TDViewer_AfterLenteClosedEventDelegate;
        private __TDViewer_AfterProtocolloIvaIsMovedEventHandler __TDViewer_AfterProtocolloIvaIsMovedEventDelegate;

        /// <summary>
        /// Hands the class ID string to AxHost, which creates and activates the COM object later in
        /// its own lifecycle. The ocx field and the event sink are filled in afterwards by
        /// AttachInterfaces and CreateSink, not here.
        /// </summary>
        public AxTDViewer() : 
                base("760484a9-c58a-4577-adc4-de21813f53f1")
        {
        }

        /// <summary>
        /// Serialization is hidden, so the Windows Forms designer writes no code for this value. It
        /// is read-only and returns the control's object as is, with no wrapping or type check.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027119)]
        public virtual object ObjViewer
        {
            get
            {
                // Every accessor and method opens with this test. While ocx is null it throws
                // InvalidActiveXStateException carrying the member name and the kind of access
                // (get, set or invoke). Callers therefore learn that the control is not running,
                // instead of getting a NullReferenceException.
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ObjViewer", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ObjViewer;
            }
        }

        /// <summary>
        /// Read-only and kept out of the property grid by Browsable(false). ComAliasName records
        /// that the COM type is a 32-bit integer, which is why this is an int and not IntPtr.
        /// GetHWND is a separate int property with its own dispatch ID.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), Browsable(false), ComAliasNameAttribute("System.Int32"), DispId(1745027118)]
        public virtual int hWnd
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("hWnd", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.hWnd;
            }
        }

        /// <summary>
        /// Returns the control's array typed only as System.Array. Rank, bounds and element type
        /// are whatever the COM side produces, so callers must check them before indexing.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027117)]
        public virtual System.Array StreamFile
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("StreamFile", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.StreamFile;
            }
        }

        /// <summary>
        /// Plain pass-through in both directions. The getter returns the control's flag, and the
        /// setter writes the new value without comparing it to the old one, so assigning the same
        /// value still makes a COM call.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027116)]
        public virtual bool LenteEsterna
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LenteEsterna", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LenteEsterna;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LenteEsterna", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LenteEsterna = value;
            }
        }

        /// <summary>
        /// Object-typed, so the value goes to the control as a variant with no conversion or range
        /// check here. The same get/set pattern repeats for LeftForm, LeftViewer, TopViewer,
        /// WidthViewer and HeightViewer. Parameters with matching names are passed as shorts to
        /// StartViewSelAreaBackground and GetInfoViewSelArea.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027115)]
        public virtual object TopForm
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TopForm", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TopForm;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TopForm", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TopForm = value;
            }
        }

        /// <summary>
        /// Like TopForm, any object can be assigned; an unsuitable value can only be detected by
        /// the control, when the setter's COM call runs.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027114)]
        public virtual object LeftForm
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LeftForm", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LeftForm;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LeftForm", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LeftForm = value;
            }
        }

        /// <summary>
        /// Getter and setter each make one COM call and cache nothing, so a read after a write
        /// returns whatever the control now reports.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027113)]
        public virtual object LeftViewer
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LeftViewer", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LeftViewer;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LeftViewer", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LeftViewer = value;
            }
        }

        /// <summary>
        /// No copy is kept in this wrapper; each read goes to the control, so two reads can differ
        /// if the control's value changed in between.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027112)]
        public virtual object TopViewer
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TopViewer", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TopViewer;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TopViewer", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TopViewer = value;
            }
        }

        /// <summary>
        /// The setter boxes whatever the caller passes, so an int and a short both reach the
        /// control, and the control alone decides how to interpret them.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027111)]
        public virtual object WidthViewer
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("WidthViewer", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.WidthViewer;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("WidthViewer", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.WidthViewer = value;
            }
        }

        /// <summary>
        /// Like the other form and viewer values, this is hidden from designer serialization. A
        /// size chosen in the property grid is therefore not written into generated code and has to
        /// be set in code once the control exists.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027110)]
        public virtual object HeightViewer
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HeightViewer", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HeightViewer;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HeightViewer", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HeightViewer = value;
            }
        }

        /// <summary>
        /// Object-typed zoom value, read and written directly. It is distinct from DoZoom, which
        /// sends a short factor (100 in the parameterless overload), from the int PaintZoomFactor
        /// and from the read-only short ZoomLente.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027109)]
        public virtual object Zoom
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Zoom", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Zoom;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Zoom", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Zoom = value;
            }
        }

        /// <summary>
        /// Read-only short with no setter here, so the wrapper offers no way to assign it directly.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027108)]
        public virtual short ZoomLente
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ZoomLente", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ZoomLente;
            }
        }

        /// <summary>
        /// Boolean passed through unchanged in both directions. ShowAnteprimaSelArea has its own
        /// dispatch ID, so the two are separate values on the control even though their names are
        /// close.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027107)]
        public virtual bool SelAreaAnteprima
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelAreaAnteprima", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SelAreaAnteprima;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelAreaAnteprima", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SelAreaAnteprima = value;
            }
        }

        /// <summary>
        /// Separate flag from SelAreaAnteprima; setting one through this wrapper does not touch the
        /// other.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027106)]
        public virtual bool ShowAnteprimaSelArea
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowAnteprimaSelArea", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowAnteprimaSelArea;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowAnteprimaSelArea", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowAnteprimaSelArea = value;
            }
        }

        /// <summary>
        /// Read-only flag that only reports the control's current state. Unlike the add, move and
        /// delete calls for protocol items, reading it changes nothing.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027105)]
        public virtual bool ProtIVAIsActive
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ProtIVAIsActive", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ProtIVAIsActive;
            }
        }

        /// <summary>
        /// Writable flag whose setter makes a single COM call. The lens-related reads (ZoomLente,
        /// GetInfoLente) and the RefreshAnteprimaLente and AfterLenteClosed events are separate
        /// members.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027103)]
        public virtual bool AttivaLente
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AttivaLente", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AttivaLente;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AttivaLente", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AttivaLente = value;
            }
        }

        /// <summary>
        /// Short value written as given. No bounds are checked here, so an out-of-range count
        /// reaches the control unchanged.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027102)]
        public virtual short PagPerFoglio
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PagPerFoglio", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PagPerFoglio;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PagPerFoglio", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PagPerFoglio = value;
            }
        }

        /// <summary>
        /// Write-only and not browsable. With no getter, the wrapper cannot report the value last
        /// assigned, so callers that need it must keep their own copy.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), Browsable(false), DispId(1745027101)]
        public virtual int SettaParent
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SettaParent", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SettaParent = value;
            }
        }

        /// <summary>
        /// An int, unlike the object-typed Zoom and the short argument of DoZoom. Values cross
        /// unchanged, so a caller mixing these members converts types itself.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027100)]
        public virtual int PaintZoomFactor
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PaintZoomFactor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PaintZoomFactor;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PaintZoomFactor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PaintZoomFactor = value;
            }
        }

        /// <summary>
        /// Read-only int fetched from the control on each access. Nothing is cached, so reading it
        /// in a loop makes one COM call per read.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027099)]
        public virtual int ScaleWidth
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScaleWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScaleWidth;
            }
        }

        /// <summary>
        /// Read separately from ScaleWidth, so a change on the control between the two calls can
        /// give a width and a height taken at different moments.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027098)]
        public virtual int ScaleHeight
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScaleHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScaleHeight;
            }
        }

        /// <summary>
        /// Read-only int. InfoHeight and InfoWidth are two separate dispatch calls, just like the
        /// Scale pair.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027097)]
        public virtual int InfoHeight
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("InfoHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.InfoHeight;
            }
        }

        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027096)]
        public virtual int InfoWidth
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("InfoWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.InfoWidth;
            }
        }

        /// <summary>
        /// Returned as a plain object, so the caller has to know the control's actual type and cast
        /// to it. Scrolling is set through SetVScroll, which takes a short by reference.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027095)]
        public virtual object VScrollInfo
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("VScrollInfo", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.VScrollInfo;
            }
        }

        /// <summary>
        /// Read-only object counterpart of VScrollInfo; horizontal scrolling is set through
        /// SetHScroll rather than through a property setter.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027094)]
        public virtual object HScrollInfo
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HScrollInfo", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HScrollInfo;
            }
        }

        /// <summary>
        /// Despite its verb-like name this is a read-only property, accessed without parentheses.
        /// Its value comes from a different dispatch ID than the hWnd property.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027093)]
        public virtual int GetHWND
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GetHWND", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GetHWND;
            }
        }

        /// <summary>
        /// Read-only int property; each access is a new call into the control rather than a cached
        /// value.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027092)]
        public virtual int GetClientDC
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GetClientDC", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GetClientDC;
            }
        }

        /// <summary>
        /// Float read from the control. SrcWidth/SrcHeight and BitmapWidth/BitmapHeight are
        /// separate pairs with their own dispatch IDs, so they need not report the same numbers.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027091)]
        public virtual float SrcWidth
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SrcWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SrcWidth;
            }
        }

        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027090)]
        public virtual float SrcHeight
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SrcHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SrcHeight;
            }
        }

        /// <summary>
        /// Read-only short, so no count above 32767 can be represented in this wrapper's type;
        /// Pagina and GoToPage also use short page numbers.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027089)]
        public virtual short TotPagine
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TotPagine", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TotPagine;
            }
        }

        /// <summary>
        /// Read/write page number. GoToPage is a second route that passes the number by reference
        /// and returns a bool, whereas this setter reports nothing back.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027088)]
        public virtual short Pagina
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Pagina", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Pagina;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Pagina", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Pagina = value;
            }
        }

        /// <summary>
        /// Boolean set straight on the control with no local copy; the getter re-reads it from the
        /// control on every access.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027087)]
        public virtual bool UsaPanning
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("UsaPanning", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UsaPanning;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("UsaPanning", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UsaPanning = value;
            }
        }

        /// <summary>
        /// Same pass-through as UsaPanning; the two flags have their own dispatch IDs, and changing
        /// one through this wrapper does not affect the other.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027086)]
        public virtual bool UsaGriglia
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("UsaGriglia", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UsaGriglia;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("UsaGriglia", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UsaGriglia = value;
            }
        }

        /// <summary>
        /// Read-only string obtained from the control on each access; it is a property despite its
        /// get-prefixed name.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027085)]
        public virtual string getFName
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("getFName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.getFName;
            }
        }

        /// <summary>
        /// Readable and writable short despite the Get prefix; the setter sends the value to the
        /// control unchanged.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027084)]
        public virtual short GetTIFF
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GetTIFF", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GetTIFF;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GetTIFF", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GetTIFF = value;
            }
        }

        /// <summary>
        /// Returned as object, so the caller must cast it to the picture type it expects.
        /// CopyBitmap goes the other way, converting a System.Drawing.Image into a StdPicture
        /// before sending it.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027083)]
        public virtual object GetPicture
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GetPicture", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GetPicture;
            }
        }

        /// <summary>
        /// Float reported by the control. It is paired with BitmapHeight and BitmapBits, each
        /// fetched by its own call, so reading all three means three round trips.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027082)]
        public virtual float BitmapWidth
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BitmapWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BitmapWidth;
            }
        }

        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027081)]
        public virtual float BitmapHeight
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BitmapHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BitmapHeight;
            }
        }

        /// <summary>
        /// Write-only and not browsable; it sets a value in one COM call, separate from the Rotate
        /// method, and has no getter to read the current value back.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), Browsable(false), DispId(1745027080)]
        public virtual short Rotazione
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Rotazione", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Rotazione = value;
            }
        }

        /// <summary>
        /// Write-only object passed as a variant. SaveImg takes its own short image-type argument,
        /// so the two settings travel through separate members.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), Browsable(false), DispId(1745027079)]
        public virtual object TipoFileToSave
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TipoFileToSave", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TipoFileToSave = value;
            }
        }

        /// <summary>
        /// Read-only short from the control; this wrapper does not interpret the value.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027078)]
        public virtual short BitmapBits
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BitmapBits", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BitmapBits;
            }
        }

        /// <summary>
        /// Write-only and hidden from the grid. The value is boxed as a variant, and no getter
        /// exists to read it back; AggiornaCursorViewer is a separate method call on the control.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), Browsable(false), DispId(1745027077)]
        public virtual object MousePointer
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MousePointer = value;
            }
        }

        /// <summary>
        /// Read/write short index. This wrapper checks it against no list size, so an invalid index
        /// reaches the control as given.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027076)]
        public virtual short BitmapListIndex
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BitmapListIndex", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BitmapListIndex;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BitmapListIndex", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BitmapListIndex = value;
            }
        }

        /// <summary>
        /// Read-only object whose type is not fixed by this wrapper, so callers cast it themselves.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027075)]
        public virtual object Bitmap_
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Bitmap_", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Bitmap_;
            }
        }

        /// <summary>
        /// Writable flag; SpostaRighello is a separate method call with its own step argument.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027074)]
        public virtual bool AttivaRighello
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AttivaRighello", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AttivaRighello;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AttivaRighello", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AttivaRighello = value;
            }
        }

        /// <summary>
        /// Read-only short property, not a method, despite the name; its counterpart for protocol
        /// items is GetMaxItemProtIva.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027073)]
        public virtual short GetMaxItemPostIt
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GetMaxItemPostIt", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GetMaxItemPostIt;
            }
        }

        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), DispId(1745027072)]
        public virtual short GetMaxItemProtIva
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GetMaxItemProtIva", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GetMaxItemProtIva;
            }
        }

        /// <summary>
        /// Subscriptions are stored in __TDViewer_MouseMoveEventDelegate without a lock. Each
        /// accessor builds a new combined or reduced delegate and swaps it in with
        /// Interlocked.CompareExchange, retrying if another thread changed the field first.
        /// RaiseOnMouseMoveEvent calls the stored handlers.
        /// </summary>
        public event __TDViewer_MouseMoveEventHandler MouseMoveEvent
        {
            add
            {
                __TDViewer_MouseMoveEventHandler oldHandler;
                __TDViewer_MouseMoveEventHandler currentHandler;
                oldHandler = this.__TDViewer_MouseMoveEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    // Delegate.Combine with a null current delegate returns value itself, so the
                    // first subscription simply stores the handler; combining with a null value
                    // returns the current delegate, making that add a no-op.
                    __TDViewer_MouseMoveEventHandler newHandler = ((__TDViewer_MouseMoveEventHandler)(System.Delegate.Combine(currentHandler, value)));
                    // CompareExchange writes newHandler only if the field still equals
                    // currentHandler, and it returns what it found. Example: the field holds A and
                    // this call adds B, while another thread stores C. The exchange returns C,
                    // which differs from A, so the loop repeats with currentHandler C and stores
                    // C+B, losing neither subscription.
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_MouseMoveEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
            remove
            {
                __TDViewer_MouseMoveEventHandler oldHandler;
                __TDViewer_MouseMoveEventHandler currentHandler;
                oldHandler = this.__TDViewer_MouseMoveEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    // Delegate.Remove drops the last matching occurrence of value from the
                    // invocation list. If value is not in the list, the result equals the current
                    // delegate; removing the only handler yields null, which RaiseOn treats as no
                    // subscribers.
                    __TDViewer_MouseMoveEventHandler newHandler = ((__TDViewer_MouseMoveEventHandler)(System.Delegate.Remove(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_MouseMoveEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
        }

        /// <summary>
        /// Same lock-free add/remove loop as MouseMoveEvent, over
        /// __TDViewer_MouseDownEventDelegate; RaiseOnMouseDownEvent dispatches it.
        /// </summary>
        public event __TDViewer_MouseDownEventHandler MouseDownEvent
        {
            add
            {
                __TDViewer_MouseDownEventHandler oldHandler;
                __TDViewer_MouseDownEventHandler currentHandler;
                oldHandler = this.__TDViewer_MouseDownEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_MouseDownEventHandler newHandler = ((__TDViewer_MouseDownEventHandler)(System.Delegate.Combine(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_MouseDownEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
            remove
            {
                __TDViewer_MouseDownEventHandler oldHandler;
                __TDViewer_MouseDownEventHandler currentHandler;
                oldHandler = this.__TDViewer_MouseDownEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_MouseDownEventHandler newHandler = ((__TDViewer_MouseDownEventHandler)(System.Delegate.Remove(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_MouseDownEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
        }

        /// <summary>
        /// Handlers are kept in __TDViewer_MouseUpEventDelegate, and each add or remove retries
        /// until its swap succeeds against an unchanged field.
        /// </summary>
        public event __TDViewer_MouseUpEventHandler MouseUpEvent
        {
            add
            {
                __TDViewer_MouseUpEventHandler oldHandler;
                __TDViewer_MouseUpEventHandler currentHandler;
                oldHandler = this.__TDViewer_MouseUpEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_MouseUpEventHandler newHandler = ((__TDViewer_MouseUpEventHandler)(System.Delegate.Combine(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_MouseUpEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
            remove
            {
                __TDViewer_MouseUpEventHandler oldHandler;
                __TDViewer_MouseUpEventHandler currentHandler;
                oldHandler = this.__TDViewer_MouseUpEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_MouseUpEventHandler newHandler = ((__TDViewer_MouseUpEventHandler)(System.Delegate.Remove(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_MouseUpEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
        }

        /// <summary>
        /// Unlike the three mouse events, this one has no Event suffix, but storage and the retry
        /// loop are the same; RaiseOnRigaColonna dispatches it.
        /// </summary>
        public event __TDViewer_RigaColonnaEventHandler RigaColonna
        {
            add
            {
                __TDViewer_RigaColonnaEventHandler oldHandler;
                __TDViewer_RigaColonnaEventHandler currentHandler;
                oldHandler = this.__TDViewer_RigaColonnaEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_RigaColonnaEventHandler newHandler = ((__TDViewer_RigaColonnaEventHandler)(System.Delegate.Combine(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_RigaColonnaEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
            remove
            {
                __TDViewer_RigaColonnaEventHandler oldHandler;
                __TDViewer_RigaColonnaEventHandler currentHandler;
                oldHandler = this.__TDViewer_RigaColonnaEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_RigaColonnaEventHandler newHandler = ((__TDViewer_RigaColonnaEventHandler)(System.Delegate.Remove(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_RigaColonnaEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
        }

        /// <summary>
        /// Handlers are stored in __TDViewer_AnnotationMoveEventDelegate. Subscribing the same
        /// handler twice keeps two entries, so it runs twice per event until it has been removed
        /// twice.
        /// </summary>
        public event __TDViewer_AnnotationMoveEventHandler AnnotationMove
        {
            add
            {
                __TDViewer_AnnotationMoveEventHandler oldHandler;
                __TDViewer_AnnotationMoveEventHandler currentHandler;
                oldHandler = this.__TDViewer_AnnotationMoveEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_AnnotationMoveEventHandler newHandler = ((__TDViewer_AnnotationMoveEventHandler)(System.Delegate.Combine(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_AnnotationMoveEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
            remove
            {
                __TDViewer_AnnotationMoveEventHandler oldHandler;
                __TDViewer_AnnotationMoveEventHandler currentHandler;
                oldHandler = this.__TDViewer_AnnotationMoveEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_AnnotationMoveEventHandler newHandler = ((__TDViewer_AnnotationMoveEventHandler)(System.Delegate.Remove(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_AnnotationMoveEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
        }

        /// <summary>
        /// Same pattern as the other events; a concurrent add and remove on this event both take
        /// effect, because the loser of the exchange retries against the winner's delegate.
        /// </summary>
        public event __TDViewer_PostItModificatoEventHandler PostItModificato
        {
            add
            {
                __TDViewer_PostItModificatoEventHandler oldHandler;
                __TDViewer_PostItModificatoEventHandler currentHandler;
                oldHandler = this.__TDViewer_PostItModificatoEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_PostItModificatoEventHandler newHandler = ((__TDViewer_PostItModificatoEventHandler)(System.Delegate.Combine(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_PostItModificatoEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
            remove
            {
                __TDViewer_PostItModificatoEventHandler oldHandler;
                __TDViewer_PostItModificatoEventHandler currentHandler;
                oldHandler = this.__TDViewer_PostItModificatoEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_PostItModificatoEventHandler newHandler = ((__TDViewer_PostItModificatoEventHandler)(System.Delegate.Remove(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_PostItModificatoEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
        }

        /// <summary>
        /// Handlers live in __TDViewer_PDFPageChangeEventDelegate and are dispatched by
        /// RaiseOnPDFPageChange. Nothing is queued for late subscribers, so a handler has to be
        /// attached before any notification it needs is raised.
        /// </summary>
        public event __TDViewer_PDFPageChangeEventHandler PDFPageChange
        {
            add
            {
                __TDViewer_PDFPageChangeEventHandler oldHandler;
                __TDViewer_PDFPageChangeEventHandler currentHandler;
                oldHandler = this.__TDViewer_PDFPageChangeEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_PDFPageChangeEventHandler newHandler = ((__TDViewer_PDFPageChangeEventHandler)(System.Delegate.Combine(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_PDFPageChangeEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
            remove
            {
                __TDViewer_PDFPageChangeEventHandler oldHandler;
                __TDViewer_PDFPageChangeEventHandler currentHandler;
                oldHandler = this.__TDViewer_PDFPageChangeEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_PDFPageChangeEventHandler newHandler = ((__TDViewer_PDFPageChangeEventHandler)(System.Delegate.Remove(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_PDFPageChangeEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
        }

        /// <summary>
        /// Handlers are kept in __TDViewer_AfterPageRotateEventDelegate; an event arriving while no
        /// one is subscribed is dropped by RaiseOnAfterPageRotate.
        /// </summary>
        public event __TDViewer_AfterPageRotateEventHandler AfterPageRotate
        {
            add
            {
                __TDViewer_AfterPageRotateEventHandler oldHandler;
                __TDViewer_AfterPageRotateEventHandler currentHandler;
                oldHandler = this.__TDViewer_AfterPageRotateEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_AfterPageRotateEventHandler newHandler = ((__TDViewer_AfterPageRotateEventHandler)(System.Delegate.Combine(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_AfterPageRotateEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
            remove
            {
                __TDViewer_AfterPageRotateEventHandler oldHandler;
                __TDViewer_AfterPageRotateEventHandler currentHandler;
                oldHandler = this.__TDViewer_AfterPageRotateEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_AfterPageRotateEventHandler newHandler = ((__TDViewer_AfterPageRotateEventHandler)(System.Delegate.Remove(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_AfterPageRotateEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
        }

        /// <summary>
        /// Same compare-and-swap storage, in __TDViewer_SelAreaStopEventDelegate, with
        /// RaiseOnSelAreaStop as its dispatcher.
        /// </summary>
        public event __TDViewer_SelAreaStopEventHandler SelAreaStop
        {
            add
            {
                __TDViewer_SelAreaStopEventHandler oldHandler;
                __TDViewer_SelAreaStopEventHandler currentHandler;
                oldHandler = this.__TDViewer_SelAreaStopEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_SelAreaStopEventHandler newHandler = ((__TDViewer_SelAreaStopEventHandler)(System.Delegate.Combine(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_SelAreaStopEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
            remove
            {
                __TDViewer_SelAreaStopEventHandler oldHandler;
                __TDViewer_SelAreaStopEventHandler currentHandler;
                oldHandler = this.__TDViewer_SelAreaStopEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_SelAreaStopEventHandler newHandler = ((__TDViewer_SelAreaStopEventHandler)(System.Delegate.Remove(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_SelAreaStopEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
        }

        /// <summary>
        /// Handlers are kept in __TDViewer_RefreshAnteprimaLenteEventDelegate; removing a handler
        /// that was never added leaves the list as it was.
        /// </summary>
        public event __TDViewer_RefreshAnteprimaLenteEventHandler RefreshAnteprimaLente
        {
            add
            {
                __TDViewer_RefreshAnteprimaLenteEventHandler oldHandler;
                __TDViewer_RefreshAnteprimaLenteEventHandler currentHandler;
                oldHandler = this.__TDViewer_RefreshAnteprimaLenteEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_RefreshAnteprimaLenteEventHandler newHandler = ((__TDViewer_RefreshAnteprimaLenteEventHandler)(System.Delegate.Combine(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_RefreshAnteprimaLenteEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
            remove
            {
                __TDViewer_RefreshAnteprimaLenteEventHandler oldHandler;
                __TDViewer_RefreshAnteprimaLenteEventHandler currentHandler;
                oldHandler = this.__TDViewer_RefreshAnteprimaLenteEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_RefreshAnteprimaLenteEventHandler newHandler = ((__TDViewer_RefreshAnteprimaLenteEventHandler)(System.Delegate.Remove(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_RefreshAnteprimaLenteEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
        }

        /// <summary>
        /// Same storage and retry loop, in __TDViewer_AfterLenteClosedEventDelegate;
        /// RaiseOnAfterLenteClosed dispatches it.
        /// </summary>
        public event __TDViewer_AfterLenteClosedEventHandler AfterLenteClosed
        {
            add
            {
                __TDViewer_AfterLenteClosedEventHandler oldHandler;
                __TDViewer_AfterLenteClosedEventHandler currentHandler;
                oldHandler = this.__TDViewer_AfterLenteClosedEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_AfterLenteClosedEventHandler newHandler = ((__TDViewer_AfterLenteClosedEventHandler)(System.Delegate.Combine(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_AfterLenteClosedEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
            remove
            {
                __TDViewer_AfterLenteClosedEventHandler oldHandler;
                __TDViewer_AfterLenteClosedEventHandler currentHandler;
                oldHandler = this.__TDViewer_AfterLenteClosedEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_AfterLenteClosedEventHandler newHandler = ((__TDViewer_AfterLenteClosedEventHandler)(System.Delegate.Remove(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_AfterLenteClosedEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
        }

        /// <summary>
        /// Last of the twelve events. Handlers are kept in
        /// __TDViewer_AfterProtocolloIvaIsMovedEventDelegate and dispatched by
        /// RaiseOnAfterProtocolloIvaIsMoved.
        /// </summary>
        public event __TDViewer_AfterProtocolloIvaIsMovedEventHandler AfterProtocolloIvaIsMoved
        {
            add
            {
                __TDViewer_AfterProtocolloIvaIsMovedEventHandler oldHandler;
                __TDViewer_AfterProtocolloIvaIsMovedEventHandler currentHandler;
                oldHandler = this.__TDViewer_AfterProtocolloIvaIsMovedEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_AfterProtocolloIvaIsMovedEventHandler newHandler = ((__TDViewer_AfterProtocolloIvaIsMovedEventHandler)(System.Delegate.Combine(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_AfterProtocolloIvaIsMovedEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
            remove
            {
                __TDViewer_AfterProtocolloIvaIsMovedEventHandler oldHandler;
                __TDViewer_AfterProtocolloIvaIsMovedEventHandler currentHandler;
                oldHandler = this.__TDViewer_AfterProtocolloIvaIsMovedEventDelegate;
                do
                {
                    currentHandler = oldHandler;
                    __TDViewer_AfterProtocolloIvaIsMovedEventHandler newHandler = ((__TDViewer_AfterProtocolloIvaIsMovedEventHandler)(System.Delegate.Remove(currentHandler, value)));
                    oldHandler = System.Threading.Interlocked.CompareExchange(ref this.__TDViewer_AfterProtocolloIvaIsMovedEventDelegate, newHandler, currentHandler);
                }
                while ((oldHandler != currentHandler));
            }
        }

        /// <summary>
        /// Passes shDC and the four print coordinates as ints straight to the control. Nothing here
        /// checks that width and height are positive or that the values describe a valid target.
        /// </summary>
        public virtual void Render(int shDC, int printLeft, int printTop, int printWidth, int printHeight)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Render", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Render(shDC, printLeft, printTop, printWidth, printHeight);
        }

        /// <summary>
        /// Returns the control's int result unchanged; the wrapper neither wraps it in a handle
        /// type nor releases anything afterwards.
        /// </summary>
        public virtual int GetBitmapDC()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetBitmapDC", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetBitmapDC();
            return retVal;
        }

        /// <summary>
        /// Sends the path and the short image type as given; neither is checked here, so both are
        /// left entirely to the control.
        /// </summary>
        public virtual void SaveImg(string pth, short tipoImmagine)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SaveImg", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SaveImg(pth, tipoImmagine);
        }

        /// <summary>
        /// Takes no arguments and returns nothing, so its effect can only be observed afterwards
        /// through the control's properties.
        /// </summary>
        public virtual void FitToWindow()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("FitToWindow", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.FitToWindow();
        }

        /// <summary>
        /// Float coordinates go to the control unchanged. DrawRectangleEX takes the same four
        /// floats under a separate dispatch ID.
        /// </summary>
        public virtual void DrawRectangle(float lx, float ly, float lWidth, float lHeight)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DrawRectangle", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DrawRectangle(lx, ly, lWidth, lHeight);
        }

        /// <summary>
        /// All three arguments are passed by value and the call returns void, so whatever the
        /// control gathers is not handed back through this method.
        /// </summary>
        public virtual void GetFileInfo(string fN, int maxP, int nP)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetFileInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetFileInfo(fN, maxP, nP);
        }

        /// <summary>
        /// Row and column are shorts and the colour is an int, all passed by value; the string is
        /// marshalled to the control for the call.
        /// </summary>
        public virtual void DrawX(short riga, short colonna, string cosa, int colore)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DrawX", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DrawX(riga, colonna, cosa, colore);
        }

        /// <summary>
        /// nSize and nDegrees are passed by reference, so any change the control makes to them is
        /// visible to the caller after return, alongside the int result.
        /// </summary>
        public virtual int CreateMyFont(int xDC, ref short nSize, ref int nDegrees)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CreateMyFont", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.CreateMyFont(xDC, ref nSize, ref nDegrees);
            return retVal;
        }

        /// <summary>
        /// Shorter overload that fixes reset to false. Both interface parameters are by value, so
        /// it calls the interface directly instead of going through reflection.
        /// </summary>
        public virtual void SpostaRighello(double passo)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SpostaRighello", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SpostaRighello(passo, false);
        }

        /// <summary>
        /// Full overload: the caller chooses reset, and passo is forwarded unchanged as a double.
        /// </summary>
        public virtual void SpostaRighello(double passo, bool reset)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SpostaRighello", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SpostaRighello(passo, reset);
        }

        /// <summary>
        /// vVetCategoie travels by reference as an object, so the control may replace it with a
        /// value the caller then sees; the bool result is returned as is.
        /// </summary>
        public virtual bool LoadCategorie(ref object vVetCategoie)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("LoadCategorie", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.LoadCategorie(ref vVetCategoie);
            return retVal;
        }

        /// <summary>
        /// The array is passed by reference; if the control assigns a new array, the caller's
        /// variable refers to it after the call.
        /// </summary>
        public virtual bool LoadDictionaryPostIt(ref System.Array vDictionary)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("LoadDictionaryPostIt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.LoadDictionaryPostIt(ref vDictionary);
            return retVal;
        }

        /// <summary>
        /// Parameterless call returning the control's bool; unlike AddPostIt, it takes no position,
        /// size or text defaults from this wrapper.
        /// </summary>
        public virtual bool AddNewPostIt()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddNewPostIt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.AddNewPostIt();
            return retVal;
        }

        /// <summary>
        /// Supplies defaults for all sixteen by-reference parameters. Page -1, empty name and text,
        /// left 25, top 25, width 220, height 130, StatoAnnotation values 3 and 5, category 1,
        /// empty font, false, empty date and time, false, empty password. C# cannot pass literals
        /// by ref, so they are boxed in an array and passed through reflection.
        /// </summary>
        public virtual bool AddPostItBackground()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddPostItBackground", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] _InvokeArgs = new object[] {
                    ((short)(-1)),
                    "",
                    "",
                    ((short)(25)),
                    ((short)(25)),
                    ((short)(220)),
                    ((short)(130)),
                    ((GaldeZo.StatoAnnotation)(3)),
                    ((GaldeZo.StatoAnnotation)(5)),
                    ((short)(1)),
                    "",
                    false,
                    "",
                    "",
                    false,
                    ""};
            // MethodInfo.Invoke passes each array slot to the matching by-ref parameter and writes
            // changed values back into the array. The array is local, so those write-backs are
            // discarded and only the bool is kept; the cast throws if the call returns anything
            // else.
            object _RetValue = typeof(GaldeZo._TDViewer).GetMethod("AddPostItBackground").Invoke(
                        this.ocx,
                        _InvokeArgs);
            return ((bool)(_RetValue));
        }

        /// <summary>
        /// Full overload: every argument is by reference, so callers must pass variables, and any
        /// value the control changes is visible to them afterwards.
        /// </summary>
        public virtual bool AddPostItBackground(ref short iPagina, ref string sNome, ref string sTesto, ref short iLeft, ref short iTop, ref short iWidth, ref short iHeight, ref GaldeZo.StatoAnnotation oOpenClose, ref GaldeZo.StatoAnnotation oMinMax, ref short iIDCategoria, ref string sFont, ref bool bPromemoria, ref string sData, ref string sOra, ref bool block, ref string sPassword)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddPostItBackground", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.AddPostItBackground(ref iPagina, ref sNome, ref sTesto, ref iLeft, ref iTop, ref iWidth, ref iHeight, ref oOpenClose, ref oMinMax, ref iIDCategoria, ref sFont, ref bPromemoria, ref sData, ref sOra, ref block, ref sPassword);
            return retVal;
        }

        /// <summary>
        /// Same sixteen defaults as the parameterless AddPostItBackground, except the height slot:
        /// 75 here against 130 there, with width 220 in both. Reflection is used for the same
        /// reason, because every interface parameter is by reference.
        /// </summary>
        public virtual bool AddPostIt()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddPostIt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] _InvokeArgs = new object[] {
                    ((short)(-1)),
                    "",
                    "",
                    ((short)(25)),
                    ((short)(25)),
                    ((short)(220)),
                    ((short)(75)),
                    ((GaldeZo.StatoAnnotation)(3)),
                    ((GaldeZo.StatoAnnotation)(5)),
                    ((short)(1)),
                    "",
                    false,
                    "",
                    "",
                    false,
                    ""};
            object _RetValue = typeof(GaldeZo._TDViewer).GetMethod("AddPostIt").Invoke(
                        this.ocx,
                        _InvokeArgs);
            return ((bool)(_RetValue));
        }

        /// <summary>
        /// Same sixteen by-reference parameters as AddPostItBackground, in the same order; the
        /// overload above shows the values the wrapper supplies when none are given.
        /// </summary>
        public virtual bool AddPostIt(ref short iPagina, ref string sNome, ref string sTesto, ref short iLeft, ref short iTop, ref short iWidth, ref short iHeight, ref GaldeZo.StatoAnnotation oOpenClose, ref GaldeZo.StatoAnnotation oMinMax, ref short iIDCategoria, ref string sFont, ref bool bPromemoria, ref string sData, ref string sOra, ref bool block, ref string sPassword)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddPostIt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.AddPostIt(ref iPagina, ref sNome, ref sTesto, ref iLeft, ref iTop, ref iWidth, ref iHeight, ref oOpenClose, ref oMinMax, ref iIDCategoria, ref sFont, ref bPromemoria, ref sData, ref sOra, ref block, ref sPassword);
            return retVal;
        }

        /// <summary>
        /// Takes no index, so the control's own state decides which item is affected; nothing is
        /// returned to confirm success.
        /// </summary>
        public virtual void EliminaPostIt()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("EliminaPostIt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EliminaPostIt();
        }

        /// <summary>
        /// bVisible is passed by reference, so the caller must pass a variable and sees any change
        /// the control makes to it.
        /// </summary>
        public virtual void NascondiVisualizzaPostIt(ref bool bVisible)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("NascondiVisualizzaPostIt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.NascondiVisualizzaPostIt(ref bVisible);
        }

        /// <summary>
        /// Takes a VBA.Collection by reference, so the control can fill it or replace it; the bool
        /// result is forwarded unchanged.
        /// </summary>
        public virtual bool GetPostItFile(ref VBA.Collection collPostItFile)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetPostItFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetPostItFile(ref collPostItFile);
            return retVal;
        }

        /// <summary>
        /// Array counterpart of GetPostItFile: the control may replace the caller's array variable.
        /// </summary>
        public virtual bool GetVettorePostItFile(ref System.Array vVetPostIt)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetVettorePostItFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetVettorePostItFile(ref vVetPostIt);
            return retVal;
        }

        /// <summary>
        /// By-reference array, like GetVettorePostItFile but for protocol items; their count is
        /// read separately through GetMaxItemProtIva.
        /// </summary>
        public virtual bool GetVettoreProtIva(ref System.Array vVetProtIva)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetVettoreProtIva", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetVettoreProtIva(ref vVetProtIva);
            return retVal;
        }

        /// <summary>
        /// No arguments and no result; the control decides which items it acts on.
        /// </summary>
        public virtual void MinimizzaPostIt()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("MinimizzaPostIt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MinimizzaPostIt();
        }

        /// <summary>
        /// iIndex is passed by reference, so it needs a variable, and the control may write back to
        /// it.
        /// </summary>
        public virtual void OpenPostIt(ref short iIndex)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("OpenPostIt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.OpenPostIt(ref iIndex);
        }

        /// <summary>
        /// passo is a double passed by value; SpostaRighello and SpostaProtIva take the same kind
        /// of step argument.
        /// </summary>
        public virtual void SpostaPostIt(double passo)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SpostaPostIt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SpostaPostIt(passo);
        }

        /// <summary>
        /// Ten defaults for the by-reference parameters, in order: empty protocol text, "Arial" at
        /// 14, empty extra data, "Arial" at 10, left 10, top 10, page -1 and configuration "G".
        /// Reflection is used because literals cannot be passed by ref.
        /// </summary>
        public virtual bool AddProtocolloIVABackground()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddProtocolloIVABackground", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] _InvokeArgs = new object[] {
                    "",
                    "Arial",
                    ((short)(14)),
                    "",
                    "Arial",
                    ((short)(10)),
                    ((short)(10)),
                    ((short)(10)),
                    ((short)(-1)),
                    "G"};
            // Any values the control writes back land in the local array and are dropped, so the
            // caller only sees the bool.
            object _RetValue = typeof(GaldeZo._TDViewer).GetMethod("AddProtocolloIVABackground").Invoke(
                        this.ocx,
                        _InvokeArgs);
            return ((bool)(_RetValue));
        }

        public virtual bool AddProtocolloIVABackground(ref string sProtocollo, ref string sFontProt, ref short iSizeProt, ref string sDatiAggiuntivi, ref string sFontDatiAgg, ref short iSizeDatiAgg, ref short iLeft, ref short iTop, ref short iPagina, ref string sTipoConfig)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddProtocolloIVABackground", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.AddProtocolloIVABackground(ref sProtocollo, ref sFontProt, ref iSizeProt, ref sDatiAggiuntivi, ref sFontDatiAgg, ref iSizeDatiAgg, ref iLeft, ref iTop, ref iPagina, ref sTipoConfig);
            return retVal;
        }

        /// <summary>
        /// Twelve defaults, the same as AddProtocolloIVABackground plus the two int colour
        /// arguments 0 and 16777215 between the data font size and the position. Those two are
        /// boxed as int to match the ref int parameters, while the other numbers are boxed as
        /// short.
        /// </summary>
        public virtual bool AddProtocolloIVA()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddProtocolloIVA", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] _InvokeArgs = new object[] {
                    "",
                    "Arial",
                    ((short)(14)),
                    "",
                    "Arial",
                    ((short)(10)),
                    0,
                    16777215,
                    ((short)(10)),
                    ((short)(10)),
                    ((short)(-1)),
                    "G"};
            object _RetValue = typeof(GaldeZo._TDViewer).GetMethod("AddProtocolloIVA").Invoke(
                        this.ocx,
                        _InvokeArgs);
            return ((bool)(_RetValue));
        }

        /// <summary>
        /// Differs from the background overload by the two int colour parameters placed before
        /// iLeft; all twelve are passed by reference.
        /// </summary>
        public virtual bool AddProtocolloIVA(ref string sProtocollo, ref string sFontProt, ref short iSizeProt, ref string sDatiAggiuntivi, ref string sFontDatiAgg, ref short iSizeDatiAgg, ref int oColorFont, ref int oColorBackground, ref short iLeft, ref short iTop, ref short iPagina, ref string sTipoConfig)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddProtocolloIVA", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.AddProtocolloIVA(ref sProtocollo, ref sFontProt, ref iSizeProt, ref sDatiAggiuntivi, ref sFontDatiAgg, ref iSizeDatiAgg, ref oColorFont, ref oColorBackground, ref iLeft, ref iTop, ref iPagina, ref sTipoConfig);
            return retVal;
        }

        /// <summary>
        /// No arguments and no result. This wrapper does not relate it to EliminaProtIVA; each
        /// forwards to its own dispatch ID.
        /// </summary>
        public virtual void CancellaProtIVA()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CancellaProtIVA", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CancellaProtIVA();
        }

        /// <summary>
        /// Parameterless call distinct from CancellaProtIVA; the control alone defines the
        /// difference between the two.
        /// </summary>
        public virtual void EliminaProtIVA()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("EliminaProtIVA", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EliminaProtIVA();
        }

        /// <summary>
        /// protIvaFile is an object passed by reference, so the control may replace it; the bool
        /// result is returned unchanged.
        /// </summary>
        public virtual bool GetProtIvaFile(ref object protIvaFile)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetProtIvaFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetProtIvaFile(ref protIvaFile);
            return retVal;
        }

        /// <summary>
        /// Step value forwarded as a double by value, like SpostaPostIt.
        /// </summary>
        public virtual void SpostaProtIva(double passo)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SpostaProtIva", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SpostaProtIva(passo);
        }

        /// <summary>
        /// All five shorts are passed by reference and can be filled by the control. Callers get
        /// both the bool result and whatever the control wrote into the five variables.
        /// </summary>
        public virtual bool GetInfoLente(ref short iCurrentPage, ref short iAngleRotate, ref short iLenteLeft, ref short iLenteTop, ref short iLenteWidth)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetInfoLente", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetInfoLente(ref iCurrentPage, ref iAngleRotate, ref iLenteLeft, ref iLenteTop, ref iLenteWidth);
            return retVal;
        }

        /// <summary>
        /// Same four float arguments as DrawRectangle, sent to a separate method on the control.
        /// </summary>
        public virtual void DrawRectangleEX(float lx, float ly, float lWidth, float lHeight)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DrawRectangleEX", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DrawRectangleEX(lx, ly, lWidth, lHeight);
        }

        /// <summary>
        /// No arguments and no result; this only asks the control to act on its current state.
        /// </summary>
        public virtual void AggiornaCursorViewer()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AggiornaCursorViewer", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AggiornaCursorViewer();
        }

        /// <summary>
        /// Supplies page 0 and onlyInfo false. onlyInfo is by reference on the interface, so the
        /// call goes through reflection with a local array, and the bool result is cast from the
        /// returned object.
        /// </summary>
        public virtual bool LoadPDF(string fileName)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("LoadPDF", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] _InvokeArgs = new object[] {
                    fileName,
                    ((short)(0)),
                    false};
            object _RetValue = typeof(GaldeZo._TDViewer).GetMethod("LoadPDF").Invoke(
                        this.ocx,
                        _InvokeArgs);
            return ((bool)(_RetValue));
        }

        /// <summary>
        /// Full overload: paginaL is passed by value, and onlyInfo by reference, so the caller sees
        /// any change the control makes to it.
        /// </summary>
        public virtual bool LoadPDF(string fileName, short paginaL, ref bool onlyInfo)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("LoadPDF", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.LoadPDF(fileName, paginaL, ref onlyInfo);
            return retVal;
        }

        /// <summary>
        /// Same defaults as LoadPDF (page 0, onlyInfo false), but the stream array is also by
        /// reference, so it must survive the reflection round trip.
        /// </summary>
        public virtual bool LoadStreamPDF(string fileName, ref System.Array oFileStream)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("LoadStreamPDF", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] _InvokeArgs = new object[] {
                    fileName,
                    oFileStream,
                    ((short)(0)),
                    false};
            object _RetValue = typeof(GaldeZo._TDViewer).GetMethod("LoadStreamPDF").Invoke(
                        this.ocx,
                        _InvokeArgs);
            // Reads the array back from slot 1, where MethodInfo.Invoke stored the by-ref result,
            // so an array replaced by the control reaches the caller. The onlyInfo result in slot
            // 3 is not copied anywhere.
            oFileStream = ((System.Array)(_InvokeArgs[1]));
            return ((bool)(_RetValue));
        }

        /// <summary>
        /// Direct call with both by-reference arguments, so changes to oFileStream and onlyInfo
        /// reach the caller without any copying here.
        /// </summary>
        public virtual bool LoadStreamPDF(string fileName, ref System.Array oFileStream, short paginaL, ref bool onlyInfo)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("LoadStreamPDF", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.LoadStreamPDF(fileName, ref oFileStream, paginaL, ref onlyInfo);
            return retVal;
        }

        /// <summary>
        /// Page number passed by reference; returns the control's bool, unlike the Pagina setter,
        /// which reports nothing.
        /// </summary>
        public virtual bool GoToPage(ref short iNumPage)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GoToPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GoToPage(ref iNumPage);
            return retVal;
        }

        /// <summary>
        /// Default overload passing notLoaded as false. It goes through reflection because the
        /// parameter is by reference, and any value written back is discarded.
        /// </summary>
        public virtual void Bitmap_Clear()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Bitmap_Clear", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] _InvokeArgs = new object[] {
                    false};
            typeof(GaldeZo._TDViewer).GetMethod("Bitmap_Clear").Invoke(
                        this.ocx,
                        _InvokeArgs);
        }

        /// <summary>
        /// Direct call; whatever the control writes to notLoaded is visible to the caller.
        /// </summary>
        public virtual void Bitmap_Clear(ref bool notLoaded)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Bitmap_Clear", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Bitmap_Clear(ref notLoaded);
        }

        /// <summary>
        /// The printer name is passed as given, and the bool result comes from the control.
        /// </summary>
        public virtual bool PrintToPrinter(string pName)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("PrintToPrinter", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.PrintToPrinter(pName);
            return retVal;
        }

        /// <summary>
        /// Supplies -1 for the by-reference page argument through reflection and returns the
        /// control's bool.
        /// </summary>
        public virtual bool PrintWithDialog()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("PrintWithDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] _InvokeArgs = new object[] {
                    ((short)(-1))};
            object _RetValue = typeof(GaldeZo._TDViewer).GetMethod("PrintWithDialog").Invoke(
                        this.ocx,
                        _InvokeArgs);
            return ((bool)(_RetValue));
        }

        /// <summary>
        /// The caller's variable is passed by reference, so the control can change the number the
        /// caller holds.
        /// </summary>
        public virtual bool PrintWithDialog(ref short iNumPagPrint)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("PrintWithDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.PrintWithDialog(ref iNumPagPrint);
            return retVal;
        }

        /// <summary>
        /// No arguments and no result; the effect is visible only through the control's display and
        /// properties.
        /// </summary>
        public virtual void AutoContrasto()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AutoContrasto", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AutoContrasto();
        }

        /// <summary>
        /// senso goes to the control unchanged as a short; the Rotazione property is a separate
        /// write path.
        /// </summary>
        public virtual void Rotate(short senso)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Rotate", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Rotate(senso);
        }

        /// <summary>
        /// Accepts a managed System.Drawing.Image and converts it before the COM call, because the
        /// interface expects an OLE picture.
        /// </summary>
        public virtual void CopyBitmap(System.Drawing.Image nV)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CopyBitmap", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // AxHost.GetIPictureFromPicture wraps the managed image as an OLE picture, and a null
            // image yields null. The cast to StdPicture throws InvalidCastException if the object
            // does not support that interface, so the call below is not reached.
            stdole.StdPicture tmpP = ((stdole.StdPicture)(AxHost.GetIPictureFromPicture(nV)));
            this.ocx.CopyBitmap(tmpP);
        }

        /// <summary>
        /// Parameterless call forwarded unchanged; no managed Invalidate or Refresh is issued
        /// alongside it.
        /// </summary>
        public virtual void ForceRepaint()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ForceRepaint", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ForceRepaint();
        }

        /// <summary>
        /// Default overload sending a factor of 100. fattore is passed by value, so unlike the
        /// other defaulted overloads it calls the interface directly.
        /// </summary>
        public virtual bool DoZoom()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DoZoom", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DoZoom(((short)(100)));
            return retVal;
        }

        /// <summary>
        /// The factor is forwarded as a short, so values outside -32768 to 32767 cannot be
        /// expressed; the control's bool result is returned.
        /// </summary>
        public virtual bool DoZoom(short fattore)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DoZoom", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DoZoom(fattore);
            return retVal;
        }

        /// <summary>
        /// iH is passed by reference; the read side of horizontal scrolling is the HScrollInfo
        /// property.
        /// </summary>
        public virtual void SetHScroll(ref short iH)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetHScroll", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetHScroll(ref iH);
        }

        /// <summary>
        /// iV is passed by reference; VScrollInfo reads the vertical side.
        /// </summary>
        public virtual void SetVScroll(ref short iV)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetVScroll", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetVScroll(ref iV);
        }

        /// <summary>
        /// Defaults iIncZoom to 0 and bForzaRefresh to false. Both are by reference, so reflection
        /// is used and any write-backs are discarded.
        /// </summary>
        public virtual void AggiornaLenteBackground()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AggiornaLenteBackground", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] _InvokeArgs = new object[] {
                    ((short)(0)),
                    false};
            typeof(GaldeZo._TDViewer).GetMethod("AggiornaLenteBackground").Invoke(
                        this.ocx,
                        _InvokeArgs);
        }

        /// <summary>
        /// Direct call; both arguments may be changed by the control and the caller sees the
        /// changes.
        /// </summary>
        public virtual void AggiornaLenteBackground(ref short iIncZoom, ref bool bForzaRefresh)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AggiornaLenteBackground", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AggiornaLenteBackground(ref iIncZoom, ref bForzaRefresh);
        }

        /// <summary>
        /// Seven shorts, all by reference, in the same order as GetInfoViewSelArea; the
        /// object-typed properties with matching names are a separate way to read and set similar
        /// values.
        /// </summary>
        public virtual void StartViewSelAreaBackground(ref short iLeftForm, ref short iTopForm, ref short iLeftViewer, ref short iTopViewer, ref short iHeightViewer, ref short iWidthViewer, ref short iZoomViewer)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("StartViewSelAreaBackground", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StartViewSelAreaBackground(ref iLeftForm, ref iTopForm, ref iLeftViewer, ref iTopViewer, ref iHeightViewer, ref iWidthViewer, ref iZoomViewer);
        }

        /// <summary>
        /// Same seven by-reference shorts as StartViewSelAreaBackground; the caller receives the
        /// bool result and any values the control wrote.
        /// </summary>
        public virtual bool GetInfoViewSelArea(ref short iLeftForm, ref short iTopForm, ref short iLeftViewer, ref short iTopViewer, ref short iHeightViewer, ref short iWidthViewer, ref short iZoomViewer)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetInfoViewSelArea", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetInfoViewSelArea(ref iLeftForm, ref iTopForm, ref iLeftViewer, ref iTopViewer, ref iHeightViewer, ref iWidthViewer, ref iZoomViewer);
            return retVal;
        }

        /// <summary>
        /// Returns the control's object uncast, so callers must know its concrete type.
        /// </summary>
        public virtual object GetImg()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetImg", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.GetImg();
            return retVal;
        }

        /// <summary>
        /// oHwnd and outFName go by value, and the control's object result is returned without
        /// conversion.
        /// </summary>
        public virtual object DoScansione(int oHwnd, string outFName)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DoScansione", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.DoScansione(oHwnd, outFName);
            return retVal;
        }

        /// <summary>
        /// Forwards an int window value by value and returns the control's object result uncast.
        /// </summary>
        public virtual object TwainSelect(int hHwnd)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("TwainSelect", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.TwainSelect(hHwnd);
            return retVal;
        }

        /// <summary>
        /// Declared new because it hides the inherited Control.Size property. Through an AxTDViewer
        /// reference, Size now names this method, so code needing the bounds property must go
        /// through a Control or AxHost reference.
        /// </summary>
        public new virtual void Size(short w, short h)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Size", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Size(w, h);
        }

        /// <summary>
        /// Parameterless query; the bool comes straight from the control.
        /// </summary>
        public virtual bool IsTwainOk()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("IsTwainOk", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.IsTwainOk();
            return retVal;
        }

        /// <summary>
        /// AxHost calls this once the control is running. It registers the sink for the __TDViewer
        /// source interface, using ocx, which AttachInterfaces must already have set.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxTDViewerEventMulticaster(this);
                this.cookie = new ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(GaldeZo.__TDViewer));
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// Called by AxHost when the sink should be released. A null cookie, left by a failed
        /// CreateSink, raises NullReferenceException on Disconnect, which the catch absorbs like
        /// any other failure.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// GetOcx returns the underlying COM object, and the cast asks it for _TDViewer. If that
        /// throws, the exception is swallowed and ocx stays null, so every later member raises
        /// InvalidActiveXStateException. AxHost calls this before CreateSink, which depends on ocx.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = ((GaldeZo._TDViewer)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// Internal, so code in this assembly can raise the event. It does nothing when no handler
        /// is subscribed; otherwise the combined delegate calls each handler in subscription order
        /// with the given sender and arguments, and a handler that throws stops the rest.
        /// </summary>
        internal void RaiseOnMouseMoveEvent(object sender, __TDViewer_MouseMoveEvent e)
        {
            if ((this.__TDViewer_MouseMoveEventDelegate != null))
            {
                this.__TDViewer_MouseMoveEventDelegate(sender, e);
            }
        }

        /// <summary>
        /// Same dispatch rule as RaiseOnMouseMoveEvent, applied to the MouseDownEvent delegate.
        /// </summary>
        internal void RaiseOnMouseDownEvent(object sender, __TDViewer_MouseDownEvent e)
        {
            if ((this.__TDViewer_MouseDownEventDelegate != null))
            {
                this.__TDViewer_MouseDownEventDelegate(sender, e);
            }
        }

        /// <summary>
        /// Dispatches to MouseUpEvent handlers; events arriving with no subscribers are dropped.
        /// </summary>
        internal void RaiseOnMouseUpEvent(object sender, __TDViewer_MouseUpEvent e)
        {
            if ((this.__TDViewer_MouseUpEventDelegate != null))
            {
                this.__TDViewer_MouseUpEventDelegate(sender, e);
            }
        }

        /// <summary>
        /// Dispatches to RigaColonna handlers with the sender and argument object as received.
        /// </summary>
        internal void RaiseOnRigaColonna(object sender, __TDViewer_RigaColonnaEvent e)
        {
            if ((this.__TDViewer_RigaColonnaEventDelegate != null))
            {
                this.__TDViewer_RigaColonnaEventDelegate(sender, e);
            }
        }

        /// <summary>
        /// Dispatches to AnnotationMove handlers; nothing is raised when the delegate is null.
        /// </summary>
        internal void RaiseOnAnnotationMove(object sender, __TDViewer_AnnotationMoveEvent e)
        {
            if ((this.__TDViewer_AnnotationMoveEventDelegate != null))
            {
                this.__TDViewer_AnnotationMoveEventDelegate(sender, e);
            }
        }

        /// <summary>
        /// Dispatches to PostItModificato handlers in the order they were added.
        /// </summary>
        internal void RaiseOnPostItModificato(object sender, __TDViewer_PostItModificatoEvent e)
        {
            if ((this.__TDViewer_PostItModificatoEventDelegate != null))
            {
                this.__TDViewer_PostItModificatoEventDelegate(sender, e);
            }
        }

        /// <summary>
        /// Dispatches to PDFPageChange handlers; an exception in one handler skips those after it.
        /// </summary>
        internal void RaiseOnPDFPageChange(object sender, __TDViewer_PDFPageChangeEvent e)
        {
            if ((this.__TDViewer_PDFPageChangeEventDelegate != null))
            {
                this.__TDViewer_PDFPageChangeEventDelegate(sender, e);
            }
        }

        /// <summary>
        /// Dispatches to AfterPageRotate handlers, passing the argument object through unchanged.
        /// </summary>
        internal void RaiseOnAfterPageRotate(object sender, __TDViewer_AfterPageRotateEvent e)
        {
            if ((this.__TDViewer_AfterPageRotateEventDelegate != null))
            {
                this.__TDViewer_AfterPageRotateEventDelegate(sender, e);
            }
        }

        /// <summary>
        /// Dispatches to SelAreaStop handlers; no subscribers means the event is dropped.
        /// </summary>
        internal void RaiseOnSelAreaStop(object sender, __TDViewer_SelAreaStopEvent e)
        {
            if ((this.__TDViewer_SelAreaStopEventDelegate != null))
            {
                this.__TDViewer_SelAreaStopEventDelegate(sender, e);
            }
        }

        /// <summary>
        /// Dispatches to RefreshAnteprimaLente handlers with the given sender and data.
        /// </summary>
        internal void RaiseOnRefreshAnteprimaLente(object sender, __TDViewer_RefreshAnteprimaLenteEvent e)
        {
            if ((this.__TDViewer_RefreshAnteprimaLenteEventDelegate != null))
            {
                this.__TDViewer_RefreshAnteprimaLenteEventDelegate(sender, e);
            }
        }

        /// <summary>
        /// Dispatches to AfterLenteClosed handlers; nothing happens while the delegate is null.
        /// </summary>
        internal void RaiseOnAfterLenteClosed(object sender, __TDViewer_AfterLenteClosedEvent e)
        {
            if ((this.__TDViewer_AfterLenteClosedEventDelegate != null))
            {
                this.__TDViewer_AfterLenteClosedEventDelegate(sender, e);
            }
        }

        /// <summary>
        /// Dispatches to AfterProtocolloIvaIsMoved handlers, following the same null check and
        /// ordering rule as the other RaiseOn methods.
        /// </summary>
        internal void RaiseOnAfterProtocolloIvaIsMoved(object sender, __TDViewer_AfterProtocolloIvaIsMovedEvent e)
        {
            if ((this.__TDViewer_AfterProtocolloIvaIsMovedEventDelegate != null))
            {
                this.__TDViewer_AfterProtocolloIvaIsMovedEventDelegate(sender, e);
            }
        }
    }
}
