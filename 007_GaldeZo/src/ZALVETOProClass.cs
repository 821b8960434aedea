/*
 * Exposes a native COM ActiveX control to managed code as a class in which every method, property
 * accessor and event accessor is an extern InternalCall stub, so the runtime forwards each call to
 * the component created from the class GUID. Most parameters are ref and marked In and Out, so
 * values go to the component and are copied back, and the caller's variables may hold new values
 * on return. Strings travel as BSTR, object parameters marked Struct as VARIANT, and System.Array
 * parameters as COM safe arrays. The add_ and remove_ methods at the end attach managed delegates
 * to the component's outgoing source interface, which is how its notifications reach subscribers.
 * The class declares no fields, so any state the control keeps lives inside the component and is
 * reached only through these members.
 */
namespace GaldeZo
{
    /// <summary>
    /// ComImport together with the Guid makes constructing this class ask COM for the registered
    /// class with that CLSID, and construction throws a COMException when no such class is
    /// registered. FControl flags the type as a control, and ClassInterfaceType.None means no extra
    /// class interface is produced, so calls go through the interfaces listed after the colon.
    /// ComSourceInterfaces takes a null-separated list of source interface names ended by a second
    /// null, and here that list holds a single name.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("76FF8E48-883C-4C17-B60E-0A8E3E570BFE")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FControl)]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComSourceInterfaces("GaldeZo.__ZALVETOPro\0\0")]
    public class ZALVETOProClass : 
        GaldeZo._ZALVETOPro, 
        GaldeZo.ZALVETOPro, 
        GaldeZo.__ZALVETOPro_Event
    {
        /// <summary>
        /// The argument crosses as a VARIANT in both directions because of UnmanagedType.Struct
        /// with In and Out. The component reads what the caller stored, and whatever it writes back
        /// replaces the caller's object after the call. A null argument is sent as an empty
        /// VARIANT. Read the variable again afterwards rather than keeping an earlier reference.
        /// The bool result is marshaled as a COM VARIANT_BOOL and surfaces as a plain true or
        /// false.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809393)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool LoadZoneDocumento([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object vVetZoneDoc);

        /// <summary>
        /// Takes nothing and returns only a bool, so its answer comes entirely from state held
        /// inside the component. Nothing on the managed side is consulted or changed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809399)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool ExistProtocolloIVA();

        /// <summary>
        /// All sixteen parameters are optional and by reference. An omitted argument takes its
        /// declared default: page -1, left 25, top 25, width 220, height 75, StatoAnnotation.sOpen
        /// and sMaximized for the two state values, category 1, false for both bools and an empty
        /// string for all six strings. Because every parameter is In and Out, a caller that passes
        /// its own variables may find any of them changed on return.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809400)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool AddPostIt([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)(-1))] ref short iPagina, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sNome, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sTesto, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)25)] ref short iLeft, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)25)] ref short iTop, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)220)] ref short iWidth, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)75)] ref short iHeight, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(GaldeZo.StatoAnnotation.sOpen)] ref GaldeZo.StatoAnnotation oOpenClose, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(GaldeZo.StatoAnnotation.sMaximized)] ref GaldeZo.StatoAnnotation oMinMax, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)1)] ref short iIDCategoria, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sFont, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool bPromemoria, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sData, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sOra, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool block, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sPassword);

        /// <summary>
        /// Same sixteen optional by-reference parameters, in the same order as AddPostIt, with the
        /// same defaults except height, which is 130 here against 75 there. So a call that omits
        /// every argument reaches the component with left 25, top 25, width 220 and height 130, and
        /// differs from an equally bare AddPostIt call only in that height and in the dispatch ID
        /// invoked.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809401)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool AddPostItBackground([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)(-1))] ref short iPagina, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sNome, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sTesto, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)25)] ref short iLeft, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)25)] ref short iTop, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)220)] ref short iWidth, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)130)] ref short iHeight, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(GaldeZo.StatoAnnotation.sOpen)] ref GaldeZo.StatoAnnotation oOpenClose, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(GaldeZo.StatoAnnotation.sMaximized)] ref GaldeZo.StatoAnnotation oMinMax, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)1)] ref short iIDCategoria, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sFont, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool bPromemoria, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sData, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sOra, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool block, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sPassword);

        /// <summary>
        /// Like LoadZoneDocumento, the VARIANT is read and then overwritten. If the component
        /// stores an array in it, the runtime returns it as a managed array boxed in the object, so
        /// check the runtime type before casting.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809405)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool LoadCategorie([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object vVetCategoie);

        /// <summary>
        /// The array is passed by reference with In and Out, so the component may replace it and
        /// not just fill it. After the call the caller's variable can point to a different array
        /// whose length and bounds come from the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809406)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool LoadDictionaryPostIt([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref System.Array vDictionary);

        /// <summary>
        /// Both shorts go in and come back, and the method returns nothing. The only output a
        /// caller can observe is any change the component makes to these two variables or to its
        /// own state.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809411)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void AggiornaStrutDoc([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref short iCurrentPage, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref short iAngolo);

        /// <summary>
        /// The array reference travels both ways and the method returns void. Whatever the
        /// component places in the array is visible to the caller only by reading the ref variable
        /// after the call returns.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809445)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PrintDocWithProtocoll([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref System.Array oStreamDocPrint);

        /// <summary>
        /// Another VARIANT in-and-out parameter with a bool result. The managed object passed in
        /// may be replaced by a value of a different type when the component writes it back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809447)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool LoadCampiZone([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object vFldZone);

        /// <summary>
        /// Both the TipoVisMenu value and the bool are passed by reference. Enum values travel as
        /// their underlying integer, so any integer the component writes back reappears as an enum
        /// value even if no named member matches it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809452)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void LockMenu([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref GaldeZo.TipoVisMenu iMenu, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref bool block);

        /// <summary>
        /// The picture crosses as a COM interface pointer and is marked In only. The component
        /// works on the same picture object the caller holds, not on a copy, and the argument
        /// variable itself is never replaced.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809454)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool CopyBitmap([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] stdole.StdPicture nV);

        /// <summary>
        /// Its signature is identical to CopyBitmap: one in-only picture interface and a bool
        /// result. The two differ only in the dispatch ID the call is sent to.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809455)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool CopyFormClipboard([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] stdole.StdPicture nV);

        /// <summary>
        /// No arguments and no result. Its effect is confined to the component's internal state and
        /// whatever the component does in response.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809456)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CloseDoc();

        /// <summary>
        /// Unlike most members here, both arguments are passed by value and in only, so nothing
        /// flows back to the caller. Passo is an 8-byte floating value. Reset is optional and takes
        /// false when omitted, so a one-argument call is the same as passing false explicitly.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809459)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SpostaRighello([System.Runtime.InteropServices.In] double Passo, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] bool Reset);

        /// <summary>
        /// Takes no arguments and returns nothing. The caller learns the outcome only through later
        /// property reads or events the component raises.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809469)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void AggiungiFile();

        /// <summary>
        /// The string argument is required and passed by reference, so the component can rewrite
        /// it. bShowDialog is optional and defaults to false when left out. A plain literal cannot
        /// be passed where ref is required, unless the caller relies on the C# omit-ref rule for
        /// COM imported types, which copies the value into a temporary that is discarded
        /// afterwards.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809473)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void StampaDocumento([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sNomeStampante, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool bShowDialog);

        /// <summary>
        /// Both arguments are in-only values: a 32-bit int and a bool. Neither is written back, so
        /// the component keeps its own copy of whatever it needs from them.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809484)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Start([System.Runtime.InteropServices.In] int aHwnd, [System.Runtime.InteropServices.In] bool ZoomSuClick);

        /// <summary>
        /// No arguments and no result. Any visible change happens inside the component and can only
        /// be observed through the properties or events below.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809485)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void RiempiZoom();

        /// <summary>
        /// The managed string is converted to a newly allocated BSTR for the call. The BSTR
        /// returned by the component is converted back to a managed string and released by the
        /// runtime, so the caller holds only an ordinary managed string. A null argument reaches
        /// the component as a null BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809489)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern string Spoglia([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Pth);

        /// <summary>
        /// Takes no arguments and returns nothing. Its effect depends entirely on what the
        /// component currently holds.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809490)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void EliminaDaListaIlCorrente();

        /// <summary>
        /// The result is a 16-bit short, so any count it reports is limited to the range -32768 to
        /// 32767.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809491)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern short ImgRestanti();

        /// <summary>
        /// The path argument is in-only, converted to a BSTR and not written back. Success or
        /// failure is reported only through the bool result.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809492)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool AggiungiALista([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Percorso);

        /// <summary>
        /// The array is passed by reference in and out, next to an in-only string. As with the
        /// other array parameters, the caller's variable may refer to a different array after the
        /// call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809493)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool MultiCarica([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref System.Array Pths, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string PercorsoD);

        /// <summary>
        /// No arguments and no result. It changes only state inside the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809494)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void UnloadMultiCarica();

        /// <summary>
        /// The file string and the array are required and by reference. The two trailing shorts are
        /// optional, with defaults 1 and -1. A call such as CaricaFileStream(ref f, ref a)
        /// therefore sends start page 1 and start quadrant -1. Any of the four variables may be
        /// rewritten on return.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809495)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool CaricaFileStream([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sFile, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref System.Array oFileStream, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)1)] ref short iNumPaginaStart, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)(-1))] ref short iNumQuadranteStart);

        /// <summary>
        /// Its trailing optional shorts have the same defaults as CaricaFileStream, 1 and -1, but
        /// there is no array parameter. Only the string and the two shorts travel in and out.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809496)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool CaricaFile([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sFile, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)1)] ref short iNumPaginaStart, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)(-1))] ref short iNumQuadranteStart);

        /// <summary>
        /// Takes a single string by reference. Even when only reading a file name, the caller must
        /// supply a variable, because the component may write a new value into it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809498)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool Carica([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sFile);

        /// <summary>
        /// Both arguments are required and by reference, so neither may be omitted. The short and
        /// the bool can each come back changed alongside the bool result.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809500)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool GoToZona([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref short iIDCampo, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref bool bShowMsg);

        /// <summary>
        /// The first two shorts are in-only values. The last three are optional by-reference
        /// arguments with defaults -1, true and false, so GoToPage(3, 1) reaches the component as
        /// GoToPage(3, 1, -1, true, false). Page and quadrant are shorts, which caps them at 32767.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809501)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GoToPage([System.Runtime.InteropServices.In] short npag, [System.Runtime.InteropServices.In] short Quadrante, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)(-1))] ref short iIndexRotazione, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(true)] ref bool bAggRotazione, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool bCentraImg);

        /// <summary>
        /// Takes one in-only short, so the component receives the value but cannot hand a changed
        /// value back through it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809502)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void MoveToPage([System.Runtime.InteropServices.In] short npag);

        /// <summary>
        /// No arguments and no result. Any effect stays inside the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809503)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GestioneToolBarPage();

        /// <summary>
        /// The single short is in-only. Like MoveToPage, this is a one-way call with no return
        /// value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809504)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void MoveToQuadrantePage([System.Runtime.InteropServices.In] short Quadrante);

        /// <summary>
        /// The component returns an IDispatch pointer, which the runtime wraps as a plain object.
        /// Callers reach its members through late binding, for example with dynamic, or by casting
        /// to an interface the object implements. The wrapper keeps a COM reference until it is
        /// collected or explicitly released.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809516)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern object GetStrutturaDoc();

        /// <summary>
        /// Returns a safe array converted to a managed System.Array. Its element type and lower
        /// bound follow what the component produced, so index from GetLowerBound(0) rather than
        /// assuming 0.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809517)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array GetStreamDoc();

        /// <summary>
        /// The single bool travels both ways, so a caller passing a variable may see it changed
        /// when the method returns.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809519)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ViewPagina([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref bool bNascondiPage);

        // Properties
        [System.Runtime.InteropServices.DispIdAttribute(1745027112)]
        public virtual extern bool ShowAnteprimaSelArea { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Read-only short. There is no setter, so the value can only be observed and comes
        /// entirely from the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027111)]
        public virtual extern short GetMinWidthViewer { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Write-only. The property has a setter and no getter, so C# code cannot read the value
        /// back, and any setting made through it can only be observed through its effects.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027110)]
        public virtual extern bool DebugOCX { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Has both accessors, so a value written can be read back from the component. The bool
        /// travels as a COM VARIANT_BOOL in both directions.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027109)]
        public virtual extern bool AttivaLente { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Another write-only bool. Assigning it forwards the value to the component, and reading
        /// it in C# does not compile.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027108)]
        public virtual extern bool LenteEsterna { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Readable and writable bool. Each get and set is a separate call into the component
        /// rather than a cached field.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027107)]
        public virtual extern bool SelAreaAnteprima { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Read-only array property. Every read makes a new call and conversion, so repeated reads
        /// return separate managed arrays rather than one shared instance.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027106)]
        public virtual extern System.Array StreamFile { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Write-only bool, set separately from the readable LockPageMove further down; the two
        /// properties are reached through different dispatch IDs.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027105)]
        public virtual extern bool GestLockPageMove { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Write-only bool, so the current value cannot be queried through this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027104)]
        public virtual extern bool GestZoneDoc { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027103)]
        public virtual extern bool GetsDocVisible { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027102)]
        public virtual extern bool GetsDocEnable { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Readable and writable bool. Unlike the write-only setters around it, this one lets the
        /// caller check the value the component currently reports.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027101)]
        public virtual extern bool LockPageMove { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Write-only, like SelArea, PostIt, Sostituisci, Salva, Stampa, MnuDocCompleti,
        /// MnuDocConProtocollo, Esporta, Ruota and PosFileLocked below. Each one accepts a bool and
        /// gives nothing back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027100)]
        public virtual extern bool Lente { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027099)]
        public virtual extern bool SelArea { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027098)]
        public virtual extern bool PostIt { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027097)]
        public virtual extern bool Sostituisci { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027096)]
        public virtual extern bool Salva { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027095)]
        public virtual extern bool Stampa { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027094)]
        public virtual extern bool MnuDocCompleti { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027093)]
        public virtual extern bool MnuDocConProtocollo { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027092)]
        public virtual extern bool Esporta { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027091)]
        public virtual extern bool Ruota { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027090)]
        public virtual extern bool PosFileLocked { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Write-only shorts, here and in PosHScrollValue: values go to the component but cannot be
        /// read back, and each is limited to the short range.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027089)]
        public virtual extern short PosVScrollValue { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027088)]
        public virtual extern short PosHScrollValue { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Write-only string, converted to a BSTR on each assignment. A null assignment reaches the
        /// component as a null BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027087)]
        public virtual extern string Stampante { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// The total is returned as a 32-bit int, while CurPageDoc, FirstPageDoc and LastPageDoc
        /// below, like GoToPage's page argument, are shorts. Page numbers set or read through those
        /// are therefore bounded by 32767 even though this total uses the wider type.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027086)]
        public virtual extern int NumTotPageDoc { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027085)]
        public virtual extern bool ReadFirstLastPage { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Write-only short. The value sent cannot be queried back through this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027084)]
        public virtual extern short Rotazione { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Readable and writable short. Each access is a separate call to the component, so a value
        /// read right after a set comes from the component and may differ from the value just
        /// written.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027083)]
        public virtual extern short CurPageDoc { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Readable and writable short, with the same 16-bit range as CurPageDoc and LastPageDoc.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027082)]
        public virtual extern short FirstPageDoc { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027081)]
        public virtual extern short LastPageDoc { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Read-only VARIANT returned as object, and MInHeight below works the same way. The
        /// runtime converts the variant into the matching managed type, so check the runtime type
        /// before converting it to a number.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027080)]
        public virtual extern object MinWidth { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027079)]
        public virtual extern object MInHeight { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Write-only property whose type is the TipoVisMenu enum, the same enum used by VisMenu
        /// and LockMenu.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027078)]
        public virtual extern GaldeZo.TipoVisMenu NumQuadrateStart { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Readable and writable TipoVisMenu. The enum crosses as its underlying integer, so a
        /// value the component returns is not guaranteed to match a named member.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027077)]
        public virtual extern GaldeZo.TipoVisMenu VisMenu { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Read-only string, like LastPthImg below. Each read converts a BSTR from the component
        /// into a new managed string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
        public virtual extern string FileName { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027075)]
        public virtual extern string LastPthImg { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Read-only property returning an object from a VARIANT. What it holds depends on the
        /// component, so callers should test for null and inspect its type before use.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        public virtual extern object PDF { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Readable and writable short, like lZoom below. Both accessors call into the component,
        /// which holds the actual value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        public virtual extern short GetStatoZoom { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        public virtual extern short lZoom { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }

        // Event accessors of __ZALVETOPro_Event
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_SetFirstLastPageDoc(__ZALVETOPro_SetFirstLastPageDocEventHandler handler);
        /// <summary>
        /// Each add_ and remove_ pair backs one event of the implemented event interface, and the
        /// runtime rather than managed code here handles the wiring. A handler passed to add_ is
        /// called when the component raises the matching source method, and remove_ must be given a
        /// delegate equal to the one added, or nothing is detached.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_SetFirstLastPageDoc(__ZALVETOPro_SetFirstLastPageDocEventHandler handler);
        /// <summary>
        /// The class declares no C# event members, only these accessor methods. Callers subscribe
        /// either through the implemented event interface, with += on it, or by calling add_ and
        /// remove_ directly with the matching delegate type.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_BeforePageLoad(__ZALVETOPro_BeforePageLoadEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_BeforePageLoad(__ZALVETOPro_BeforePageLoadEventHandler handler);
        /// <summary>
        /// A handler added only after the component has raised this notification is not called for
        /// that earlier occurrence, so subscribe before calling the members whose notifications you
        /// need.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_AfterPageLoad(__ZALVETOPro_AfterPageLoadEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_AfterPageLoad(__ZALVETOPro_AfterPageLoadEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_ZoomViewerChange(__ZALVETOPro_ZoomViewerChangeEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_ZoomViewerChange(__ZALVETOPro_ZoomViewerChangeEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_LastPosFile(__ZALVETOPro_LastPosFileEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_LastPosFile(__ZALVETOPro_LastPosFileEventHandler handler);
        /// <summary>
        /// Subscribing adds to whatever handlers are already attached, so adding the same delegate
        /// twice may lead to it being invoked twice for one notification.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_SalvaDocumento(__ZALVETOPro_SalvaDocumentoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_SalvaDocumento(__ZALVETOPro_SalvaDocumentoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_EsportaDocumento(__ZALVETOPro_EsportaDocumentoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_EsportaDocumento(__ZALVETOPro_EsportaDocumentoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_EsportaPagine(__ZALVETOPro_EsportaPagineEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_EsportaPagine(__ZALVETOPro_EsportaPagineEventHandler handler);
        /// <summary>
        /// These accessors attach to the StampaDocumento event. They are separate from the
        /// StampaDocumento method declared above, which sends a call to the component rather than
        /// receiving one.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_StampaDocumento(__ZALVETOPro_StampaDocumentoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_StampaDocumento(__ZALVETOPro_StampaDocumentoEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_StampaPagine(__ZALVETOPro_StampaPagineEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_StampaPagine(__ZALVETOPro_StampaPagineEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_AfterPrintScreenAreaLente(__ZALVETOPro_AfterPrintScreenAreaLenteEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_AfterPrintScreenAreaLente(__ZALVETOPro_AfterPrintScreenAreaLenteEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_RefreshAnteprimaLente(__ZALVETOPro_RefreshAnteprimaLenteEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_RefreshAnteprimaLente(__ZALVETOPro_RefreshAnteprimaLenteEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_AfterLenteClosed(__ZALVETOPro_AfterLenteClosedEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_AfterLenteClosed(__ZALVETOPro_AfterLenteClosedEventHandler handler);
        /// <summary>
        /// Like the other accessors, this pair needs the delegate type declared for its own event.
        /// Handlers for different events are not interchangeable even when their signatures happen
        /// to match.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_CatturaAreaLenteEsterna(__ZALVETOPro_CatturaAreaLenteEsternaEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_CatturaAreaLenteEsterna(__ZALVETOPro_CatturaAreaLenteEsternaEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_IncrementaZoomLenteEsterna(__ZALVETOPro_IncrementaZoomLenteEsternaEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_IncrementaZoomLenteEsterna(__ZALVETOPro_IncrementaZoomLenteEsternaEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_DecrementaZoomLenteEsterna(__ZALVETOPro_DecrementaZoomLenteEsternaEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_DecrementaZoomLenteEsterna(__ZALVETOPro_DecrementaZoomLenteEsternaEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_AfterProtocolloIvaIsMoved(__ZALVETOPro_AfterProtocolloIvaIsMovedEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_AfterProtocolloIvaIsMoved(__ZALVETOPro_AfterProtocolloIvaIsMovedEventHandler handler);
        /// <summary>
        /// The last pair in the list. Detaching with remove_ ends delivery to that delegate, and
        /// any other handlers still attached keep receiving notifications.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void add_AfterSelAreaDoc(__ZALVETOPro_AfterSelAreaDocEventHandler handler);
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] public virtual extern void remove_AfterSelAreaDoc(__ZALVETOPro_AfterSelAreaDocEventHandler handler);
    }
}
