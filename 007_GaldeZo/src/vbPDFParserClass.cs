namespace GaldeZo {
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport with this GUID makes the runtime obtain the object from COM instead of managed
    /// code, so the class may not contain managed bodies or fields. TypeLibType value 2 is the flag
    /// marking the COM class as creatable, and ClassInterfaceType.None stops the runtime from
    /// generating a class interface, leaving only the implemented interfaces.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("05314D09-8EA7-48FC-8004-083A325132CA")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(2)))]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(ClassInterfaceType.None)]
    public class vbPDFParserClass : _vbPDFParser, vbPDFParser {
        /// <summary>
        /// Each member is extern with InternalCall, so the runtime supplies the call into the COM
        /// object. The DispId must match the number the COM type publishes for the member, or
        /// late-bound callers will reach the wrong member. FileName is passed in and out as a BSTR,
        /// so the caller's variable may hold a different string after the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809362)]
        public virtual extern bool GetInfo([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string FileName);
        
        /// <summary>
        /// All four arguments are passed by reference in both directions, so the caller must supply
        /// variables, and any of them may be replaced by the callee, including the Stream array.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809363)]
        public virtual extern void GetObj([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int ObjID, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Param, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref System.Array Stream, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Filter);

        /// <summary>
        /// SpecialName marks this as a property getter, so languages that support indexed
        /// properties may expose it as PageObj taking a page number. PageNumber is passed by
        /// reference, so the callee can change it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(1745027079)]
        public virtual extern int get_PageObj([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int PageNumber);
        
        /// <summary>
        /// The rectangle is given as two corner points (X1, Y1) and (X2, Y2). The return is
        /// marshalled as a VARIANT, so the object may hold any VARIANT-convertible value, or null
        /// for an empty VARIANT. aVal is passed in and out as well.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809381)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object GetTextFromRect([System.Runtime.InteropServices.InAttribute()] float X1, [System.Runtime.InteropServices.InAttribute()] float Y1, [System.Runtime.InteropServices.InAttribute()] float X2, [System.Runtime.InteropServices.InAttribute()] float Y2, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref System.Array aVal);
        
        /// <summary>
        /// Both arguments are 16-bit shorts passed by value, so callers holding int values must
        /// cast, for example a value of 40000 does not fit.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809382)]
        public virtual extern void AddColonna([System.Runtime.InteropServices.InAttribute()] short Da, [System.Runtime.InteropServices.InAttribute()] short A);
        
        /// <summary>
        /// Only oX1 and oY1 are plain inputs. X1, Y1, X2 and Y2 are passed by reference in and out,
        /// so the callee can write four coordinates back, and the caller must pass variables rather
        /// than literals. The result comes back as a VARIANT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809386)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object GetTextFromPoint([System.Runtime.InteropServices.InAttribute()] float oX1, [System.Runtime.InteropServices.InAttribute()] float oY1, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref float X1, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref float Y1, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref float X2, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref float Y2);
        
        /// <summary>
        /// Stream is marshalled in only, so changes the callee makes to the BSTR are not seen by
        /// the caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809391)]
        public virtual extern void StoreStream([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Stream);
        
        /// <summary>
        /// Takes no arguments and returns nothing, so its effect can only come from state already
        /// held by the same COM instance.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809394)]
        public virtual extern void AnalizzaStream();
        
        /// <summary>
        /// Size has OptionalAttribute with no default, so a C# caller that omits it passes 0f.
        /// Omitted Style and Encoding are filled in at the call site with pdfNormal and
        /// pdfWinAnsiEncoding.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809399)]
        public virtual extern void SetFont([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FontFamily, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] float Size, [System.Runtime.InteropServices.InAttribute()] pdfFontStyle Style = pdfFontStyle.pdfNormal, [System.Runtime.InteropServices.InAttribute()] pdfEncoding Encoding = pdfEncoding.pdfWinAnsiEncoding);
        
        /// <summary>
        /// Points is passed by value as a single-precision float.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809400)]
        public virtual extern void SetFontSize([System.Runtime.InteropServices.InAttribute()] float Points);
        
        /// <summary>
        /// UserWidth and UserHeight are optional with no default, so omitting them passes 0f for
        /// each.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809401)]
        public virtual extern void SetPaperSize([System.Runtime.InteropServices.InAttribute()] pdfPaperSize PaperSize, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] float UserWidth, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] float UserHeight);
        
        /// <summary>
        /// An omitted UserFactor is compiled into the caller as 1f.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809402)]
        public virtual extern void SetScale([System.Runtime.InteropServices.InAttribute()] pdfScaleMode ScaleMode, [System.Runtime.InteropServices.InAttribute()] float UserFactor = 1f);
        
        /// <summary>
        /// Has no parameters, so the height it returns depends only on state held by the COM
        /// instance.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809403)]
        public virtual extern float TextHeight();
        
        /// <summary>
        /// Phrase is passed in only as a BSTR, and the length comes back as a float.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809404)]
        public virtual extern float TextLength([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Phrase);
        
        /// <summary>
        /// ByteArray is passed by reference in and out, so the callee may replace or change the
        /// caller's array, and the string result is returned as a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809428)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string zzFromFlateDecode([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref System.Array ByteArray);
        
        /// <summary>
        /// All three arguments are passed by reference, so the caller must hold each in a variable,
        /// and CompressionQuality as a byte can only range from 0 to 255.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809453)]
        public virtual extern void zzToFlateDecode([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref System.Array ByteArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int BufCount, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref byte CompressionQuality);
        
        /// <summary>
        /// Has no arguments or result, and acts only on the COM instance's own state.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809459)]
        public virtual extern void EndAll();
        
        /// <summary>
        /// Like EndAll, takes no arguments and returns nothing.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809460)]
        public virtual extern void StartAll();
        
        /// <summary>
        /// Has no arguments, so whatever it removes is held inside the COM instance.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809461)]
        public virtual extern void BatchDelAreas();
        
        /// <summary>
        /// nFile is passed in only, and the outcome is reported as a bool.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809462)]
        public virtual extern bool BatchScanStart([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string nFile);
        
        /// <summary>
        /// Takes no arguments and acts on state held by the COM instance.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809463)]
        public virtual extern void BatchScanEnd();
        
        /// <summary>
        /// Indice is a 16-bit short, and the result is a VARIANT, the same marshalled type that
        /// BatchAddRect accepts for its Tag.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809464)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object BatchGetTag([System.Runtime.InteropServices.InAttribute()] short Indice);
        
        /// <summary>
        /// Testo is passed in and out as a BSTR, so the text is delivered through the caller's
        /// variable while the bool is the return value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809465)]
        public virtual extern bool BatchGetText([System.Runtime.InteropServices.InAttribute()] short Indice, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Testo);
        
        /// <summary>
        /// aVal is passed by reference, so the caller's array may be replaced, and the bool is
        /// returned separately.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809466)]
        public virtual extern bool BatchGetMatrix([System.Runtime.InteropServices.InAttribute()] short Indice, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref System.Array aVal);

        /// <summary>
        /// Page is a 32-bit int, wider than the short index used by the other batch getters.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809467)]
        public virtual extern bool BacthScanPage([System.Runtime.InteropServices.InAttribute()] int Page);
        
        /// <summary>
        /// Tag is marshalled as a VARIANT, so any VARIANT-convertible value can be passed, with
        /// null going across as an empty VARIANT. The rectangle is given by the corners (X1, Y1)
        /// and (X2, Y2).
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809468)]
        public virtual extern bool BatchAddRect([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Tag, [System.Runtime.InteropServices.InAttribute()] float X1, [System.Runtime.InteropServices.InAttribute()] float Y1, [System.Runtime.InteropServices.InAttribute()] float X2, [System.Runtime.InteropServices.InAttribute()] float Y2);
        
        /// <summary>
        /// Omitted arguments are compiled into the caller as Start true and IsContent false, and
        /// StartObj is passed by value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809469)]
        public virtual extern void ScanTree([System.Runtime.InteropServices.InAttribute()] int StartObj, [System.Runtime.InteropServices.InAttribute()] bool Start = true, [System.Runtime.InteropServices.InAttribute()] bool IsContent = false);
    }
}
