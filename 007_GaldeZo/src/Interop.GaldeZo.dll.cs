/*
 * Declares a hidden dual COM interface through which managed code calls an external COM component
 * whose members are named for pages, thumbnails, tags and file loading. No member has a managed
 * body. The runtime sends each call to the component through COM interop, either by vtable slot or
 * by the listed DispId. Arguments are converted as the attributes say: strings become BSTRs,
 * object results and colour arguments become VARIANTs, and collections become interface pointers.
 * Parameters passed by ref let the component write values back to the caller.
 */
namespace GaldeZo
{
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The GUID is the interface ID that the runtime asks the component for when an object is cast
    /// to this interface, so changing it makes that cast fail. The flags mark the interface as dual
    /// and derived from IDispatch, hide it from type browsers, and declare that its dispatch
    /// members are fixed.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("D8EDC315-9592-40C8-A32D-9C0A3B57965A")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.ComImport()]
    public interface _BelveTor
    {
        
        /// <summary>
        /// In a ComImport interface, the order of members sets the vtable slots used for
        /// early-bound calls. Inserting or reordering members shifts every later slot and sends
        /// calls to the wrong method. Here both shorts go by reference, so the component writes its
        /// two current page numbers into the caller's variables.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809363)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Get_Current_Page(ref short iNumPagFile, ref short iNumPagThumbs);
        
        /// <summary>
        /// Both arguments are 16-bit and passed by reference, so values are limited to
        /// -32768..32767, and the component may overwrite either variable.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809367)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MoveRangePage(ref short iNumRange, ref short iNumPag);
        
        /// <summary>
        /// This method and the next take no arguments and return nothing, so their effect depends
        /// entirely on state held inside the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809368)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MoveNextRangePage();
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809369)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MovePreviusRangePage();
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809371)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void TaggaComeUnicoFile();
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809373)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void EliminaPaginaEx();
        
        /// <summary>
        /// The angle goes by reference as a 16-bit short, so the caller's variable may be changed
        /// by the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809390)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void RuotaPaginaEx(ref short iGradi);
        
        /// <summary>
        /// With COM interop, a bool parameter is sent as a VARIANT_BOOL, where true becomes -1 and
        /// false becomes 0.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809398)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SelectAll(bool Vis);
        
        /// <summary>
        /// The result comes back as a VARIANT and is unpacked into a boxed object, so callers must
        /// cast it to whatever type the component actually returns.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809400)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object GetRotazione(short PaginaAssoluta);
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809401)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void RuotaThumb(short i);
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809402)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void RuotaThumbEx(short i, ref short Angolo);
        
        /// <summary>
        /// The setter shares its DispId with the get_Evidenzia below, which makes the pair one
        /// indexed property keyed by i, with p1 as the assigned value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027077)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        void set_Evidenzia(short i, bool p1);
        
        [System.Runtime.InteropServices.DispIdAttribute(1745027077)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        bool get_Evidenzia(short i);
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809403)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        short GetFileEvidenziato();
        
        /// <summary>
        /// The path is sent as a BSTR and the result comes back as a VARIANT, so the caller has to
        /// check the runtime type of the returned object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809404)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object LoadDir([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string PthBase, int pH);
        
        /// <summary>
        /// When EndPage is left out, the C# compiler inserts -1 at the call site. A call that omits
        /// it therefore always sends -1 to the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809405)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object LoadAPDF([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Pth, int pH, short StartPage, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(((short)(-1)))] short EndPage);
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809408)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool StatoPagina(short iNumPag);
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809409)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void CloseDocThumbs();
        
        /// <summary>
        /// This takes the same arguments as LoadAPDF plus First. Omitted optional arguments are
        /// compiled in as EndPage = -1 and First = false.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809410)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object InternalLoadAPDF([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Pth, int pH, short StartPage, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(((short)(-1)))] short EndPage, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] bool First);
        
        /// <summary>
        /// If nPage is left out, the call sends 1.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809416)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool LoadThumb([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName, int pH, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(((short)(1)))] short nPage);
        
        /// <summary>
        /// For ComImport interfaces, C# lets a caller leave out an optional ref argument. The
        /// compiler then passes a temporary set to false, and anything the component writes back to
        /// it is lost.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809420)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Reset(int pH, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool bResetColl);
        
        /// <summary>
        /// This method and the next take both page numbers by reference. One is input and the
        /// component writes the converted value into the other, so both variables must be writable
        /// locals or fields.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809439)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ConvPageThumbsToFile(ref short iPageThumbs, ref short iPageFile);
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809440)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ConvPageFileToThumbs(ref short iPageFile, ref short iPageThumbs);
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809442)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void InvertiThumb(short i, short Y);
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809443)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void EliminaThumb(short i);
        
        /// <summary>
        /// Like the other get_ methods marked SpecialName below, this is a read-only indexed
        /// property accessor with its own DispId. C# callers may use indexed-property syntax on it
        /// or call the method directly.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027075)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object get_GetTag(short PaginaAssoluta);
        
        [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object get_GetTagRel(short PaginaRelativa);
        
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object get_GetPosRelativa(short PaginaAssoluta);
        
        /// <summary>
        /// This returns a short and also takes the page by reference, so the component can report a
        /// value both ways.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809444)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        short GetNextPage(ref short iNumPag);
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809445)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        short GetPreviusPage(ref short iNumPag);
        
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object get_GetPosAssoluta(short PaginaRelativa);
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809446)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Ritagga();
        
        /// <summary>
        /// fColor is marshaled as a VARIANT, so any value that can convert to a VARIANT is accepted
        /// here. The component decides which types it honours.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809447)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void TaggaBatch(short PaginaAssoluta, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Tag, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object fColor);
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809448)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void TaggaThumb(short PaginaAssoluta, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Tag, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object fColor);
        
        /// <summary>
        /// The collection is passed as an interface pointer by reference. After the call, the
        /// caller's variable may refer to a different collection object than the one passed in.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809450)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetSituazioneFile([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref VBA.Collection cv);
        
        /// <summary>
        /// fDest goes as a BSTR and the command collection goes by reference as an interface
        /// pointer. The bool result comes back from a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809451)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool DoSplit([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string fDest, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref VBA.Collection cComandi);
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809453)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        short NumSel();
        
        /// <summary>
        /// The returned BSTR is copied into a managed string, and the marshaler frees the native
        /// string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809454)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetLstPagSel();
        
        /// <summary>
        /// The page number goes by reference and is 16-bit, so the component may change the
        /// caller's variable.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809455)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void AggStrutDoc(ref short Pagina);
    }
}
