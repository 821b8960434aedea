#pragma warning disable 1591

namespace GaldeZo
{
    /// <summary>
    /// ComImport with this Guid means that new BelveTorClass() asks COM to create the registered
    /// class with that CLSID instead of building a managed object, so construction typically throws
    /// a COMException if the component is not registered. FDual marks the interface as callable
    /// both through IDispatch and through its vtable. ClassInterfaceType.None stops a class
    /// interface from being generated, so members reach COM only through the listed interfaces. The
    /// ComSourceInterfaces string ends with a double null, which closes the list, so exactly one
    /// source interface is named here.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("2C825E2C-5435-467F-B2F6-C963C818761C")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("GaldeZo.__BelveTor\0\0")]
    public class BelveTorClass : _BelveTor, BelveTor, __BelveTor_Event
    {
        
        /// <summary>
        /// Both arguments are ref short, so they are passed by address and the component may
        /// overwrite them. The caller reads the results from the variables it passed, and whatever
        /// those variables held before the call can be replaced. Each value is limited to the short
        /// range -32768 to 32767.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809363)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Get_Current_Page(ref short iNumPagFile, ref short iNumPagThumbs);
        
        /// <summary>
        /// Both shorts go by reference, so after the call the caller's variables may hold values
        /// that differ from the ones sent. Callers that need the original numbers should keep
        /// copies.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809367)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void MoveRangePage(ref short iNumRange, ref short iNumPag);
        
        /// <summary>
        /// Takes no arguments and returns nothing. Any state it depends on or changes lives inside
        /// the COM object, so its effect can only be seen through later calls on the same instance.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809368)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void MoveNextRangePage();
        
        /// <summary>
        /// Has the same shape as the member above: no arguments and no return value. The two differ
        /// only in their DispId, which is how the runtime tells them apart.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809369)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void MovePreviusRangePage();
        
        /// <summary>
        /// Has no parameters or result, so it can only act on state the COM object already holds
        /// from earlier calls on this instance.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809371)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void TaggaComeUnicoFile();
        
        /// <summary>
        /// Parameterless and void. Any failure reported by the component surfaces as an exception
        /// from the runtime rather than as a return value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809373)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void EliminaPaginaEx();
        
        /// <summary>
        /// The single short goes by reference, so the component can adjust the caller's value. A
        /// caller that passes a literal must first store it in a variable, because C# requires a
        /// variable for a ref argument here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809390)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void RuotaPaginaEx(ref short iGradi);
        
        /// <summary>
        /// The bool is passed by value, so the caller's variable never changes. As a COM automation
        /// boolean it travels as VARIANT_BOOL, where true is -1 and false is 0.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809398)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SelectAll(bool Vis);
        
        /// <summary>
        /// The result is marshalled from a VARIANT into object, so its runtime type is set by the
        /// component. Callers must test or convert it before use; for example, a short inside the
        /// VARIANT arrives as a boxed Int16.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809400)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object GetRotazione(short PaginaAssoluta);
        
        /// <summary>
        /// Takes one short by value and returns nothing, so the argument is only read by the
        /// component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809401)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void RuotaThumb(short i);
        
        /// <summary>
        /// The first short goes by value and the second by reference, so only the second can come
        /// back changed. A caller passing i = 2 and a variable holding 90 may find a different
        /// number in that variable afterwards.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809402)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void RuotaThumbEx(short i, ref short Angolo);
        
        /// <summary>
        /// This setter and the getter below share DispId 1745027077. In COM, a property's put and
        /// get accessors carry one DISPID and differ only by invoke kind, so together they form a
        /// single indexed property keyed by i.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027077)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void set_Evidenzia(short i, bool p1);
        
        /// <summary>
        /// Reads the indexed property that set_Evidenzia writes, for the same index i. A
        /// VARIANT_BOOL from the component becomes a managed bool.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027077)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool get_Evidenzia(short i);
        
        /// <summary>
        /// Returns a plain short with no arguments. The value depends entirely on the COM object's
        /// current state.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809403)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern short GetFileEvidenziato();
        
        /// <summary>
        /// The path string is sent as a BSTR that the runtime allocates and frees around the call.
        /// The int goes by value, and the VARIANT result arrives as object, whose runtime type
        /// callers must check.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809404)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object LoadDir([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string PthBase, int pH);
        
        /// <summary>
        /// EndPage is a C# optional parameter whose default is -1, so LoadAPDF(path, h, 3) sends
        /// EndPage = -1. StartPage has no default and must always be given. Both are shorts, so
        /// values above 32767 cannot be expressed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809405)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object LoadAPDF([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Pth, int pH, short StartPage, short EndPage = -1);
        
        /// <summary>
        /// Takes one short by value and returns a bool converted from VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809408)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool StatoPagina(short iNumPag);
        
        /// <summary>
        /// No arguments and no result; whatever it changes stays inside the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809409)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CloseDocThumbs();
        
