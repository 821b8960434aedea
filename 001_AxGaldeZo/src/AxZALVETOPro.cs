/*
 * Hosts a COM ActiveX control in Windows Forms through AxHost and exposes its members as .NET
 * properties, methods and events. The base constructor receives the CLSID that selects which COM
 * class is created. AxHost then calls AttachInterfaces, which stores the control's _ZALVETOPro
 * interface in ocx, and CreateSink, which connects an event multicaster so that COM events come
 * back through the internal RaiseOn methods and out as the public events. Every property and
 * method checks ocx first and throws InvalidActiveXStateException while it is null, then calls the
 * matching member of the control. A few overloads take fewer arguments, fill the rest with fixed
 * defaults and reach the control through reflection.
 */
#pragma warning disable 1591

namespace AxGaldeZo
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// Wrapper class for the ZALVETOPro ActiveX control
    /// </summary>
    [DesignTimeVisible(true)]
    [AxHost.ClsidAttribute("{76ff8e48-883c-4c17-b60e-0a8e3e570bfe}")]
    [DefaultEvent("SetFirstLastPageDoc")]
    public class AxZALVETOPro : AxHost
    {
        
        /// <summary>
        /// Typed COM interface that every wrapper member calls through. Each member tests it for
        /// null first and throws, rather than calling into a control that is not there.
        /// </summary>
        private GaldeZo._ZALVETOPro ocx;
        
        /// <summary>
        /// Sink object registered with the control's connection point in CreateSink. It is built
        /// with a reference to this wrapper, which gives it access to the internal RaiseOn methods
        /// below.
        /// </summary>
        private AxZALVETOProEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Handle to the connection-point subscription made in CreateSink, kept so that DetachSink
        /// can end it with Disconnect. It stays null if the multicaster or the cookie constructor
        /// throws.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// Create a new AxZALVETOPro control
        /// </summary>
        public AxZALVETOPro() : 
                base("76ff8e48-883c-4c17-b60e-0a8e3e570bfe")
        {
        }
        
        /// <summary>
        /// Read-write bool forwarded in both directions. DesignerSerializationVisibility.Hidden
        /// keeps the Windows Forms designer from writing this value into the form's
        /// InitializeComponent. DispId ties the member to the control's dispatch member with the
        /// same id.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027112)]
        public virtual bool ShowAnteprimaSelArea
        {
            get
            {
                if ((this.ocx == null))
                {
                    // The exception carries the member name and the access kind: PropertyGet here,
                    // and PropertySet in the setter below, so the failing accessor can be told
                    // apart.
                    throw new AxHost.InvalidActiveXStateException("ShowAnteprimaSelArea", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Each read goes to the COM object; the wrapper caches no value, so the result
                // reflects any change the control made on its own.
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
        /// Read-only short. With no setter, assigning it is a compile error rather than a runtime
        /// failure.
        /// </summary>
        [DispId(1745027111)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual short GetMinWidthViewer
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GetMinWidthViewer", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GetMinWidthViewer;
            }
        }
        
        /// <summary>
        /// Write-only bool: only a setter exists, so callers cannot read back what they set.
        /// Browsable(false) also hides it from the Properties window.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027110)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool DebugOCX
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("DebugOCX", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DebugOCX = value;
            }
        }
        
        /// <summary>
        /// Read-write bool with the same null check on both accessors. The value passes through
        /// untouched.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027109)]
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
        /// Write-only and hidden from the Properties window. The bool goes straight to the
        /// control's LenteEsterna with no local copy kept.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027108)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool LenteEsterna
        {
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
        /// Read-write bool. SelArea further down is a separate member of the control and is
        /// write-only.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027107)]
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
        /// Read-only, and typed only as System.Array, so callers must cast the elements to the type
        /// they expect.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027106)]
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
        /// Write-only bool, separate from the readable LockPageMove below; setting one does not
        /// touch the other in this wrapper.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027105)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool GestLockPageMove
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GestLockPageMove", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GestLockPageMove = value;
            }
        }
        
        /// <summary>
        /// Setter only. A caller that needs the current value must track it itself, because nothing
        /// here can read it back.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027104)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool GestZoneDoc
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GestZoneDoc", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GestZoneDoc = value;
            }
        }
        
        /// <summary>
        /// Despite the Get prefix this member has only a setter, so reading it does not compile.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027103)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool GetsDocVisible
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GetsDocVisible", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GetsDocVisible = value;
            }
        }
        
        /// <summary>
        /// Setter-only like GetsDocVisible; both hand their bool to the control unchanged.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027102)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool GetsDocEnable
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GetsDocEnable", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GetsDocEnable = value;
            }
        }
        
        /// <summary>
        /// Readable and writable, unlike GestLockPageMove above; this is the member to use when the
        /// current state has to be queried.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027101)]
        public virtual bool LockPageMove
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LockPageMove", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LockPageMove;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LockPageMove", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LockPageMove = value;
            }
        }
        
        /// <summary>
        /// Write-only bool, passed to the control's Lente member as is.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027100)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool Lente
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Lente", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Lente = value;
            }
        }
        
        /// <summary>
        /// Write-only counterpart to nothing readable: there is no SelArea getter, and
        /// SelAreaAnteprima above is a different member.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027099)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool SelArea
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelArea", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SelArea = value;
            }
        }
        
        /// <summary>
        /// Write-only bool; Browsable(false) keeps it out of the designer's property grid.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027098)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool PostIt
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PostIt", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PostIt = value;
            }
        }
        
        /// <summary>
        /// Write-only bool forwarded without change.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027097)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool Sostituisci
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Sostituisci", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Sostituisci = value;
            }
        }
        
        /// <summary>
        /// Write-only bool. The SalvaDocumento event further down is a separate member and is not
        /// raised by this setter in the wrapper.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027096)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool Salva
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Salva", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Salva = value;
            }
        }
        
        /// <summary>
        /// Write-only bool, distinct from the StampaDocumento methods and the StampaDocumentoEvent
        /// event.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027095)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool Stampa
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Stampa", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Stampa = value;
            }
        }
        
        /// <summary>
        /// Write-only bool forwarded to MnuDocCompleti.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027094)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool MnuDocCompleti
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MnuDocCompleti", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MnuDocCompleti = value;
            }
        }
        
        /// <summary>
        /// Write-only bool forwarded to MnuDocConProtocollo.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027093)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool MnuDocConProtocollo
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MnuDocConProtocollo", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MnuDocConProtocollo = value;
            }
        }
        
        /// <summary>
        /// Write-only bool; the EsportaDocumento and EsportaPagine events are separate members.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027092)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool Esporta
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Esporta", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Esporta = value;
            }
        }
        
        /// <summary>
        /// Write-only bool. Rotazione below is a separate short member.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027091)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool Ruota
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Ruota", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Ruota = value;
            }
        }
        
        /// <summary>
        /// Write-only bool forwarded as is.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027090)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool PosFileLocked
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PosFileLocked", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PosFileLocked = value;
            }
        }
        
        /// <summary>
        /// Write-only short, so values are limited to -32768 through 32767 before they reach the
        /// control.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027089)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual short PosVScrollValue
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PosVScrollValue", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PosVScrollValue = value;
            }
        }
        
        /// <summary>
        /// Write-only short, the same range limit as PosVScrollValue.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027088)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual short PosHScrollValue
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PosHScrollValue", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PosHScrollValue = value;
            }
        }
        
        /// <summary>
        /// Write-only string passed to the control unchanged; the wrapper does not check for null
        /// or empty.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027087)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string Stampante
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Stampante", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Stampante = value;
            }
        }
        
        /// <summary>
        /// Read-only int, whereas CurPageDoc, FirstPageDoc and LastPageDoc below are short and so
        /// top out at 32767.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027086)]
        public virtual int NumTotPageDoc
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("NumTotPageDoc", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NumTotPageDoc;
            }
        }
        
        /// <summary>
        /// Write-only bool forwarded as is.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027085)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool ReadFirstLastPage
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ReadFirstLastPage", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ReadFirstLastPage = value;
            }
        }
        
        /// <summary>
        /// Write-only short handed to the control with no range check in the wrapper.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027084)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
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
        /// Read-write short. The setter assigns straight to the control; any bounds against
        /// FirstPageDoc, LastPageDoc or NumTotPageDoc are left to the control.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027083)]
        public virtual short CurPageDoc
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CurPageDoc", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurPageDoc;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CurPageDoc", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CurPageDoc = value;
            }
        }
        
        /// <summary>
        /// Read-write short forwarded both ways.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027082)]
        public virtual short FirstPageDoc
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FirstPageDoc", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FirstPageDoc;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FirstPageDoc", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FirstPageDoc = value;
            }
        }
        
        /// <summary>
        /// Read-write short forwarded both ways.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027081)]
        public virtual short LastPageDoc
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LastPageDoc", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LastPageDoc;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LastPageDoc", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LastPageDoc = value;
            }
        }
        
        /// <summary>
        /// Read-only, returned as object, so the caller receives whatever variant type the control
        /// produces and must check it before converting.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027080)]
        public virtual object MinWidth
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MinWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MinWidth;
            }
        }
        
        /// <summary>
        /// Read-only object like MinWidth; the name keeps its own spelling, MInHeight, and must be
        /// used exactly so.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027079)]
        public virtual object MInHeight
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MInHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MInHeight;
            }
        }
        
        /// <summary>
        /// Write-only member typed with the same TipoVisMenu enum as VisMenu and LockMenu.
        /// </summary>
        [Browsable(false)]
        [DispId(1745027078)]
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual GaldeZo.TipoVisMenu NumQuadrateStart
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("NumQuadrateStart", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.NumQuadrateStart = value;
            }
        }
        
        /// <summary>
        /// Read-write TipoVisMenu value. The enum is passed through with no conversion.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027077)]
        public virtual GaldeZo.TipoVisMenu VisMenu
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("VisMenu", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.VisMenu;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("VisMenu", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.VisMenu = value;
            }
        }
        
        /// <summary>
        /// Read-only string read from the control on every access.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027076)]
        public virtual string FileName
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FileName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FileName;
            }
        }
        
        /// <summary>
        /// Read-only string read from the control on every access.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027075)]
        public virtual string LastPthImg
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LastPthImg", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LastPthImg;
            }
        }
        
        /// <summary>
        /// Read-only object; the wrapper does not narrow its type.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027074)]
        public virtual object PDF
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PDF", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PDF;
            }
        }
        
        /// <summary>
        /// Readable and writable despite the Get prefix.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027073)]
        public virtual short GetStatoZoom
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GetStatoZoom", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GetStatoZoom;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GetStatoZoom", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GetStatoZoom = value;
            }
        }
        
        /// <summary>
        /// Read-write short forwarded both ways.
        /// </summary>
        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027072)]
        public virtual short lZoom
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("lZoom", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.lZoom;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("lZoom", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.lZoom = value;
            }
        }
        
        /// <summary>
        /// Public events. Each is raised only from the matching internal RaiseOn method further
        /// down. SetFirstLastPageDoc and SalvaDocumento use plain EventHandler; the others use
        /// delegate types whose argument classes carry the event's name.
        /// </summary>
        public event System.EventHandler SetFirstLastPageDoc;
        
        public event __ZALVETOPro_BeforePageLoadEventHandler BeforePageLoad;
        
        public event __ZALVETOPro_AfterPageLoadEventHandler AfterPageLoad;
        
        public event __ZALVETOPro_ZoomViewerChangeEventHandler ZoomViewerChange;
        
        public event __ZALVETOPro_LastPosFileEventHandler LastPosFile;
        
        public event System.EventHandler SalvaDocumento;
        
        public event __ZALVETOPro_EsportaDocumentoEventHandler EsportaDocumento;
        
        public event __ZALVETOPro_EsportaPagineEventHandler EsportaPagine;
        
        /// <summary>
        /// The Event suffix is needed because the name StampaDocumento is already taken by the two
        /// methods below, and C# does not allow an event and a method with the same name in one
        /// class.
        /// </summary>
        public event __ZALVETOPro_StampaDocumentoEventHandler StampaDocumentoEvent;
        
        public event __ZALVETOPro_StampaPagineEventHandler StampaPagine;
        
        public event __ZALVETOPro_AfterPrintScreenAreaLenteEventHandler AfterPrintScreenAreaLente;
        
        public event __ZALVETOPro_RefreshAnteprimaLenteEventHandler RefreshAnteprimaLente;
        
        public event __ZALVETOPro_AfterLenteClosedEventHandler AfterLenteClosed;
        
        public event __ZALVETOPro_CatturaAreaLenteEsternaEventHandler CatturaAreaLenteEsterna;
        
        public event __ZALVETOPro_IncrementaZoomLenteEsternaEventHandler IncrementaZoomLenteEsterna;
        
        public event __ZALVETOPro_DecrementaZoomLenteEsternaEventHandler DecrementaZoomLenteEsterna;
        
        public event __ZALVETOPro_AfterProtocolloIvaIsMovedEventHandler AfterProtocolloIvaIsMoved;
        
        public event __ZALVETOPro_AfterSelAreaDocEventHandler AfterSelAreaDoc;
        
        /// <summary>
        /// Passes the bool by reference, so the control can write a new value back into the
        /// caller's variable.
        /// </summary>
        public virtual void ViewPagina(ref bool bNascondiPage)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ViewPagina", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ViewPagina(ref bNascondiPage);
        }
        
        /// <summary>
        /// Takes an object by reference, so any variant content is accepted and the control may
        /// replace it. The bool result is returned as received.
        /// </summary>
        public virtual bool LoadZoneDocumento(ref object vVetZoneDoc)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("LoadZoneDocumento", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.LoadZoneDocumento(ref vVetZoneDoc);
            return returnValue;
        }
        
        /// <summary>
        /// Takes no arguments and returns the control's bool answer as is.
        /// </summary>
        public virtual bool ExistProtocolloIVA()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ExistProtocolloIVA", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.ExistProtocolloIVA();
            return returnValue;
        }
        
        /// <summary>
        /// Parameterless overload. It builds all sixteen arguments of the full AddPostIt below with
        /// fixed defaults, boxed in an object array, and calls the control's method through
        /// reflection.
        /// </summary>
        public virtual bool AddPostIt()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddPostIt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Slot order must match the full signature: 0 iPagina, 1 sNome, 2 sTesto, 3 to 6
            // iLeft, iTop, iWidth and iHeight, 7 and 8 the two StatoAnnotation values, 9
            // iIDCategoria, 10 sFont, 11 bPromemoria, 12 sData, 13 sOra, 14 block, 15 sPassword.
            object[] paramsArray = new object[16];
            // Numeric slots are cast to short because a boxed int does not convert to a ref short
            // parameter, and Invoke would throw ArgumentException.
            paramsArray[0] = ((short)(-1));
            paramsArray[1] = "";
            paramsArray[2] = "";
            // With these defaults iLeft is 25, iTop 25, iWidth 220 and iHeight 75. The Background
            // overload differs only in a height of 130.
            paramsArray[3] = ((short)(25));
            paramsArray[4] = ((short)(25));
            paramsArray[5] = ((short)(220));
            paramsArray[6] = ((short)(75));
            // Both enum slots are cast to GaldeZo.StatoAnnotation so the boxed type matches
            // the ref enum parameters. A boxed int would not bind to them.
            paramsArray[7] = ((GaldeZo.StatoAnnotation)(3));
            paramsArray[8] = ((GaldeZo.StatoAnnotation)(5));
            paramsArray[9] = ((short)(1));
            paramsArray[10] = "";
            // bPromemoria and, at slot 14, block are both false; the string slots are all empty.
            paramsArray[11] = false;
            paramsArray[12] = "";
            paramsArray[13] = "";
            paramsArray[14] = false;
            paramsArray[15] = "";
            // paramsArrayReft is a second reference to the same array, not a copy, so the values
            // Invoke writes back land in paramsArray too.
            object[] paramsArrayReft = paramsArray;Type type = typeof(GaldeZo._ZALVETOPro);
            // GetMethod by name alone throws AmbiguousMatchException when a type has more than one
            // method of that name. This lookup therefore relies on _ZALVETOPro exposing a single
            // AddPostIt.
            System.Reflection.MethodInfo method = type.GetMethod("AddPostIt");
            // Invoke writes the control's ref outputs back into the array, but only the bool
            // result is read here. The array is local and is dropped afterwards.
            bool returnValue = ((bool)(method.Invoke(ocx, paramsArrayReft)));
            return returnValue;
        }
        
        /// <summary>
        /// Full overload. All sixteen values go by reference straight to the control, so the
        /// caller's variables may come back changed.
        /// </summary>
        public virtual bool AddPostIt(ref short iPagina, ref string sNome, ref string sTesto, ref short iLeft, ref short iTop, ref short iWidth, ref short iHeight, ref GaldeZo.StatoAnnotation oOpenClose, ref GaldeZo.StatoAnnotation oMinMax, ref short iIDCategoria, ref string sFont, ref bool bPromemoria, ref string sData, ref string sOra, ref bool block, ref string sPassword)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddPostIt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.AddPostIt(ref iPagina, ref sNome, ref sTesto, ref iLeft, ref iTop, ref iWidth, ref iHeight, ref oOpenClose, ref oMinMax, ref iIDCategoria, ref sFont, ref bPromemoria, ref sData, ref sOra, ref block, ref sPassword);
            return returnValue;
        }
        
        /// <summary>
        /// Same sixteen defaults as the parameterless AddPostIt except iHeight, which is 130
        /// instead of 75, and the call goes to AddPostItBackground.
        /// </summary>
        public virtual bool AddPostItBackground()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddPostItBackground", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] paramsArray = new object[16];
            paramsArray[0] = ((short)(-1));
            paramsArray[1] = "";
            paramsArray[2] = "";
            paramsArray[3] = ((short)(25));
            paramsArray[4] = ((short)(25));
            paramsArray[5] = ((short)(220));
            paramsArray[6] = ((short)(130));
            paramsArray[7] = ((GaldeZo.StatoAnnotation)(3));
            paramsArray[8] = ((GaldeZo.StatoAnnotation)(5));
            paramsArray[9] = ((short)(1));
            paramsArray[10] = "";
            paramsArray[11] = false;
            paramsArray[12] = "";
            paramsArray[13] = "";
            paramsArray[14] = false;
            paramsArray[15] = "";
            object[] paramsArrayReft = paramsArray;Type type = typeof(GaldeZo._ZALVETOPro);
            // GetMethod by name requires _ZALVETOPro to expose exactly one AddPostItBackground.
            System.Reflection.MethodInfo method = type.GetMethod("AddPostItBackground");
            // The cast unboxes the control's bool. An exception thrown inside the control reaches
            // the caller wrapped in TargetInvocationException, not directly as it does in the full
            // overload.
            bool returnValue = ((bool)(method.Invoke(ocx, paramsArrayReft)));
            return returnValue;
        }
        
        /// <summary>
        /// Full overload with the same sixteen ref parameters as AddPostIt, called directly without
        /// reflection.
        /// </summary>
        public virtual bool AddPostItBackground(ref short iPagina, ref string sNome, ref string sTesto, ref short iLeft, ref short iTop, ref short iWidth, ref short iHeight, ref GaldeZo.StatoAnnotation oOpenClose, ref GaldeZo.StatoAnnotation oMinMax, ref short iIDCategoria, ref string sFont, ref bool bPromemoria, ref string sData, ref string sOra, ref bool block, ref string sPassword)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddPostItBackground", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.AddPostItBackground(ref iPagina, ref sNome, ref sTesto, ref iLeft, ref iTop, ref iWidth, ref iHeight, ref oOpenClose, ref oMinMax, ref iIDCategoria, ref sFont, ref bPromemoria, ref sData, ref sOra, ref block, ref sPassword);
            return returnValue;
        }
        
        /// <summary>
        /// Object by reference; the control may replace the caller's value.
        /// </summary>
        public virtual bool LoadCategorie(ref object vVetCategoie)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("LoadCategorie", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.LoadCategorie(ref vVetCategoie);
            return returnValue;
        }
        
        /// <summary>
        /// The array goes by reference, so the control receives it and may hand back a different
        /// one in the caller's variable.
        /// </summary>
        public virtual bool LoadDictionaryPostIt(ref System.Array vDictionary)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("LoadDictionaryPostIt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.LoadDictionaryPostIt(ref vDictionary);
            return returnValue;
        }
        
        /// <summary>
        /// Both shorts go by reference and may be changed by the control; the method returns
        /// nothing.
        /// </summary>
        public virtual void AggiornaStrutDoc(ref short iCurrentPage, ref short iAngolo)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AggiornaStrutDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AggiornaStrutDoc(ref iCurrentPage, ref iAngolo);
        }
        
        /// <summary>
        /// The array goes by reference, and nothing is returned but what the control writes back
        /// into it.
        /// </summary>
        public virtual void PrintDocWithProtocoll(ref System.Array oStreamDocPrint)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("PrintDocWithProtocoll", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.PrintDocWithProtocoll(ref oStreamDocPrint);
        }
        
        /// <summary>
        /// Object by reference, with the control's bool result returned unchanged.
        /// </summary>
        public virtual bool LoadCampiZone(ref object vFldZone)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("LoadCampiZone", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.LoadCampiZone(ref vFldZone);
            return returnValue;
        }
        
        /// <summary>
        /// Takes the same TipoVisMenu enum as VisMenu, plus a bool, both by reference.
        /// </summary>
        public virtual void LockMenu(ref GaldeZo.TipoVisMenu iMenu, ref bool block)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("LockMenu", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.LockMenu(ref iMenu, ref block);
        }
        
        /// <summary>
        /// Converts the managed Image to an OLE picture with AxHost.GetIPictureFromPicture and
        /// casts it to stdole.StdPicture, the type the control's method takes.
        /// </summary>
        public virtual bool CopyBitmap(System.Drawing.Image nV)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CopyBitmap", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            stdole.StdPicture p0 = ((stdole.StdPicture)(AxHost.GetIPictureFromPicture(nV)));
            bool returnValue = this.ocx.CopyBitmap(p0);
            return returnValue;
        }
        
        /// <summary>
        /// Same conversion as CopyBitmap: the Image becomes an StdPicture before the call.
        /// </summary>
        public virtual bool CopyFormClipboard(System.Drawing.Image nV)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CopyFormClipboard", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            stdole.StdPicture p0 = ((stdole.StdPicture)(AxHost.GetIPictureFromPicture(nV)));
            bool returnValue = this.ocx.CopyFormClipboard(p0);
            return returnValue;
        }
        
        /// <summary>
        /// Takes no arguments and returns nothing; the wrapper keeps no document state of its own
        /// to reset.
        /// </summary>
        public virtual void CloseDoc()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CloseDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CloseDoc();
        }
        
        /// <summary>
        /// One-argument overload that calls the control directly with reset false, so
        /// SpostaRighello(x) behaves like SpostaRighello(x, false). Unlike the other short
        /// overloads it needs no reflection, since neither parameter is by reference.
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
        /// Both arguments are passed by value.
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
        /// No arguments and no result; everything happens inside the control.
        /// </summary>
        public virtual void AggiungiFile()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AggiungiFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AggiungiFile();
        }
        
        /// <summary>
        /// Short overload. It passes bShowDialog as false and calls the two-parameter control
        /// method through reflection.
        /// </summary>
        public virtual void StampaDocumento(ref string sNomeStampante)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("StampaDocumento", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] paramsArray = new object[2];
            paramsArray[0] = sNomeStampante;
            // A boxed bool already matches the ref bool parameter exactly, so no cast is needed.
            paramsArray[1] = false;
            object[] paramsArrayReft = paramsArray;Type type = typeof(GaldeZo._ZALVETOPro);
            // Name-only lookup; it works only while the interface exposes a single
            // StampaDocumento.
            System.Reflection.MethodInfo method = type.GetMethod("StampaDocumento");
            method.Invoke(ocx, paramsArrayReft);
            // Copying slot 0 back gives the caller any printer name the control wrote. Without
            // this step the caller's string would stay as it was, because the array holds its own
            // reference.
            sNomeStampante = ((string)(paramsArrayReft[0]));
        }
        
        /// <summary>
        /// Full overload; both values go by reference directly to the control.
        /// </summary>
        public virtual void StampaDocumento(ref string sNomeStampante, ref bool bShowDialog)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("StampaDocumento", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StampaDocumento(ref sNomeStampante, ref bShowDialog);
        }
        
        /// <summary>
        /// The window handle is passed as an int, and zoomSuClick as a plain bool; neither goes by
        /// reference.
        /// </summary>
        public virtual void Start(int aHwnd, bool zoomSuClick)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Start", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Start(aHwnd, zoomSuClick);
        }
        
        /// <summary>
        /// No arguments and no result.
        /// </summary>
        public virtual void RiempiZoom()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("RiempiZoom", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RiempiZoom();
        }
        
        /// <summary>
        /// Passes the path string by value and returns the control's string result as is.
        /// </summary>
        public virtual string Spoglia(string pth)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Spoglia", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string returnValue = this.ocx.Spoglia(pth);
            return returnValue;
        }
        
        /// <summary>
        /// No arguments and no result.
        /// </summary>
        public virtual void EliminaDaListaIlCorrente()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("EliminaDaListaIlCorrente", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EliminaDaListaIlCorrente();
        }
        
        /// <summary>
        /// Returns the control's short value unchanged.
        /// </summary>
        public virtual short ImgRestanti()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ImgRestanti", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short returnValue = this.ocx.ImgRestanti();
            return returnValue;
        }
        
        /// <summary>
        /// The path goes by value; the bool result comes straight from the control.
        /// </summary>
        public virtual bool AggiungiALista(string percorso)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AggiungiALista", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.AggiungiALista(percorso);
            return returnValue;
        }
        
        /// <summary>
        /// The path array goes by reference and may be replaced; percorsoD goes by value.
        /// </summary>
        public virtual bool MultiCarica(ref System.Array pths, string percorsoD)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("MultiCarica", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.MultiCarica(ref pths, percorsoD);
            return returnValue;
        }
        
        /// <summary>
        /// No arguments and no result.
        /// </summary>
        public virtual void UnloadMultiCarica()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("UnloadMultiCarica", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.UnloadMultiCarica();
        }
        
        /// <summary>
        /// Two-argument overload. It sets iNumPaginaStart to 1 and iNumQuadranteStart to -1,
        /// invokes the four-parameter method through reflection, then copies slots 0 and 1 back
        /// into sFile and oFileStream.
        /// </summary>
        public virtual bool CaricaFileStream(ref string sFile, ref System.Array oFileStream)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CaricaFileStream", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] paramsArray = new object[4];
            paramsArray[0] = sFile;
            paramsArray[1] = oFileStream;
            // Cast to short so both defaults bind to the ref short parameters; any changes the
            // control makes to these two are not copied anywhere.
            paramsArray[2] = ((short)(1));
            paramsArray[3] = ((short)(-1));
            object[] paramsArrayReft = paramsArray;Type type = typeof(GaldeZo._ZALVETOPro);
            // Name-only lookup, which relies on the interface exposing a single CaricaFileStream.
            System.Reflection.MethodInfo method = type.GetMethod("CaricaFileStream");
            bool returnValue = ((bool)(method.Invoke(ocx, paramsArrayReft)));
            // Slot 0 is sFile and slot 1 is oFileStream, matching their positions in the call, so
            // the caller sees both updates as with the full overload.
            sFile = ((string)(paramsArrayReft[0]));
            oFileStream = ((System.Array)(paramsArrayReft[1]));
            return returnValue;
        }
        
        /// <summary>
        /// Full overload with all four values by reference, called directly.
        /// </summary>
        public virtual bool CaricaFileStream(ref string sFile, ref System.Array oFileStream, ref short iNumPaginaStart, ref short iNumQuadranteStart)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CaricaFileStream", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.CaricaFileStream(ref sFile, ref oFileStream, ref iNumPaginaStart, ref iNumQuadranteStart);
            return returnValue;
        }
        
        /// <summary>
        /// Same defaults as CaricaFileStream, 1 and -1, passed to the three-parameter CaricaFile.
        /// </summary>
        public virtual bool CaricaFile(ref string sFile)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CaricaFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] paramsArray = new object[3];
            paramsArray[0] = sFile;
            paramsArray[1] = ((short)(1));
            paramsArray[2] = ((short)(-1));
            object[] paramsArrayReft = paramsArray;Type type = typeof(GaldeZo._ZALVETOPro);
            // Name-only lookup, which relies on the interface exposing a single CaricaFile.
            System.Reflection.MethodInfo method = type.GetMethod("CaricaFile");
            bool returnValue = ((bool)(method.Invoke(ocx, paramsArrayReft)));
            // Only sFile is copied back; the two defaulted shorts stay inside the discarded array.
            sFile = ((string)(paramsArrayReft[0]));
            return returnValue;
        }
        
        /// <summary>
        /// Full overload; all three values go by reference straight to the control.
        /// </summary>
        public virtual bool CaricaFile(ref string sFile, ref short iNumPaginaStart, ref short iNumQuadranteStart)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CaricaFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.CaricaFile(ref sFile, ref iNumPaginaStart, ref iNumQuadranteStart);
            return returnValue;
        }
        
        /// <summary>
        /// A single ref string forwarded directly. It calls the control's Carica, a different
        /// member from CaricaFile, with no defaults added.
        /// </summary>
        public virtual bool Carica(ref string sFile)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Carica", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.Carica(ref sFile);
            return returnValue;
        }
        
        /// <summary>
        /// Both values go by reference, and the bool result is returned unchanged.
        /// </summary>
        public virtual bool GoToZona(ref short iIDCampo, ref bool bShowMsg)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GoToZona", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.GoToZona(ref iIDCampo, ref bShowMsg);
            return returnValue;
        }
        
        /// <summary>
        /// Fills the three trailing arguments with -1 for iIndexRotazione, true for bAggRotazione
        /// and false for bCentraImg, then calls the control through reflection.
        /// </summary>
        public virtual void GoToPage(short npag, short quadrante)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GoToPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] paramsArray = new object[5];
            // npag and quadrante are already short, so boxing them keeps the exact parameter
            // types. They are by value in the full method, so nothing is copied back.
            paramsArray[0] = npag;
            paramsArray[1] = quadrante;
            paramsArray[2] = ((short)(-1));
            paramsArray[3] = true;
            paramsArray[4] = false;
            object[] paramsArrayReft = paramsArray;Type type = typeof(GaldeZo._ZALVETOPro);
            // Name-only lookup, which relies on the interface exposing a single GoToPage.
            System.Reflection.MethodInfo method = type.GetMethod("GoToPage");
            // The result of Invoke is not used; the full overload below also returns void.
            method.Invoke(ocx, paramsArrayReft);
        }
        
        /// <summary>
        /// Full overload. The page and quadrant go by value, and the other three by reference.
        /// </summary>
        public virtual void GoToPage(short npag, short quadrante, ref short iIndexRotazione, ref bool bAggRotazione, ref bool bCentraImg)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GoToPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GoToPage(npag, quadrante, ref iIndexRotazione, ref bAggRotazione, ref bCentraImg);
        }
        
        /// <summary>
        /// The page number goes by value as a short.
        /// </summary>
        public virtual void MoveToPage(short npag)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("MoveToPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MoveToPage(npag);
        }
        
        /// <summary>
        /// No arguments and no result.
        /// </summary>
        public virtual void GestioneToolBarPage()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GestioneToolBarPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GestioneToolBarPage();
        }
        
        /// <summary>
        /// The quadrant number goes by value as a short.
        /// </summary>
        public virtual void MoveToQuadrantePage(short quadrante)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("MoveToQuadrantePage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MoveToQuadrantePage(quadrante);
        }
        
        /// <summary>
        /// Returns the control's result typed only as object, so callers must check its runtime
        /// type.
        /// </summary>
        public virtual object GetStrutturaDoc()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetStrutturaDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object returnValue = this.ocx.GetStrutturaDoc();
            return returnValue;
        }
        
        /// <summary>
        /// Returns the control's array as System.Array, with no copy or conversion in the wrapper.
        /// </summary>
        public virtual System.Array GetStreamDoc()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetStreamDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            System.Array returnValue = this.ocx.GetStreamDoc();
            return returnValue;
        }
        
        /// <summary>
        /// AxHost calls this to hook up events once the control exists. The multicaster is created
        /// first because the cookie constructor needs it as the sink object.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxZALVETOProEventMulticaster(this);
                // typeof(GaldeZo.__ZALVETOPro) names the event interface the connection point is
                // looked up by. A mismatch makes this constructor throw, and the catch below hides
                // it.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(GaldeZo.__ZALVETOPro));
            }
            catch (System.Exception)
            {
            }
        }
        
        /// <summary>
        /// Ends the event subscription through the cookie. If CreateSink threw before cookie was
        /// assigned, cookie is null here and the resulting exception is caught, so this method
        /// never throws.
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
        /// This is the only place ocx is assigned. If GetOcx fails or the object does not implement
        /// _ZALVETOPro, the exception is swallowed and ocx stays null. After that, every property and
        /// method of this wrapper throws InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // GetOcx returns the underlying COM object. The cast asks it for the _ZALVETOPro
                // interface and throws InvalidCastException if the object does not provide it.
                this.ocx = ((GaldeZo._ZALVETOPro)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }
        
        /// <summary>
        /// Nothing in this class calls the RaiseOn methods. Being internal, they are reachable from
        /// the multicaster created in CreateSink. Each passes sender and arguments on unchanged.
        /// </summary>
        internal void RaiseOnSetFirstLastPageDoc(object sender, System.EventArgs e)
        {
            // The null test skips raising when no handler is attached, since invoking a null
            // delegate would throw NullReferenceException.
            if ((this.SetFirstLastPageDoc != null))
            {
                SetFirstLastPageDoc(sender, e);
            }
        }
        
        /// <summary>
        /// Passes the BeforePageLoad argument object through as received, so handlers see exactly
        /// what the sink built.
        /// </summary>
        internal void RaiseOnBeforePageLoad(object sender, __ZALVETOPro_BeforePageLoadEvent e)
        {
            if ((this.BeforePageLoad != null))
            {
                BeforePageLoad(sender, e);
            }
        }
        
        /// <summary>
        /// Same pattern for AfterPageLoad: null check, then a direct call with the original
        /// arguments.
        /// </summary>
        internal void RaiseOnAfterPageLoad(object sender, __ZALVETOPro_AfterPageLoadEvent e)
        {
            if ((this.AfterPageLoad != null))
            {
                AfterPageLoad(sender, e);
            }
        }
        
        /// <summary>
        /// Raises ZoomViewerChange only when at least one handler is attached.
        /// </summary>
        internal void RaiseOnZoomViewerChange(object sender, __ZALVETOPro_ZoomViewerChangeEvent e)
        {
            if ((this.ZoomViewerChange != null))
            {
                ZoomViewerChange(sender, e);
            }
        }
        
        /// <summary>
        /// Raises LastPosFile with the sink's argument object unchanged.
        /// </summary>
        internal void RaiseOnLastPosFile(object sender, __ZALVETOPro_LastPosFileEvent e)
        {
            if ((this.LastPosFile != null))
            {
                LastPosFile(sender, e);
            }
        }
        
        /// <summary>
        /// Uses plain EventArgs, matching the EventHandler type of SalvaDocumento.
        /// </summary>
        internal void RaiseOnSalvaDocumento(object sender, System.EventArgs e)
        {
            if ((this.SalvaDocumento != null))
            {
                SalvaDocumento(sender, e);
            }
        }
        
        /// <summary>
        /// Raises EsportaDocumento only when a handler exists.
        /// </summary>
        internal void RaiseOnEsportaDocumento(object sender, __ZALVETOPro_EsportaDocumentoEvent e)
        {
            if ((this.EsportaDocumento != null))
            {
                EsportaDocumento(sender, e);
            }
        }
        
        /// <summary>
        /// Raises EsportaPagine with the original sender and arguments.
        /// </summary>
        internal void RaiseOnEsportaPagine(object sender, __ZALVETOPro_EsportaPagineEvent e)
        {
            if ((this.EsportaPagine != null))
            {
                EsportaPagine(sender, e);
            }
        }
        
        /// <summary>
        /// Raises the event declared as StampaDocumentoEvent; the method name follows that event
        /// name, not the StampaDocumento methods.
        /// </summary>
        internal void RaiseOnStampaDocumentoEvent(object sender, __ZALVETOPro_StampaDocumentoEvent e)
        {
            if ((this.StampaDocumentoEvent != null))
            {
                StampaDocumentoEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Raises StampaPagine only when a handler exists.
        /// </summary>
        internal void RaiseOnStampaPagine(object sender, __ZALVETOPro_StampaPagineEvent e)
        {
            if ((this.StampaPagine != null))
            {
                StampaPagine(sender, e);
            }
        }
        
        /// <summary>
        /// Raises AfterPrintScreenAreaLente with the arguments as received.
        /// </summary>
        internal void RaiseOnAfterPrintScreenAreaLente(object sender, __ZALVETOPro_AfterPrintScreenAreaLenteEvent e)
        {
            if ((this.AfterPrintScreenAreaLente != null))
            {
                AfterPrintScreenAreaLente(sender, e);
            }
        }
        
        /// <summary>
        /// Raises RefreshAnteprimaLente only when a handler exists.
        /// </summary>
        internal void RaiseOnRefreshAnteprimaLente(object sender, __ZALVETOPro_RefreshAnteprimaLenteEvent e)
        {
            if ((this.RefreshAnteprimaLente != null))
            {
                RefreshAnteprimaLente(sender, e);
            }
        }
        
        /// <summary>
        /// Raises AfterLenteClosed with the original sender and arguments.
        /// </summary>
        internal void RaiseOnAfterLenteClosed(object sender, __ZALVETOPro_AfterLenteClosedEvent e)
        {
            if ((this.AfterLenteClosed != null))
            {
                AfterLenteClosed(sender, e);
            }
        }
        
        /// <summary>
        /// Raises CatturaAreaLenteEsterna only when a handler exists.
        /// </summary>
        internal void RaiseOnCatturaAreaLenteEsterna(object sender, __ZALVETOPro_CatturaAreaLenteEsternaEvent e)
        {
            if ((this.CatturaAreaLenteEsterna != null))
            {
                CatturaAreaLenteEsterna(sender, e);
            }
        }
        
        /// <summary>
        /// Raises IncrementaZoomLenteEsterna; it is paired with the Decrementa method below, and
        /// each has its own event and argument type.
        /// </summary>
        internal void RaiseOnIncrementaZoomLenteEsterna(object sender, __ZALVETOPro_IncrementaZoomLenteEsternaEvent e)
        {
            if ((this.IncrementaZoomLenteEsterna != null))
            {
                IncrementaZoomLenteEsterna(sender, e);
            }
        }
        
        /// <summary>
        /// Raises DecrementaZoomLenteEsterna only when a handler exists.
        /// </summary>
        internal void RaiseOnDecrementaZoomLenteEsterna(object sender, __ZALVETOPro_DecrementaZoomLenteEsternaEvent e)
        {
            if ((this.DecrementaZoomLenteEsterna != null))
            {
                DecrementaZoomLenteEsterna(sender, e);
            }
        }
        
        /// <summary>
        /// Raises AfterProtocolloIvaIsMoved with the arguments as received.
        /// </summary>
        internal void RaiseOnAfterProtocolloIvaIsMoved(object sender, __ZALVETOPro_AfterProtocolloIvaIsMovedEvent e)
        {
            if ((this.AfterProtocolloIvaIsMoved != null))
            {
                AfterProtocolloIvaIsMoved(sender, e);
            }
        }
        
        /// <summary>
        /// Last relay, for AfterSelAreaDoc. Like the others it does nothing when no handler is
        /// attached.
        /// </summary>
        internal void RaiseOnAfterSelAreaDoc(object sender, __ZALVETOPro_AfterSelAreaDocEvent e)
        {
            if ((this.AfterSelAreaDoc != null))
            {
                AfterSelAreaDoc(sender, e);
            }
        }
    }
}

#pragma warning restore 1591
