/*
 * Turns callbacks from a COM control into .NET event objects and passes them to the AxBelveTor
 * parent. The small classes hold the arguments of one callback each in public fields.
 * AxBelveTorEventMulticaster implements the __BelveTor interface the control calls. Each of its
 * methods packs its parameters into an event object, or a plain EventArgs when there are none, and
 * calls the parent's matching Raise method. For ref parameters, the values left in the event
 * object after that call are copied back, so the control receives them.
 */
namespace AxGaldeZo
{

    /// <summary>
    /// Holds the four values of a SelezioneDaKey callback; since that callback takes no ref
    /// parameters, changes to these fields never reach the control.
    /// </summary>
    public class __BelveTor_SelezioneDaKeyEvent
    {

        public short paginaFile;

        public short paginaThumbs;

        public string nomeFile;

        public short index;

        public __BelveTor_SelezioneDaKeyEvent(short paginaFile, short paginaThumbs, string nomeFile, short index)
        {
            this.paginaFile = paginaFile;
            this.paginaThumbs = paginaThumbs;
            this.nomeFile = nomeFile;
            this.index = index;
        }
    }
    public class __BelveTor_BeforeRuotatoEvent
    {

        public short paginaAssoluta;

        public short rotazione;

        public __BelveTor_BeforeRuotatoEvent(short paginaAssoluta, short rotazione)
        {
            this.paginaAssoluta = paginaAssoluta;
            this.rotazione = rotazione;
        }
    }
    /// <summary>
    /// After RaiseOnKeyDownEvent returns, keyCode and shift are read back into the control's ref
    /// parameters; pagina is only passed in and is not copied back.
    /// </summary>
    public class __BelveTor_KeyDownEvent
    {

        public short keyCode;

        public short shift;

        public short pagina;

        public __BelveTor_KeyDownEvent(short keyCode, short shift, short pagina)
        {
            this.keyCode = keyCode;
            this.shift = shift;
            this.pagina = pagina;
        }
    }
    /// <summary>
    /// inAvanti is only an input; spostaCampoAutomaticamente is the one field copied back to the
    /// control's ref flag.
    /// </summary>
    public class __BelveTor_AfterLoadRangeEvent
    {

        public bool inAvanti;

        public bool spostaCampoAutomaticamente;

        public __BelveTor_AfterLoadRangeEvent(bool inAvanti, bool spostaCampoAutomaticamente)
        {
            this.inAvanti = inAvanti;
            this.spostaCampoAutomaticamente = spostaCampoAutomaticamente;
        }
    }
    public class __BelveTor_DblCliccatoEvent
    {
        /// <summary>
        /// The field name i is kept exactly as the control's DblCliccato parameter.
        /// </summary>
        public short i;

        public string nomeFile;

        public __BelveTor_DblCliccatoEvent(short i, string nomeFile)
        {
            this.i = i;
            this.nomeFile = nomeFile;
        }
    }
    /// <summary>
    /// AfterPageSelected copies both fields back to its ref parameters after the Raise call, so
    /// whatever values remain here are what the control sees.
    /// </summary>
    public class __BelveTor_AfterPageSelectedEvent
    {

        public short numPagFile;

        public short numPagThumbs;

        public __BelveTor_AfterPageSelectedEvent(short numPagFile, short numPagThumbs)
        {
            this.numPagFile = numPagFile;
            this.numPagThumbs = numPagThumbs;
        }
    }
    public class __BelveTor_CtrlPressEvent
    {

        /// <summary>
        /// CtrlPress writes this value back to its ref parameter after the Raise call returns.
        /// </summary>
        public bool bPress;