        /// <summary>
        /// Matches LoadAPDF's parameter list and adds First, which defaults to false. Omitting both
        /// trailing arguments therefore sends EndPage = -1 and First = false, and the result again
        /// arrives as a VARIANT boxed into object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809410)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object InternalLoadAPDF([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Pth, int pH, short StartPage, short EndPage = -1, bool First = false);
        
        /// <summary>
        /// nPage defaults to 1, so LoadThumb(name, h) sends nPage = 1. The bool result is the only
        /// value returned, since no parameter is ref.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809416)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool LoadThumb([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName, int pH, short nPage = 1);
        
        /// <summary>
        /// OptionalAttribute and DefaultParameterValueAttribute record a default of false for
        /// bResetColl in the metadata that tools and late-bound callers read. Because the parameter
        /// is ref, the component can write a value back into the caller's variable.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809420)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Reset(int pH, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] ref bool bResetColl);
        
        /// <summary>
        /// This member and the next take the same two ref shorts in swapped order. The first
        /// argument here is the input and the second is the variable the component can fill; the
        /// runtime passes both by address.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809439)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ConvPageThumbsToFile(ref short iPageThumbs, ref short iPageFile);
        
        /// <summary>
        /// Mirrors the member above with its parameters reversed. A caller converting a number one
        /// way and then back should pass each variable in the position this signature names.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809440)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ConvPageFileToThumbs(ref short iPageFile, ref short iPageThumbs);
        
        /// <summary>
        /// Both shorts go by value, so neither of the caller's variables can change.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809442)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void InvertiThumb(short i, short Y);
        
        /// <summary>
        /// One short by value and no result, so a COM failure HRESULT is the only feedback, and it
        /// arrives as an exception.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809443)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void EliminaThumb(short i);
        
        /// <summary>
        /// A get_ accessor whose DispId falls in the same block as get_Evidenzia, so it is the read
        /// side of an indexed property keyed by one short. No set_ is declared for it, so through
        /// this wrapper it can only be read, and its value arrives as a VARIANT boxed into object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027075)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object get_GetTag(short PaginaAssoluta);
        
        /// <summary>
        /// The same pattern as get_GetTag, with its own DispId and a short index. The boxed result
        /// must be tested for type before use.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object get_GetTagRel(short PaginaRelativa);
        
        /// <summary>
        /// Another read-only indexed property getter. Its DispId is one below get_GetTagRel, and it
        /// returns a VARIANT as object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object get_GetPosRelativa(short PaginaAssoluta);
        
        /// <summary>
        /// The short goes by reference and a short is also returned, so a caller gets two values
        /// back: the return value and whatever the component leaves in the variable.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809444)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern short GetNextPage(ref short iNumPag);
        
        /// <summary>
        /// Has the same shape as GetNextPage: a ref short input plus a short result. Both the
        /// variable and the return value may carry data after the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809445)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern short GetPreviusPage(ref short iNumPag);
        
        /// <summary>
        /// The fourth get_-only indexed property here, with DispId 1745027072. Like the others, it
        /// returns a VARIANT boxed into object and has no setter in this wrapper.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object get_GetPosAssoluta(short PaginaRelativa);
        
        /// <summary>
        /// Parameterless and void; it acts only on the component's internal state.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809446)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Ritagga();
        
        /// <summary>
        /// Tag is sent as a BSTR. fColor is declared object with UnmanagedType.Struct, so it is
        /// packed into a VARIANT and any COM-compatible type can be passed, for example a boxed int
        /// or a string. The component decides which types it accepts.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809447)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void TaggaBatch(short PaginaAssoluta, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Tag, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object fColor);
        
        /// <summary>
        /// Has the same parameter list and marshalling as TaggaBatch, with a different DispId, so
        /// swapping the two at a call site would still compile.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809448)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void TaggaThumb(short PaginaAssoluta, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Tag, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object fColor);
        
        /// <summary>
        /// The collection is passed as an interface pointer by reference, so the component may add
        /// to the collection or replace it entirely. After the call, the caller's variable can
        /// refer to a different Collection object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809450)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GetSituazioneFile([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] ref VBA.Collection cv);

        /// <summary>
        /// fDest goes as a BSTR, and cComandi goes as a ref interface pointer that the component
        /// may replace. The bool result comes from a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809451)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool DoSplit([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string fDest, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] ref VBA.Collection cComandi);
        
        /// <summary>
        /// Returns a short with no arguments, so any count it reports cannot exceed 32767.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809453)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern short NumSel();
        
        /// <summary>
        /// The returned BSTR is copied into a managed string, and the runtime frees the native BSTR
        /// afterwards, so the caller owns only the managed copy.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809454)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetLstPagSel();
        
        /// <summary>
        /// A single ref short that the component can rewrite, so the caller should read the
        /// variable again after the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809455)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void AggStrutDoc(ref short Pagina);

