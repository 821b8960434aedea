/*
 * Declares the managed view of a dual COM interface whose members are implemented by a native PDF
 * object. By name, the members cover file and object access, text lookup by rectangle or point,
 * font, paper and scale settings, Flate conversion of byte arrays, and a batch scan of areas. No
 * member has a managed body; COM interop marshals each call to the native object. Several
 * parameters use the enums declared alongside. The interface itself enforces no call order, so
 * pairs such as StartAll and EndAll, or BatchScanStart and BatchScanEnd, are sequenced only by the
 * native side.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport means the type has no managed implementation, and the Guid is the interface ID
    /// used to obtain it from the COM object. Because the interface is dual, its members must stay
    /// in this order to line up with the native vtable. Reordering members or inserting one would
    /// call the wrong slot.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("8DD288F8-462B-4963-984E-34C14014C9CB")]
    public interface _vbPDFParser
    {
        /// <summary>
        /// Every DispId must match the number in the component's type library, because late-bound
        /// callers invoke members by that number rather than by name.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030012)]
        bool GetInfo([In, Out, MarshalAs(UnmanagedType.BStr)] ref string FileName);
        /// <summary>
        /// All four arguments are passed both in and out, so after the call the caller's variables,
        /// including the Array marshaled as a SAFEARRAY, can hold new values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030013)]
        void GetObj([In, Out] ref int ObjID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string Param, [In, Out] ref Array Stream, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string Filter);
        /// <summary>
        /// SpecialName marks this as the getter accessor of a property PageObj, exposed here as a
        /// plain method that takes the page number by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030007)]
        int get_PageObj([In, Out] ref int PageNumber);
        /// <summary>
        /// The return value comes back as a VARIANT and is unboxed to whatever managed type the
        /// native side placed in it.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030025)]
        object GetTextFromRect([In] float X1, [In] float Y1, [In] float X2, [In] float Y2, [In, Out] ref Array aVal);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030026)]
        void AddColonna([In] short Da, [In] short A);
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003002a)]
        object GetTextFromPoint([In] float oX1, [In] float oY1, [In, Out] ref float X1, [In, Out] ref float Y1, [In, Out] ref float X2, [In, Out] ref float Y2);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003002f)]
        void StoreStream([In, MarshalAs(UnmanagedType.BStr)] string Stream);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030032)]
        void AnalizzaStream();
        /// <summary>
        /// Size is optional with no declared default. When a caller leaves them out, Style and
        /// Encoding default to the zero members pdfNormal and pdfWinAnsiEncoding.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030037)]
        void SetFont([In, MarshalAs(UnmanagedType.BStr)] string FontFamily, [Optional, In] float Size, [In] pdfFontStyle Style = pdfFontStyle.pdfNormal, [In] pdfEncoding Encoding = pdfEncoding.pdfWinAnsiEncoding);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030038)]
        void SetFontSize([In] float Points);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030039)]
        void SetPaperSize([In] pdfPaperSize PaperSize, [Optional, In] float UserWidth, [Optional, In] float UserHeight);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003003a)]
        void SetScale([In] pdfScaleMode ScaleMode, [In] float UserFactor = 1);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003003b)]
        float TextHeight();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003003c)]
        float TextLength([In, MarshalAs(UnmanagedType.BStr)] string Phrase);
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030054)]
        string zzFromFlateDecode([In, Out] ref Array ByteArray);
        /// <summary>
        /// ByteArray, BufCount and CompressionQuality are all passed by reference, so the native
        /// side may rewrite any of them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003006d)]
        void zzToFlateDecode([In, Out] ref Array ByteArray, [In, Out] ref int BufCount, [In, Out] ref byte CompressionQuality);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030073)]
        void EndAll();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030074)]
        void StartAll();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030075)]
        void BatchDelAreas();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030076)]
        bool BatchScanStart([In, MarshalAs(UnmanagedType.BStr)] string nFile);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030077)]
        void BatchScanEnd();
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030078)]
        object BatchGetTag([In] short Indice);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030079)]
        bool BatchGetText([In] short Indice, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string Testo);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003007a)]
        bool BatchGetMatrix([In] short Indice, [In, Out] ref Array aVal);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003007b)]
        bool BacthScanPage([In] int Page);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003007c)]
        bool BatchAddRect([In, MarshalAs(UnmanagedType.Struct)] object Tag, [In] float X1, [In] float Y1, [In] float X2, [In] float Y2);
        /// <summary>
        /// Omitting the last two arguments calls ScanTree with Start true and IsContent false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003007d)]
        void ScanTree([In] int StartObj, [In] bool Start = true, [In] bool IsContent = false);
    }
}
