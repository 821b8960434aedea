/*
 * Wraps the thumbnail-strip ActiveX control in a Windows Forms control and republishes its
 * notifications as .NET events. AxHost calls AttachInterfaces first, which stores the control's
 * interface in ocx. CreateSink then uses ocx to connect an AxBelveTorEventMulticaster to the
 * control's __BelveTor source interface, and the multicaster calls the internal RaiseOn methods,
 * which invoke whatever handlers are subscribed. DetachSink breaks that connection through the
 * saved cookie. Each of the three hookup steps catches and discards its own exceptions, so a
 * failed step leaves the field it would set unassigned instead of stopping the form from loading.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxGaldeZo
{
    /// <summary>
    /// Windows Forms host for the thumbnail strip. Its events come from the control through
    /// AxBelveTorEventMulticaster; the control's methods are reached through GetOcx().
    /// </summary>
    [DesignTimeVisible(true)]
    [DefaultEvent("SelezioneDaKey")]
    [AxHost.Clsid("{2c825e2c-5435-467f-b2f6-c963c818761c}")]
    public class AxBelveTor : AxHost
    {
        /// <summary>
        /// Interface of the live control, null until AttachInterfaces succeeds. CreateSink passes
        /// it as the event source, so AxHost's order of attaching first and creating the sink
        /// second matters.
        /// </summary>
        private GaldeZo._BelveTor ocx;
        /// <summary>
        /// Created with this host so it can call the internal RaiseOn methods when the control
        /// fires.
        /// </summary>
        private AxBelveTorEventMulticaster eventMulticaster;
        /// <summary>
        /// Kept only so DetachSink can unadvise the sink; it stays null if CreateSink failed.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// Same GUID as the AxHost.Clsid attribute on the class. AxHost creates the control from
        /// it, so the two must change together.
        /// </summary>
        public AxBelveTor()
            : base("2c825e2c-5435-467f-b2f6-c963c818761c")
        {
        }

        public event __BelveTor_SelezioneDaKeyEventHandler SelezioneDaKey;
        public event __BelveTor_CliccatoEventHandler Cliccato;
        public event __BelveTor_BeforeRuotatoEventHandler BeforeRuotato;
        public event __BelveTor_BeforeRuotatoBackgroundEventHandler BeforeRuotatoBackground;
        public event __BelveTor_RuotatoEventHandler Ruotato;
        /// <summary>
        /// Named KeyDownEvent to stay distinct from the KeyDown event that AxHost inherits from
        /// Control; the component's own key notification is raised only here.
        /// </summary>
        public event __BelveTor_KeyDownEventHandler KeyDownEvent;
        public event __BelveTor_EliminatoEventHandler Eliminato;
        public event __BelveTor_AfterLoadRangeEventHandler AfterLoadRange;
        public event __BelveTor_DblCliccatoEventHandler DblCliccato;
        public event __BelveTor_ProgressLoadFileEventHandler ProgressLoadFile;
        public event __BelveTor_AfterPageSelectedEventHandler AfterPageSelected;
        public event __BelveTor_AfterPageUnSelectedEventHandler AfterPageUnSelected;
        public event __BelveTor_AfterPageHighlightEventHandler AfterPageHighlight;
        /// <summary>
        /// Has no argument class: handlers of this event and AfterUpdateStrutDoc get only a sender
        /// and an EventArgs.
        /// </summary>
        public event EventHandler TagsDopoSposta;
        public event __BelveTor_CtrlPressEventHandler CtrlPress;
        public event __BelveTor_ShiftPressEventHandler ShiftPress;
        public event EventHandler AfterUpdateStrutDoc;

        protected override void CreateSink()
        {
            try
            {
                eventMulticaster = new AxBelveTorEventMulticaster(this);
                // Connects the sink to the control's __BelveTor source interface. If this throws,
                // the catch drops the error and the control has no sink to call, so the public
                // events get nothing from it.
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(GaldeZo.__BelveTor));
            }
            catch (Exception)
            {
            }
        }

        protected override void DetachSink()
        {
            try
            {
                // If CreateSink never produced a cookie, this dereferences null; because that
                // exception is swallowed, teardown of a half-built host still finishes.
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
                // A failed cast is swallowed and leaves ocx null, which CreateSink then passes on
                // as the event source.
                ocx = (GaldeZo._BelveTor)GetOcx();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// The null test skips the call when no handler is subscribed, because invoking a null
        /// delegate throws NullReferenceException. Every RaiseOn method here uses the same guard
        /// and passes sender and e through unchanged.
        /// </summary>
        internal void RaiseOnSelezioneDaKey(object sender, __BelveTor_SelezioneDaKeyEvent e)
        {
            if (SelezioneDaKey != null)
            {
                SelezioneDaKey(sender, e);
            }
        }

        internal void RaiseOnCliccato(object sender, __BelveTor_CliccatoEvent e)
        {
            if (Cliccato != null)
            {
                Cliccato(sender, e);
            }
        }

        internal void RaiseOnBeforeRuotato(object sender, __BelveTor_BeforeRuotatoEvent e)
        {
            if (BeforeRuotato != null)
            {
                BeforeRuotato(sender, e);
            }
        }

        internal void RaiseOnBeforeRuotatoBackground(object sender, __BelveTor_BeforeRuotatoBackgroundEvent e)
        {
            if (BeforeRuotatoBackground != null)
            {
                BeforeRuotatoBackground(sender, e);
            }
        }

        internal void RaiseOnRuotato(object sender, __BelveTor_RuotatoEvent e)
        {
            if (Ruotato != null)
            {
                Ruotato(sender, e);
            }
        }

        internal void RaiseOnKeyDownEvent(object sender, __BelveTor_KeyDownEvent e)
        {
            if (KeyDownEvent != null)
            {
                KeyDownEvent(sender, e);
            }
        }

        internal void RaiseOnEliminato(object sender, __BelveTor_EliminatoEvent e)
        {
            if (Eliminato != null)
            {
                Eliminato(sender, e);
            }
        }

        internal void RaiseOnAfterLoadRange(object sender, __BelveTor_AfterLoadRangeEvent e)
        {
            if (AfterLoadRange != null)
            {
                AfterLoadRange(sender, e);
            }
        }

        internal void RaiseOnDblCliccato(object sender, __BelveTor_DblCliccatoEvent e)
        {
            if (DblCliccato != null)
            {
                DblCliccato(sender, e);
            }
        }

        internal void RaiseOnProgressLoadFile(object sender, __BelveTor_ProgressLoadFileEvent e)
        {
            if (ProgressLoadFile != null)
            {
                ProgressLoadFile(sender, e);
            }
        }

        internal void RaiseOnAfterPageSelected(object sender, __BelveTor_AfterPageSelectedEvent e)
        {
            if (AfterPageSelected != null)
            {
                AfterPageSelected(sender, e);
            }
        }

        internal void RaiseOnAfterPageUnSelected(object sender, __BelveTor_AfterPageUnSelectedEvent e)
        {
            if (AfterPageUnSelected != null)
            {
                AfterPageUnSelected(sender, e);
            }
        }

        internal void RaiseOnAfterPageHighlight(object sender, __BelveTor_AfterPageHighlightEvent e)
        {
            if (AfterPageHighlight != null)
            {
                AfterPageHighlight(sender, e);
            }
        }

        internal void RaiseOnTagsDopoSposta(object sender, EventArgs e)
        {
            if (TagsDopoSposta != null)
            {
                TagsDopoSposta(sender, e);
            }
        }

        internal void RaiseOnCtrlPress(object sender, __BelveTor_CtrlPressEvent e)
        {
            if (CtrlPress != null)
            {
                CtrlPress(sender, e);
            }
        }

        internal void RaiseOnShiftPress(object sender, __BelveTor_ShiftPressEvent e)
        {
            if (ShiftPress != null)
            {
                ShiftPress(sender, e);
            }
        }

        internal void RaiseOnAfterUpdateStrutDoc(object sender, EventArgs e)
        {
            if (AfterUpdateStrutDoc != null)
            {
                AfterUpdateStrutDoc(sender, e);
            }
        }
    }
}