        public __BelveTor_CtrlPressEvent(bool bPress)
        {
            this.bPress = bPress;
        }
    }
    /// <summary>
    /// With ClassInterfaceType.None, COM sees this class only through the __BelveTor interface it
    /// implements, which the control calls to deliver events.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxBelveTorEventMulticaster : GaldeZo.__BelveTor
    {
        /// <summary>
        /// Set once by the constructor and never replaced; every callback is forwarded to this
        /// instance as both target and sender.
        /// </summary>
        private AxBelveTor parent;

        public AxBelveTorEventMulticaster(AxBelveTor parent)
        {
            this.parent = parent;
        }

        public virtual void SelezioneDaKey(short paginaFile, short paginaThumbs, string nomeFile, short index)
        {
            __BelveTor_SelezioneDaKeyEvent e = new __BelveTor_SelezioneDaKeyEvent(paginaFile, paginaThumbs, nomeFile, index);
            parent.RaiseOnSelezioneDaKey(parent, e);
        }

        public virtual void Cliccato(short paginaFile, short paginaThumbs, string nomeFile, short index)
        {
            __BelveTor_CliccatoEvent e = new __BelveTor_CliccatoEvent(paginaFile, paginaThumbs, nomeFile, index);
            parent.RaiseOnCliccato(parent, e);
        }

        public virtual void BeforeRuotato(short paginaAssoluta, short rotazione)
        {
            __BelveTor_BeforeRuotatoEvent e = new __BelveTor_BeforeRuotatoEvent(paginaAssoluta, rotazione);
            parent.RaiseOnBeforeRuotato(parent, e);
        }

        public virtual void BeforeRuotatoBackground(short paginaAssoluta, short rotazione)
        {
            __BelveTor_BeforeRuotatoBackgroundEvent e = new __BelveTor_BeforeRuotatoBackgroundEvent(paginaAssoluta, rotazione);
            parent.RaiseOnBeforeRuotatoBackground(parent, e);
        }

        public virtual void Ruotato(short paginaAssoluta, short rotazione)
        {
            __BelveTor_RuotatoEvent e = new __BelveTor_RuotatoEvent(paginaAssoluta, rotazione);
            parent.RaiseOnRuotato(parent, e);
        }

        /// <summary>
        /// The event object is built from the incoming values, raised, then read back; doing the
        /// copy-back before the Raise call would lose any change. For example, if e.keyCode is 0
        /// when RaiseOnKeyDownEvent returns, the control gets keyCode 0.
        /// </summary>
        public virtual void KeyDown(ref short keyCode, ref short shift, short pagina)
        {
            __BelveTor_KeyDownEvent e = new __BelveTor_KeyDownEvent(keyCode, shift, pagina);
            parent.RaiseOnKeyDownEvent(parent, e);
            keyCode = e.keyCode;
            shift = e.shift;
        }

        public virtual void Eliminato(short paginaFile, short paginaThumbs, string nomeFile, short index)
        {
            __BelveTor_EliminatoEvent e = new __BelveTor_EliminatoEvent(paginaFile, paginaThumbs, nomeFile, index);
            parent.RaiseOnEliminato(parent, e);
        }

        public virtual void AfterLoadRange(bool inAvanti, ref bool spostaCampoAutomaticamente)
        {
            // The value-parameter inAvanti goes into the event only as input, while the ref flag
            // is taken from e after the Raise call.
            __BelveTor_AfterLoadRangeEvent e = new __BelveTor_AfterLoadRangeEvent(inAvanti, spostaCampoAutomaticamente);
            parent.RaiseOnAfterLoadRange(parent, e);
            spostaCampoAutomaticamente = e.spostaCampoAutomaticamente;
        }

        public virtual void DblCliccato(short i, string nomeFile)
        {
            __BelveTor_DblCliccatoEvent e = new __BelveTor_DblCliccatoEvent(i, nomeFile);
            parent.RaiseOnDblCliccato(parent, e);
        }

        public virtual void ProgressLoadFile(short iPercent)
        {
            __BelveTor_ProgressLoadFileEvent e = new __BelveTor_ProgressLoadFileEvent(iPercent);
            parent.RaiseOnProgressLoadFile(parent, e);
        }

        /// <summary>
        /// Alla selezione pagina
        /// </summary>
        public virtual void AfterPageSelected(ref short numPagFile, ref short numPagThumbs)
        {
            // The existing page numbers seed the event so that, when nothing changes them, the
            // same values flow back unchanged.
            __BelveTor_AfterPageSelectedEvent e = new __BelveTor_AfterPageSelectedEvent(numPagFile, numPagThumbs);
            parent.RaiseOnAfterPageSelected(parent, e);
            numPagFile = e.numPagFile;
            numPagThumbs = e.numPagThumbs;
        }

        /// <summary>
        /// Dopo deselezione pagine
        /// </summary>
        public virtual void AfterPageUnSelected(ref short numPagFile, ref short numPagThumbs)
        {
            // Same copy-back pattern as AfterPageSelected, using its own event class for
            // unselection.
            __BelveTor_AfterPageUnSelectedEvent e = new __BelveTor_AfterPageUnSelectedEvent(numPagFile, numPagThumbs);
            parent.RaiseOnAfterPageUnSelected(parent, e);
            numPagFile = e.numPagFile;
            numPagThumbs = e.numPagThumbs;
        }

        /// <summary>
        /// Dopo imposta highlight
        /// </summary>
        public virtual void AfterPageHighlight(ref short numPagFile, ref short numPagThumbs)
        {
            // Both numbers are read back from e once RaiseOnAfterPageHighlight returns.
            __BelveTor_AfterPageHighlightEvent e = new __BelveTor_AfterPageHighlightEvent(numPagFile, numPagThumbs);
            parent.RaiseOnAfterPageHighlight(parent, e);
            numPagFile = e.numPagFile;
            numPagThumbs = e.numPagThumbs;
        }

        public virtual void TagsDopoSposta()
        {
            // The callback has no parameters, so a plain EventArgs is passed and nothing is copied
            // back.
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnTagsDopoSposta(parent, e);
        }

        public virtual void CtrlPress(ref bool bPress)
        {
            // With no change to e.bPress during RaiseOnCtrlPress, the control's flag is written
            // back with its original value.
            __BelveTor_CtrlPressEvent e = new __BelveTor_CtrlPressEvent(bPress);
            parent.RaiseOnCtrlPress(parent, e);
            bPress = e.bPress;
        }

        public virtual void ShiftPress(ref bool bPress)
        {
            // Mirrors CtrlPress but uses its own event class and Raise method.
            __BelveTor_ShiftPressEvent e = new __BelveTor_ShiftPressEvent(bPress);
            parent.RaiseOnShiftPress(parent, e);
            bPress = e.bPress;
        }

        public virtual void AfterUpdateStrutDoc()
        {
            // Like TagsDopoSposta, this callback carries no data and returns none.
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnAfterUpdateStrutDoc(parent, e);
        }
    }
}
