/*
 * Forwards events raised by a COM component to .NET delegates. The component calls a method of the
 * __BelveTor interface on this sink, and that method invokes the delegate held in the matching
 * public field. If the field is null, the call does nothing. ref parameters are passed straight
 * through, so whatever a delegate writes into them reaches the caller of the interface method.
 * Construction starts every delegate field at null and the cookie at zero.
 */
namespace GaldeZo
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Event sink handed to the COM component: each method of the __BelveTor interface is invoked
    /// by the component when the matching event fires, and forwards it to the delegate the host
    /// stored in the matching field. ClassInterface None exposes only the interface methods to COM.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class __BelveTor_SinkHelper : __BelveTor
    {
        /// <summary>
        /// Public and set to zero by the constructor; nothing else in this class reads or writes
        /// it.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Null-checks the field before invoking it, so an event with no delegate assigned returns
        /// quietly instead of throwing NullReferenceException. The other event methods follow the
        /// same pattern.
        /// </summary>
        public void SelezioneDaKey(short a, short b, string c, short d)
        {
            if(m_SelezioneDaKeyDelegate != null)
	{
	    // The arguments are passed in the order received. For example, a call SelezioneDaKey(1, 2,
	    // "x", 3) reaches the delegate as (1, 2, "x", 3).
	    m_SelezioneDaKeyDelegate(a, b, c, d);
	    return;
	}
        }

        public void Cliccato(short a, short b, string c, short d)
        {
            if(m_CliccatoDelegate != null)
	{
	    m_CliccatoDelegate(a, b, c, d);
	    return;
	}
        }

        public void BeforeRuotato(short a, short b)
        {
            if(m_BeforeRuotatoDelegate != null)
	{
	    m_BeforeRuotatoDelegate(a, b);
	    return;
	}
        }

        public void BeforeRuotatoBackground(short a, short b)
        {
            if(m_BeforeRuotatoBackgroundDelegate != null)
	{
	    m_BeforeRuotatoBackgroundDelegate(a, b);
	    return;
	}
        }

        public void Ruotato(short a, short b)
        {
            if(m_RuotatoDelegate != null)
	{
	    m_RuotatoDelegate(a, b);
	    return;
	}
        }

        /// <summary>
        /// a and b are passed by ref to the delegate, so values it assigns go back to the caller; c
        /// is by value. With no delegate, a and b keep the values the caller passed.
        /// </summary>
        public void KeyDown(ref short a, ref short b, short c)
        {
            if(m_KeyDownDelegate != null)
	{
	    m_KeyDownDelegate(ref a, ref b, c);
	    return;
	}
        }

        public void Eliminato(short a, short b, string c, short d)
        {
            if(m_EliminatoDelegate != null)
	{
	    m_EliminatoDelegate(a, b, c, d);
	    return;
	}
        }

        /// <summary>
        /// Only b is by ref, so the delegate can change b but not a.
        /// </summary>
        public void AfterLoadRange(bool a, ref bool b)
        {
            if(m_AfterLoadRangeDelegate != null)
	{
	    m_AfterLoadRangeDelegate(a, ref b);
	    return;
	}
        }

        public void DblCliccato(short a, string b)
        {
            if(m_DblCliccatoDelegate != null)
	{
	    m_DblCliccatoDelegate(a, b);
	    return;
	}
        }

        /// <summary>
        /// Takes a single short, which is passed unchanged to the delegate.
        /// </summary>
        public void ProgressLoadFile(short a)
        {
            if(m_ProgressLoadFileDelegate != null)
	{
	    m_ProgressLoadFileDelegate(a);
	    return;
	}
        }

        /// <summary>
        /// Both arguments are by ref. AfterPageUnSelected and AfterPageHighlight below take the
        /// same shape and behave the same way.
        /// </summary>
        public void AfterPageSelected(ref short a, ref short b)
        {
            if(m_AfterPageSelectedDelegate != null)
	{
	    m_AfterPageSelectedDelegate(ref a, ref b);
	    return;
	}
        }

        public void AfterPageUnSelected(ref short a, ref short b)
        {
            if(m_AfterPageUnSelectedDelegate != null)
	{
	    m_AfterPageUnSelectedDelegate(ref a, ref b);
	    return;
	}
        }

        public void AfterPageHighlight(ref short a, ref short b)
        {
            if(m_AfterPageHighlightDelegate != null)
	{
	    m_AfterPageHighlightDelegate(ref a, ref b);
	    return;
	}
        }

        /// <summary>
        /// Takes no arguments, so it only signals the delegate. AfterUpdateStrutDoc below works the
        /// same way.
        /// </summary>
        public void TagsDopoSposta()
        {
            if(m_TagsDopoSpostaDelegate != null)
	{
	    m_TagsDopoSpostaDelegate();
	    return;
	}
        }

        /// <summary>
        /// The delegate may overwrite a, and the new value goes back to the caller. If the field is
        /// null, a is left as it was. ShiftPress below works the same way.
        /// </summary>
        public void CtrlPress(ref bool a)
        {
            if(m_CtrlPressDelegate != null)
	{
	    m_CtrlPressDelegate(ref a);
	    return;
	}
        }

        public void ShiftPress(ref bool a)
        {
            if(m_ShiftPressDelegate != null)
	{
	    m_ShiftPressDelegate(ref a);
	    return;
	}
        }

        public void AfterUpdateStrutDoc()
        {
            if(m_AfterUpdateStrutDocDelegate != null)
	{
	    m_AfterUpdateStrutDocDelegate();
	    return;
	}
        }

        /// <summary>
        /// Internal, so only code in this assembly can create the sink. The assignments match the
        /// CLR defaults, so a new sink starts with the cookie at zero and every event unhandled.
        /// </summary>
        internal __BelveTor_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_SelezioneDaKeyDelegate = null;
            this.m_CliccatoDelegate = null;
            this.m_BeforeRuotatoDelegate = null;
            this.m_BeforeRuotatoBackgroundDelegate = null;
            this.m_RuotatoDelegate = null;
            this.m_KeyDownDelegate = null;
            this.m_EliminatoDelegate = null;
            this.m_AfterLoadRangeDelegate = null;
            this.m_DblCliccatoDelegate = null;
            this.m_ProgressLoadFileDelegate = null;
            this.m_AfterPageSelectedDelegate = null;
            this.m_AfterPageUnSelectedDelegate = null;
            this.m_AfterPageHighlightDelegate = null;
            this.m_TagsDopoSpostaDelegate = null;
            this.m_CtrlPressDelegate = null;
            this.m_ShiftPressDelegate = null;
            this.m_AfterUpdateStrutDocDelegate = null;
        }

        /// <summary>
        /// These fields are public so the owning code can assign or clear them directly. Assigning
        /// replaces the whole delegate, and setting a field to null makes its event a no-op.
        /// </summary>
        public __BelveTor_SelezioneDaKeyEventHandler m_SelezioneDaKeyDelegate;
        public __BelveTor_CliccatoEventHandler m_CliccatoDelegate;
        public __BelveTor_BeforeRuotatoEventHandler m_BeforeRuotatoDelegate;
        public __BelveTor_BeforeRuotatoBackgroundEventHandler m_BeforeRuotatoBackgroundDelegate;
        public __BelveTor_RuotatoEventHandler m_RuotatoDelegate;
        public __BelveTor_KeyDownEventHandler m_KeyDownDelegate;
        public __BelveTor_EliminatoEventHandler m_EliminatoDelegate;
        public __BelveTor_AfterLoadRangeEventHandler m_AfterLoadRangeDelegate;
        public __BelveTor_DblCliccatoEventHandler m_DblCliccatoDelegate;
        public __BelveTor_ProgressLoadFileEventHandler m_ProgressLoadFileDelegate;
        public __BelveTor_AfterPageSelectedEventHandler m_AfterPageSelectedDelegate;
        public __BelveTor_AfterPageUnSelectedEventHandler m_AfterPageUnSelectedDelegate;
        public __BelveTor_AfterPageHighlightEventHandler m_AfterPageHighlightDelegate;
        public __BelveTor_TagsDopoSpostaEventHandler m_TagsDopoSpostaDelegate;
        public __BelveTor_CtrlPressEventHandler m_CtrlPressDelegate;
        public __BelveTor_ShiftPressEventHandler m_ShiftPressDelegate;
        /// <summary>
        /// The last event field; each interface method reads exactly one of these fields.
        /// </summary>
        public __BelveTor_AfterUpdateStrutDocEventHandler m_AfterUpdateStrutDocDelegate;
        
    }
}