        // Event accessors of __BelveTor_Event
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_SelezioneDaKey(__BelveTor_SelezioneDaKeyEventHandler handler);
        /// <summary>
        /// Each add_/remove_ pair takes a delegate of its own handler type, and every add_ in this
        /// list has a matching remove_. Detaching needs a delegate equal to the one attached; a
        /// newly created lambda with the same body will not remove an earlier subscription.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_SelezioneDaKey(__BelveTor_SelezioneDaKeyEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_Cliccato(__BelveTor_CliccatoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_Cliccato(__BelveTor_CliccatoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_BeforeRuotato(__BelveTor_BeforeRuotatoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_BeforeRuotato(__BelveTor_BeforeRuotatoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_BeforeRuotatoBackground(__BelveTor_BeforeRuotatoBackgroundEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_BeforeRuotatoBackground(__BelveTor_BeforeRuotatoBackgroundEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_Ruotato(__BelveTor_RuotatoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_Ruotato(__BelveTor_RuotatoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_KeyDown(__BelveTor_KeyDownEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_KeyDown(__BelveTor_KeyDownEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_Eliminato(__BelveTor_EliminatoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_Eliminato(__BelveTor_EliminatoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_AfterLoadRange(__BelveTor_AfterLoadRangeEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_AfterLoadRange(__BelveTor_AfterLoadRangeEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_DblCliccato(__BelveTor_DblCliccatoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_DblCliccato(__BelveTor_DblCliccatoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_ProgressLoadFile(__BelveTor_ProgressLoadFileEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_ProgressLoadFile(__BelveTor_ProgressLoadFileEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_AfterPageSelected(__BelveTor_AfterPageSelectedEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_AfterPageSelected(__BelveTor_AfterPageSelectedEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_AfterPageUnSelected(__BelveTor_AfterPageUnSelectedEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_AfterPageUnSelected(__BelveTor_AfterPageUnSelectedEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_AfterPageHighlight(__BelveTor_AfterPageHighlightEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_AfterPageHighlight(__BelveTor_AfterPageHighlightEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_TagsDopoSposta(__BelveTor_TagsDopoSpostaEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_TagsDopoSposta(__BelveTor_TagsDopoSpostaEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_CtrlPress(__BelveTor_CtrlPressEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_CtrlPress(__BelveTor_CtrlPressEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_ShiftPress(__BelveTor_ShiftPressEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_ShiftPress(__BelveTor_ShiftPressEventHandler handler);
        /// <summary>
        /// This is the last event pair. As with the others, subscribing goes through the runtime to
        /// the source interface named in ComSourceInterfaces, so a handler must be removed to stop
        /// receiving calls from the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_AfterUpdateStrutDoc(__BelveTor_AfterUpdateStrutDocEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_AfterUpdateStrutDoc(__BelveTor_AfterUpdateStrutDocEventHandler handler);
    }
    
    /// <summary>
    /// Runtime-callable wrapper for the preview area. Calls dispatch the same way as in
    /// BelveTorClass, through each member's DispId. The DispIds here repeat values used in
    /// BelveTorClass, for example 1610809369, which is allowed because each coclass has its own
    /// interface.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("8D2653C4-A722-4A35-A342-0D2F6844E564")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("GaldeZo.__TDViewerArea\0\0")]
    public class TDViewerAreaClass : _TDViewerArea, TDViewerArea, __TDViewerArea_Event
    {
        
        /// <summary>
        /// Takes no arguments and returns a bool converted from VARIANT_BOOL. Any error inside the
        /// component that is not expressed in this bool arrives as an exception.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809350)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool ClearAnteprima();
        
        /// <summary>
        /// All nine parameters are ref. The BSTR strings are allocated for the call, and any new
        /// value the component leaves in them is copied back into the caller's string variables, so
        /// sDescErr can come back with text. The five shorts can likewise be rewritten, and the
        /// result is a VARIANT boxed into object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809351)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object LoadAnteprimaFile([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sNomeFile, ref short iCurrentPage, ref short iRotateAnglePage, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sLabelZona, ref short iLeft, ref short iTop, ref short iWidth, ref short iHeight, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sDescErr);
        
        /// <summary>
        /// Has the same parameter layout and marshalling as LoadAnteprimaFile from the second
        /// parameter on; only the first argument differs, a ref System.Array in place of the file
        /// name string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809352)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object LoadAnteprimaStream(ref System.Array oFileStream, ref short iCurrentPage, ref short iRotateAnglePage, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sLabelZona, ref short iLeft, ref short iTop, ref short iWidth, ref short iHeight, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sDescErr);
        
        /// <summary>
        /// A ref double and four ref shorts, so each of the caller's five variables may hold a new
        /// value after the call. The bool result is returned separately from those outputs.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809354)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool AggiornaAnteprima(ref double fZoomPage, ref short iLeft, ref short iTop, ref short iWidth, ref short iHeight);
        
        /// <summary>
        /// No arguments and no return value; its effect lies wholly within the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809364)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ResizeUserControl();
        
        /// <summary>
        /// All six shorts are passed by reference and the method returns nothing, so these
        /// variables are the only way results come back. Each is limited to -32768 to 32767.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809369)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void InfoZona(ref short iLeftPDF, ref short iTopPDF, ref short iWidthPDF, ref short iHeightPDF, ref short iWidthViewer, ref short iHeightViewer);
    }
}

#pragma warning restore 1591
