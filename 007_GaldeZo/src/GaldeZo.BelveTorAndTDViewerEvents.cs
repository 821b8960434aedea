/*
 * Declares the managed shapes for receiving events from COM sources: two IDispatch event
 * interfaces, __BelveTor and __TDViewer, and one delegate type per event. The source raises an
 * event by calling IDispatch::Invoke on a connected sink with a DispId, and the runtime routes
 * that call to the interface method carrying the same DispId. A handler whose signature matches
 * the paired delegate can then take the arguments. Each of the 17 __BelveTor members and 12
 * __TDViewer members has a delegate with the same parameter list, and seven __ZALVETOPro delegates
 * stand alone. Parameters marked ref with In and Out are copied back to the raiser after the
 * handler returns, so handlers can change them; by-value ones cannot.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComVisible(false) keeps this delegate type out of what COM sees when the assembly is
    /// exported or registered. iPosV and iPosH are 32-bit int rather than the short used almost
    /// everywhere else here, so they reach 2147483647 instead of 32767. All three arguments are
    /// In/Out, so whatever the handler leaves in them is what the raiser reads afterwards.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ZALVETOPro_LastPosFileEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref bool bLockPosFile, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref int iPosV, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref int iPosH);
    
    /// <summary>
    /// Five In/Out shorts in a fixed order. Every slot has the same type, so a handler that writes
    /// a width into iTopLente still compiles and marshals without error. Only the parameter names
    /// keep the values apart.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ZALVETOPro_RefreshAnteprimaLenteEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iCurrentPageLente, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iAngleRotate, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iLeftLente, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iTopLente, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iWidthLente);
    
    /// <summary>
    /// Takes no arguments and returns nothing, so the raiser gets no answer back from the handler.
    /// Anything the handler needs must come from state outside the call.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ZALVETOPro_SalvaDocumentoEventHandler();
    
    /// <summary>
    /// This has the same empty shape as the delegate above, but the two are distinct types. A
    /// method group converts to either one, but an instance of one cannot be assigned to a variable
    /// of the other.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ZALVETOPro_SetFirstLastPageDocEventHandler();
    
    /// <summary>
    /// All three flags are In/Out bools. A handler can clear or set any of them, and the raiser
    /// sees the new values once the handler returns.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ZALVETOPro_StampaDocumentoEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref bool bOriginalDocument, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref bool bPrintProtocollo, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref bool bPrintAll);
    
    /// <summary>
    /// iCurPage is a 16-bit short. A handler computing a page as int must cast it, and (short)40000
    /// in an unchecked context wraps to -25536 (40000 - 65536) rather than failing.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ZALVETOPro_StampaPagineEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iCurPage, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref bool bPrintAll);
    
    /// <summary>
    /// The single In/Out short lets a handler replace the value it was given. With no other output,
    /// that write is the handler's only way to answer the raiser.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ZALVETOPro_ZoomViewerChangeEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iZoom);
    
    
    /// <summary>
    /// ComImport marks this as a description of an existing COM interface, not a new one. The Guid
    /// is its interface ID, which must equal the registered one for a sink implementing it to be
    /// accepted by the event source. InterfaceType 2 is InterfaceIsIDispatch: calls arrive through
    /// IDispatch::Invoke and are matched by each method's DispId, not by position. For that reason
    /// the DispIds, not member order, are what must not drift.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4240)))]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(((short)(2)))]
    [System.Runtime.InteropServices.GuidAttribute("9420B3EC-071B-407B-B91E-A306E76EF83C")]
    public interface __BelveTor {
        
        /// <summary>
        /// DispId 1. All four arguments are In only, so changes a handler makes to PaginaFile,
        /// PaginaThumbs, NomeFile or Index stay local. NomeFile arrives as a BSTR converted to a
        /// managed string, and the shorts span -32768 to 32767.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void SelezioneDaKey(
                        [System.Runtime.InteropServices.InAttribute()] 
                        short PaginaFile, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        short PaginaThumbs, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                        string NomeFile, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        short Index);
        
        /// <summary>
        /// DispId 2 has the same four by-value parameters as DispIds 1 and 7. Because the
        /// signatures agree, one handler method can serve all three events, and only the DispId
        /// tells them apart at the source.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        void Cliccato(
                        [System.Runtime.InteropServices.InAttribute()] 
                        short PaginaFile, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        short PaginaThumbs, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                        string NomeFile, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        short Index);
        
        /// <summary>
        /// DispId 3 takes PaginaAssoluta and Rotazione by value, so a handler cannot hand a changed
        /// value back through them. The shape matches DispIds 4 and 5.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        void BeforeRuotato(
                        [System.Runtime.InteropServices.InAttribute()] 
                        short PaginaAssoluta, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        short Rotazione);
        
        /// <summary>
        /// DispId 4 has the same two by-value shorts as DispId 3. Swapping the DispIds of the two
        /// would silently route each event to the other's handler, since nothing else distinguishes
        /// them.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        void BeforeRuotatoBackground(
                        [System.Runtime.InteropServices.InAttribute()] 
                        short PaginaAssoluta, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        short Rotazione);
        
        /// <summary>
        /// DispId 5 is the third member with this (short, short) by-value shape. It gives the
        /// raiser nothing back.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        void Ruotato(
                        [System.Runtime.InteropServices.InAttribute()] 
                        short PaginaAssoluta, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        short Rotazione);
        
        /// <summary>
        /// DispId 6 mixes both kinds of parameter: KeyCode and Shift are In/Out and copied back,
        /// while Pagina is In only. A handler that writes 0 into KeyCode hands 0 back to the
        /// raiser, whereas writing to Pagina has no effect outside the handler.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        void KeyDown(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short KeyCode, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short Shift, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        short Pagina);
        
        /// <summary>
        /// DispId 7 repeats the four by-value parameters of DispIds 1 and 2, with NomeFile again
        /// marshalled as a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        void Eliminato(
                        [System.Runtime.InteropServices.InAttribute()] 
                        short PaginaFile, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        short PaginaThumbs, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                        string NomeFile, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        short Index);
        
        /// <summary>
        /// DispId 8. InAvanti is read-only input, while SpostaCampoAutomaticamente is In/Out. The
        /// bool the handler leaves there is the only reply the raiser receives.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        void AfterLoadRange(
                        [System.Runtime.InteropServices.InAttribute()] 
                        bool InAvanti, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref bool SpostaCampoAutomaticamente);
        
        /// <summary>
        /// DispId 9 takes just a by-value short named i and a BSTR string. It lacks the
        /// PaginaThumbs and Index arguments of DispId 2, so a handler written for that member does
        /// not fit here.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        void DblCliccato(
                        [System.Runtime.InteropServices.InAttribute()] 
                        short i, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                        string NomeFile);
        
        /// <summary>
        /// DispId 10 carries one by-value short. The handler can read it but not reply, and nothing
        /// in the declaration narrows it below the full short range.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        void ProgressLoadFile(
                        [System.Runtime.InteropServices.InAttribute()] 
                        short iPercent);
        
        /// <summary>
        /// DispId 11. Both shorts are In/Out, so a handler may overwrite NumPagFile or NumPagThumbs
        /// and the raiser reads the new values. DispIds 12 and 13 share this exact shape.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        void AfterPageSelected(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short NumPagFile, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short NumPagThumbs);
        
        /// <summary>
        /// DispId 12 has the same two In/Out shorts as DispId 11, so one handler method could serve
        /// both events.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        void AfterPageUnSelected(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short NumPagFile, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short NumPagThumbs);
        
        /// <summary>
        /// DispId 13 is the third member with the NumPagFile/NumPagThumbs In/Out pair.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        void AfterPageHighlight(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short NumPagFile, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short NumPagThumbs);
        
        /// <summary>
        /// DispId 14 has no parameters, so the event carries no data in either direction.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        void TagsDopoSposta();
        
        /// <summary>
        /// DispId 15. bPress is a single In/Out bool, and the handler's final value of it is
        /// returned to the raiser.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        void CtrlPress(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref bool bPress);
        
        /// <summary>
        /// DispId 16 is identical in shape to DispId 15. Only the DispId separates the two events.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        void ShiftPress(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref bool bPress);
        
        /// <summary>
        /// DispId 17 is the highest used here. A new member needs a DispId that the source also
        /// uses, or Invoke will never reach it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        void AfterUpdateStrutDoc();
    }
    
    /// <summary>
    /// Delegates from here to TagsDopoSposta mirror __BelveTor member for member. Each must keep
    /// the same parameter types, order and In/Out attributes as the interface method it pairs with.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_AfterLoadRangeEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                bool InAvanti, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref bool SpostaCampoAutomaticamente);
    
    /// <summary>
    /// This delegate pairs with DispId 13. If the interface method passes its own ref arguments
    /// straight into this delegate, the handler's writes travel back through that method to the COM
    /// raiser.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_AfterPageHighlightEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short NumPagFile, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short NumPagThumbs);
    
    /// <summary>
    /// This delegate pairs with DispId 11. Its two In/Out shorts must stay in the order NumPagFile
    /// then NumPagThumbs to line up with the interface method.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_AfterPageSelectedEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short NumPagFile, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short NumPagThumbs);
    
    /// <summary>
    /// This delegate pairs with DispId 12. It has the same shape as the two delegates around it but
    /// is a distinct type, so instances do not convert between them.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_AfterPageUnSelectedEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short NumPagFile, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short NumPagThumbs);
    
    /// <summary>
    /// This delegate pairs with DispId 17 and takes no arguments.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_AfterUpdateStrutDocEventHandler();
    
    /// <summary>
    /// This delegate pairs with DispId 4. Both shorts are by value, so a handler cannot feed a
    /// changed value back through them.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_BeforeRuotatoBackgroundEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                short PaginaAssoluta, 
                [System.Runtime.InteropServices.InAttribute()] 
                short Rotazione);
    
    /// <summary>
    /// This delegate pairs with DispId 3 and has the same by-value pair as the delegate above.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_BeforeRuotatoEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                short PaginaAssoluta, 
                [System.Runtime.InteropServices.InAttribute()] 
                short Rotazione);
    
    /// <summary>
    /// This delegate pairs with DispId 2. NomeFile keeps its BStr MarshalAs so the signature reads
    /// the same as the interface member.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_CliccatoEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                short PaginaFile, 
                [System.Runtime.InteropServices.InAttribute()] 
                short PaginaThumbs, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                string NomeFile, 
                [System.Runtime.InteropServices.InAttribute()] 
                short Index);
    
    /// <summary>
    /// This delegate pairs with DispId 15. The ref bool is the handler's only channel back.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_CtrlPressEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref bool bPress);
    
    /// <summary>
    /// The first parameter keeps the name i from __BelveTor.DblCliccato. The name itself has no
    /// effect on binding.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_DblCliccatoEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                short i, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                string NomeFile);
    
    /// <summary>
    /// This delegate pairs with DispId 7 and has the same four by-value parameters as the Cliccato
    /// and SelezioneDaKey delegates.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_EliminatoEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                short PaginaFile, 
                [System.Runtime.InteropServices.InAttribute()] 
                short PaginaThumbs, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                string NomeFile, 
                [System.Runtime.InteropServices.InAttribute()] 
                short Index);
    
    /// <summary>
    /// This delegate pairs with DispId 6. KeyCode and Shift are ref and Pagina is not, matching the
    /// interface exactly.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_KeyDownEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short KeyCode, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short Shift, 
                [System.Runtime.InteropServices.InAttribute()] 
                short Pagina);
    
    /// <summary>
    /// This delegate pairs with DispId 10 of __BelveTor. DispIds are scoped per interface, so it
    /// has nothing to do with DispId 10 of __TDViewer.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_ProgressLoadFileEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                short iPercent);
    
    /// <summary>
    /// This delegate pairs with DispId 5 and takes two by-value shorts.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_RuotatoEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                short PaginaAssoluta, 
                [System.Runtime.InteropServices.InAttribute()] 
                short Rotazione);
    
    /// <summary>
    /// This delegate pairs with DispId 1 and takes four by-value arguments, one of them a BSTR
    /// string.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_SelezioneDaKeyEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                short PaginaFile, 
                [System.Runtime.InteropServices.InAttribute()] 
                short PaginaThumbs, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                string NomeFile, 
                [System.Runtime.InteropServices.InAttribute()] 
                short Index);
    
    /// <summary>
    /// This delegate pairs with DispId 16 and has the same shape as the CtrlPress delegate.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_ShiftPressEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref bool bPress);
    
    /// <summary>
    /// This delegate pairs with DispId 14 and takes no arguments.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __BelveTor_TagsDopoSpostaEventHandler();
    
    
    /// <summary>
    /// This is a second IDispatch event interface with its own Guid. The same rules apply as for
    /// __BelveTor: DispIds 1 to 12 must match the registered type library, and 4240 gives
    /// FDispatchable | FNonExtensible | FHidden.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4240)))]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(((short)(2)))]
    [System.Runtime.InteropServices.GuidAttribute("E178E0A1-D59B-42B4-9565-07E309B68FCC")]
    public interface __TDViewer {
        
        /// <summary>
        /// DispId 1 of this interface is unrelated to DispId 1 of __BelveTor. All four parameters
        /// are In/Out, including X and Y as 32-bit floats, so a handler could adjust coordinates
        /// and the raiser would read them back.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void MouseMove(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short Button, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short Shift, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref float X, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref float Y);
        
        /// <summary>
        /// DispId 2 has the same Button, Shift, X, Y In/Out shape as DispIds 1 and 3.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        void MouseDown(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short Button, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short Shift, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref float X, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref float Y);
        
        /// <summary>
        /// DispId 3 is the third mouse member with identical parameters. Only the DispId decides
        /// which handler runs.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        void MouseUp(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short Button, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short Shift, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref float X, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref float Y);
        
        /// <summary>
        /// DispId 4 passes Colonna first and Riga second, both In/Out shorts. A handler must not
        /// assume the opposite order.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        void RigaColonna(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short Colonna, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short Riga);
        
        /// <summary>
        /// DispId 5 takes one In/Out bool, which the handler may change before returning.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        void AnnotationMove(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref bool bMove);
        
        /// <summary>
        /// DispId 6 takes one In/Out short, iIndexPostIt, limited to the short range.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        void PostItModificato(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iIndexPostIt);
        
        /// <summary>
        /// DispId 7 takes one In/Out short, iCurPage. It has the same shape as the ZoomViewerChange
        /// delegate but is an unrelated member.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        void PDFPageChange(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iCurPage);
        
        /// <summary>
        /// DispId 8 passes iCurrentPage and iAngolo as In/Out shorts.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        void AfterPageRotate(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iCurrentPage, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iAngolo);
        
        /// <summary>
        /// DispId 9 passes one In/Out bool and four In/Out shorts in the order left, top, height,
        /// width. Height comes before width here, which is easy to swap by mistake when filling
        /// them.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        void SelAreaStop(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref bool bShowAnteprimaArea, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iLeftViewer, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iTopViewer, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iHeightViewer, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iWidthViewer);
        
        /// <summary>
        /// DispId 10 must stay in step with the matching __ZALVETOPro and __TDViewer delegates that
        /// share this signature.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        void RefreshAnteprimaLente(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iCurrentPageLente, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iAngleRotate, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iLeftLente, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iTopLente, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iWidthLente);
        
        /// <summary>
        /// DispId 11 takes one In/Out bool, Esterna.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        void AfterLenteClosed(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref bool Esterna);
        
        /// <summary>
        /// DispId 12 is the only member here with a ref string. sTipoSave travels as a BSTR, and a
        /// new string the handler assigns is converted back to a BSTR for the raiser. The two
        /// shorts are also In/Out.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        void AfterProtocolloIvaIsMoved(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                        ref string sTipoSave, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iPercLeft, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short iPercTop);
    }
    
    /// <summary>
    /// This delegate pairs with DispId 11 of __TDViewer and takes a single ref bool.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __TDViewer_AfterLenteClosedEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref bool Esterna);
    
    /// <summary>
    /// This delegate pairs with DispId 8 and takes two ref shorts in the order iCurrentPage,
    /// iAngolo.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __TDViewer_AfterPageRotateEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iCurrentPage, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iAngolo);
    
    /// <summary>
    /// This delegate pairs with DispId 12. When managed code invokes it directly, the MarshalAs and
    /// In/Out attributes have no effect, and the ref alone makes the handler's new string visible
    /// to the caller.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __TDViewer_AfterProtocolloIvaIsMovedEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                ref string sTipoSave, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iPercLeft, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iPercTop);
    
    /// <summary>
    /// This delegate pairs with DispId 5 and takes one ref bool.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __TDViewer_AnnotationMoveEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref bool bMove);
    
    /// <summary>
    /// This delegate pairs with DispId 2. X and Y are float, so a handler receiving int pixel
    /// values must convert them.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __TDViewer_MouseDownEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short Button, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short Shift, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref float X, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref float Y);
    
    /// <summary>
    /// This delegate pairs with DispId 1. Its parameter list is identical to the MouseDown and
    /// MouseUp delegates, yet each is its own type.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __TDViewer_MouseMoveEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short Button, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short Shift, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref float X, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref float Y);
    
    /// <summary>
    /// This delegate pairs with DispId 3 and has the same four ref parameters as the other mouse
    /// delegates.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __TDViewer_MouseUpEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short Button, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short Shift, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref float X, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref float Y);
    
    /// <summary>
    /// This delegate pairs with DispId 7 and takes one ref short.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __TDViewer_PDFPageChangeEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iCurPage);
    
    /// <summary>
    /// This delegate pairs with DispId 6 and takes one ref short.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __TDViewer_PostItModificatoEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iIndexPostIt);
    
    /// <summary>
    /// This is identical in shape to __ZALVETOPro_RefreshAnteprimaLenteEventHandler, yet it is a
    /// distinct delegate type. A handler written for one cannot be assigned to the other without
    /// wrapping.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __TDViewer_RefreshAnteprimaLenteEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iCurrentPageLente, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iAngleRotate, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iLeftLente, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iTopLente, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iWidthLente);
    
    /// <summary>
    /// This delegate pairs with DispId 4. The order is Colonna then Riga, as in the interface.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __TDViewer_RigaColonnaEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short Colonna, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short Riga);
    
    /// <summary>
    /// This delegate pairs with DispId 9. It takes five ref parameters with height before width,
    /// which must stay aligned with the interface member for values to reach the right slots.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __TDViewer_SelAreaStopEventHandler(
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref bool bShowAnteprimaArea, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iLeftViewer, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iTopViewer, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iHeightViewer, 
                [System.Runtime.InteropServices.InAttribute()] 
                [System.Runtime.InteropServices.OutAttribute()] 
                ref short iWidthViewer);
}
