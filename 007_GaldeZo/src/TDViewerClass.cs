/*
 * Wraps a COM object for use from managed code. The class holds no managed logic: every method,
 * property accessor and event accessor is an extern InternalCall that the runtime forwards to the
 * COM object created from the class Guid. Data goes into the object through parameters marshaled
 * as BSTR strings, SAFEARRAYs, VARIANTs, interface pointers or plain numbers. Many parameters are
 * ref with [In][Out], so whatever the COM side leaves in them is copied back into the caller's
 * variables. Data comes back out through those ref parameters, return values and the properties.
 * Events travel the other way, from the COM object to handlers registered through the add_
 * accessors at the end.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace GaldeZo
{
    /// <summary>
    /// Because of ComImport and the Guid, `new TDViewerClass()` asks COM to create the object
    /// registered under that CLSID, and creation throws a COMException when nothing is registered
    /// there. With ClassInterfaceType.None no class interface is exposed, so calls reach the object
    /// through the implemented _TDViewer and TDViewer interfaces. ComSourceInterfaces names
    /// __TDViewer as the outgoing interface, and the add_/remove_ accessors depend on that to
    /// receive events. The FControl type-library flag marks the type as a control.
    /// </summary>
    [ComImport]
    [ComSourceInterfaces(typeof(__TDViewer))]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("760484A9-C58A-4577-ADC4-DE21813F53F1")]
    [TypeLibType(TypeLibTypeFlags.FControl)]
    public class TDViewerClass : _TDViewer, TDViewer, __TDViewer_Event
    {
        /// <summary>
        /// Each DispId must equal the identifier the COM type assigns to that member, because
        /// late-bound IDispatch calls are matched by this number. If one is changed, the call
        /// reaches a different member or fails. Methods use the 1610809xxx range and properties the
        /// 1745027xxx range.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809394)]
        public virtual extern void AggiornaCursorViewer();

        /// <summary>
        /// FileName is marshaled as a BSTR, and PaginaL is passed by value with a default of 0.
        /// OnlyInfo is passed by reference, so after the call the caller's variable holds whatever
        /// the COM side wrote, even though it starts as false by default. The bool result is the
        /// COM method's return value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809407)]
        public virtual extern bool LoadPDF(
            [In][MarshalAs(UnmanagedType.BStr)] string FileName,
            [Optional][In][DefaultParameterValue((short)0)] short PaginaL,
            [Optional][In][Out][DefaultParameterValue(false)] ref bool OnlyInfo);

        /// <summary>
        /// The signature matches LoadPDF except that oFileStream is inserted as the second
        /// parameter. Positional calls ported from LoadPDF therefore need that extra argument
        /// before PaginaL. The Array is marshaled as a SAFEARRAY in both directions, so the
        /// caller's reference may point to a different array afterwards.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809408)]
        public virtual extern bool LoadStreamPDF(
            [In][MarshalAs(UnmanagedType.BStr)] string FileName,
            [In][Out] ref Array oFileStream,
            [Optional][In][DefaultParameterValue((short)0)] short PaginaL,
            [Optional][In][Out][DefaultParameterValue(false)] ref bool OnlyInfo);

        /// <summary>
        /// iNumPage is a short, which limits page numbers to 32767. Because it is ref, the caller
        /// must pass a variable rather than a literal, and that variable receives any value written
        /// back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809409)]
        public virtual extern bool GoToPage(
            [In][Out] ref short iNumPage);

        /// <summary>
        /// NotLoaded is an optional ref bool defaulting to false. Any change the COM side makes to
        /// it is copied back to the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809411)]
        public virtual extern void Bitmap_Clear(
            [Optional][In][Out][DefaultParameterValue(false)] ref bool NotLoaded);

        /// <summary>
        /// The printer name travels as a BSTR. Success is reported only through the bool result,
        /// because no parameter is written back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809413)]
        public virtual extern bool PrintToPrinter(
            [In][MarshalAs(UnmanagedType.BStr)] string pName);

        /// <summary>
        /// When iNumPagPrint is omitted it defaults to -1, not to 0 or 1. As a ref short, any value
        /// written by the COM side returns to the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809414)]
        public virtual extern bool PrintWithDialog(
            [Optional][In][Out][DefaultParameterValue((short)-1)] ref short iNumPagPrint);

        /// <summary>
        /// Takes no arguments and returns nothing, so any effect can only be observed through later
        /// property reads or repaint.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809415)]
        public virtual extern void AutoContrasto();

        /// <summary>
        /// senso is passed by value, so nothing comes back. The set-only Rotazione property further
        /// down is a separate member with its own DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809417)]
        public virtual extern void Rotate(
            [In] short senso);

        /// <summary>
        /// The picture is passed as a COM interface pointer to stdole.StdPicture, so the caller
        /// needs a StdPicture instance rather than a managed Image.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809418)]
        public virtual extern void CopyBitmap(
            [In][MarshalAs(UnmanagedType.Interface)] stdole.StdPicture nV);

        /// <summary>
        /// Another argument-free member with no result. Like AutoContrasto it reports nothing back
        /// to the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809419)]
        public virtual extern void ForceRepaint();

        /// <summary>
        /// Fattore is a by-value short defaulting to 100, so `DoZoom()` with no argument passes
        /// 100. The Zoom property, by contrast, is typed as object (VARIANT).
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809421)]
        public virtual extern bool DoZoom(
            [Optional][In][DefaultParameterValue((short)100)] short Fattore);

        /// <summary>
        /// iH goes in and comes back by reference, so a literal cannot be passed. SetVScroll
        /// follows the same pattern for the other axis.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809429)]
        public virtual extern void SetHScroll(
            [In][Out] ref short iH);

        /// <summary>
        /// Same shape as SetHScroll: a single ref short whose final value is copied back to the
        /// caller's variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809430)]
        public virtual extern void SetVScroll(
            [In][Out] ref short iV);

        /// <summary>
        /// Both parameters are optional ref values, defaulting to 0 for iIncZoom and false for
        /// bForzaRefresh. Whatever the COM side writes to them is copied back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809441)]
        public virtual extern void AggiornaLenteBackground(
            [Optional][In][Out][DefaultParameterValue((short)0)] ref short iIncZoom,
            [Optional][In][Out][DefaultParameterValue(false)] ref bool bForzaRefresh);

        /// <summary>
        /// Takes seven ref shorts in a fixed order: form left/top, viewer left/top, viewer
        /// height/width, then zoom. All share one type, so swapping two of them, for example height
        /// and width, still compiles. Named arguments guard against that mix-up.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809443)]
        public virtual extern void StartViewSelAreaBackground(
            [In][Out] ref short iLeftForm,
            [In][Out] ref short iTopForm,
            [In][Out] ref short iLeftViewer,
            [In][Out] ref short iTopViewer,
            [In][Out] ref short iHeightViewer,
            [In][Out] ref short iWidthViewer,
            [In][Out] ref short iZoomViewer);

        /// <summary>
        /// Uses the same seven ref shorts, in the same order, as StartViewSelAreaBackground. Since
        /// all are [In][Out], the caller's variables hold the COM side's values after the call,
        /// alongside the bool result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809444)]
        public virtual extern bool GetInfoViewSelArea(
            [In][Out] ref short iLeftForm,
            [In][Out] ref short iTopForm,
            [In][Out] ref short iLeftViewer,
            [In][Out] ref short iTopViewer,
            [In][Out] ref short iHeightViewer,
            [In][Out] ref short iWidthViewer,
            [In][Out] ref short iZoomViewer);

        /// <summary>
        /// The result is marshaled as an IDispatch pointer and arrives as a plain object. Callers
        /// must cast it to a known COM interface or use late binding (dynamic) to use it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809445)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object GetImg();

        /// <summary>
        /// oHwnd and the result follow the int-handle and VARIANT pattern. The window handle
        /// travels as a 32-bit int and OutFName as a BSTR. The VARIANT return can hold any VARIANT
        /// type, so callers should check the runtime type before converting it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809446)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object DoScansione(
            [In] int oHwnd,
            [In][MarshalAs(UnmanagedType.BStr)] string OutFName);

        /// <summary>
        /// Takes a window handle as an int and returns a VARIANT. As with DoScansione, inspect the
        /// returned object's type before using it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809447)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object TwainSelect(
            [In] int hHwnd);

        /// <summary>
        /// Width and height are by-value shorts, which limits each to the range -32768..32767.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809448)]
        public virtual extern void Size(
            [In] short w,
            [In] short h);

        /// <summary>
        /// A parameterless bool query. It is a separate member from TwainSelect and DoScansione,
        /// with its own DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809449)]
        public virtual extern bool IsTwainOk();

        /// <summary>
        /// shDC is a device-context handle passed as an int, followed by four int values for the
        /// print rectangle (left, top, width, height). Because all five are int, passing them in
        /// the wrong order still compiles.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809450)]
        public virtual extern void Render(
            [In] int shDC,
            [In] int PrintLeft,
            [In] int PrintTop,
            [In] int PrintWidth,
            [In] int PrintHeight);

        /// <summary>
        /// Returns a device-context handle as a 32-bit int, the same representation Render and
        /// CreateMyFont accept for their DC parameters.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809451)]
        public virtual extern int GetBitmapDC();

        /// <summary>
        /// Pth travels as a BSTR and TipoImmagine as a by-value short. The TipoFileToSave property
        /// is a separate, set-only member.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809452)]
        public virtual extern void SaveImg(
            [In][MarshalAs(UnmanagedType.BStr)] string Pth,
            [In] short TipoImmagine);

        /// <summary>
        /// No arguments and no result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809453)]
        public virtual extern void FitToWindow();

        /// <summary>
        /// The four float values are passed by value. DrawRectangleEX further down has an identical
        /// signature but a different DispId, so the two calls reach distinct COM members.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809455)]
        public virtual extern void DrawRectangle(
            [In] float lx,
            [In] float ly,
            [In] float lWidth,
            [In] float lHeight);

        /// <summary>
        /// Every parameter is passed by value and the method returns void, so nothing comes back to
        /// the caller from this call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809456)]
        public virtual extern void GetFileInfo(
            [In][MarshalAs(UnmanagedType.BStr)] string fN,
            [In] int maxP,
            [In] int nP);

        /// <summary>
        /// Riga and Colonna are shorts, cosa is a BSTR and Colore is a 32-bit int, all passed by
        /// value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809458)]
        public virtual extern void DrawX(
            [In] short Riga,
            [In] short Colonna,
            [In][MarshalAs(UnmanagedType.BStr)] string cosa,
            [In] int Colore);

        /// <summary>
        /// xDC is an int handle, while nSize and nDegrees are ref, so their final values are copied
        /// back. The int result is returned separately from those two parameters.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809459)]
        public virtual extern int CreateMyFont(
            [In] int xDC,
            [In][Out] ref short nSize,
            [In][Out] ref int nDegrees);

        /// <summary>
        /// Reset uses C# optional-parameter syntax instead of DefaultParameterValue. Callers can
        /// still omit it, and false is then passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809470)]
        public virtual extern void SpostaRighello(
            [In] double Passo,
            [In] bool Reset = false);

        /// <summary>
        /// vVetCategoie is marshaled as a ref VARIANT, so any value can be wrapped on the way in.
        /// The object the caller holds afterwards can be of a different type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809472)]
        public virtual extern bool LoadCategorie(
            [In][Out][MarshalAs(UnmanagedType.Struct)] ref object vVetCategoie);

        /// <summary>
        /// vDictionary is a ref SAFEARRAY, so the caller's array reference can be replaced by the
        /// COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809473)]
        public virtual extern bool LoadDictionaryPostIt(
            [In][Out] ref Array vDictionary);

        /// <summary>
        /// Unlike AddPostIt and AddPostItBackground, this takes no arguments, so every value comes
        /// from the COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809474)]
        public virtual extern bool AddNewPostIt();

        /// <summary>
        /// Has sixteen optional ref parameters. With all of them omitted the values passed are page
        /// -1, empty name and text, position 25,25, size 220 by 130, sOpen and sMaximized states,
        /// category 1, no reminder and an empty password. Every one is [In][Out], so passed
        /// variables may come back changed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809475)]
        public virtual extern bool AddPostItBackground(
            [Optional][In][Out][DefaultParameterValue((short)(-1))] ref short iPagina,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sNome,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sTesto,
            [Optional][In][Out][DefaultParameterValue((short)25)] ref short iLeft,
            [Optional][In][Out][DefaultParameterValue((short)25)] ref short iTop,
            [Optional][In][Out][DefaultParameterValue((short)220)] ref short iWidth,
            [Optional][In][Out][DefaultParameterValue((short)130)] ref short iHeight,
            [Optional][In][Out][DefaultParameterValue(StatoAnnotation.sOpen)] ref StatoAnnotation oOpenClose,
            [Optional][In][Out][DefaultParameterValue(StatoAnnotation.sMaximized)] ref StatoAnnotation oMinMax,
            [Optional][In][Out][DefaultParameterValue((short)1)] ref short iIDCategoria,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sFont,
            [Optional][In][Out][DefaultParameterValue(false)] ref bool bPromemoria,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sData,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sOra,
            [Optional][In][Out][DefaultParameterValue(false)] ref bool block,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sPassword);

        /// <summary>
        /// The parameters are the same sixteen, in the same order, as in AddPostItBackground. The
        /// only difference in defaults is iHeight, which is 75 here instead of 130. Switching
        /// between the two methods with defaults therefore changes the default height from 130 to
        /// 75.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809476)]
        public virtual extern bool AddPostIt(
            [Optional][In][Out][DefaultParameterValue((short)(-1))] ref short iPagina,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sNome,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sTesto,
            [Optional][In][Out][DefaultParameterValue((short)25)] ref short iLeft,
            [Optional][In][Out][DefaultParameterValue((short)25)] ref short iTop,
            [Optional][In][Out][DefaultParameterValue((short)220)] ref short iWidth,
            [Optional][In][Out][DefaultParameterValue((short)75)] ref short iHeight,
            [Optional][In][Out][DefaultParameterValue(StatoAnnotation.sOpen)] ref StatoAnnotation oOpenClose,
            [Optional][In][Out][DefaultParameterValue(StatoAnnotation.sMaximized)] ref StatoAnnotation oMinMax,
            [Optional][In][Out][DefaultParameterValue((short)1)] ref short iIDCategoria,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sFont,
            [Optional][In][Out][DefaultParameterValue(false)] ref bool bPromemoria,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sData,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sOra,
            [Optional][In][Out][DefaultParameterValue(false)] ref bool block,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sPassword);

        /// <summary>
        /// No arguments. Which item it acts on is decided on the COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809478)]
        public virtual extern void EliminaPostIt();

        /// <summary>
        /// bVisible is a ref bool, so a variable is required and its final value is copied back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809484)]
        public virtual extern void NascondiVisualizzaPostIt(
            [In][Out] ref bool bVisible);

        /// <summary>
        /// CollPostItFile is marshaled as a ref interface pointer to VBA.Collection. After the call
        /// the caller holds whatever collection reference the COM side leaves there.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809485)]
        public virtual extern bool GetPostItFile(
            [In][Out][MarshalAs(UnmanagedType.Interface)] ref VBA.Collection CollPostItFile);

        /// <summary>
        /// vVetPostIt is a ref SAFEARRAY. The same pattern is used for the ProtIva array in
        /// GetVettoreProtIva.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809486)]
        public virtual extern bool GetVettorePostItFile(
            [In][Out] ref Array vVetPostIt);

        /// <summary>
        /// Like GetVettorePostItFile, the array reference can be replaced, and success comes back
        /// through the bool result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809487)]
        public virtual extern bool GetVettoreProtIva(
            [In][Out] ref Array vVetProtIva);

        /// <summary>
        /// No parameters and no result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809489)]
        public virtual extern void MinimizzaPostIt();

        /// <summary>
        /// iIndex is a ref short, so it needs a variable and receives any value written back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809506)]
        public virtual extern void OpenPostIt(
            [In][Out] ref short iIndex);

        /// <summary>
        /// Passo is a by-value double. SpostaRighello and SpostaProtIva take the same type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809512)]
        public virtual extern void SpostaPostIt(
            [In] double Passo);

        /// <summary>
        /// Has ten optional ref parameters. The defaults are an empty sProtocollo, "Arial" at size
        /// 14, empty extra data in "Arial" at size 10, position 10,10, page -1 and configuration
        /// "G". Unlike AddProtocolloIVA, it has no colour parameters.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809514)]
        public virtual extern bool AddProtocolloIVABackground(
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sProtocollo,
            [Optional][In][Out][DefaultParameterValue("Arial")][MarshalAs(UnmanagedType.BStr)] ref string sFontProt,
            [Optional][In][Out][DefaultParameterValue((short)14)] ref short iSizeProt,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sDatiAggiuntivi,
            [Optional][In][Out][DefaultParameterValue("Arial")][MarshalAs(UnmanagedType.BStr)] ref string sFontDatiAgg,
            [Optional][In][Out][DefaultParameterValue((short)10)] ref short iSizeDatiAgg,
            [Optional][In][Out][DefaultParameterValue((short)10)] ref short iLeft,
            [Optional][In][Out][DefaultParameterValue((short)10)] ref short iTop,
            [Optional][In][Out][DefaultParameterValue((short)(-1))] ref short iPagina,
            [Optional][In][Out][DefaultParameterValue("G")][MarshalAs(UnmanagedType.BStr)] ref string sTipoConfig);

        /// <summary>
        /// Two ref int colour parameters, defaulting to 0 and 16777215, sit between iSizeDatiAgg
        /// and iLeft. A positional call copied from AddProtocolloIVABackground would therefore put
        /// a short variable where a ref int is expected, and it fails to compile rather than
        /// shifting silently.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809515)]
        public virtual extern bool AddProtocolloIVA(
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sProtocollo,
            [Optional][In][Out][DefaultParameterValue("Arial")][MarshalAs(UnmanagedType.BStr)] ref string sFontProt,
            [Optional][In][Out][DefaultParameterValue((short)14)] ref short iSizeProt,
            [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string sDatiAggiuntivi,
            [Optional][In][Out][DefaultParameterValue("Arial")][MarshalAs(UnmanagedType.BStr)] ref string sFontDatiAgg,
            [Optional][In][Out][DefaultParameterValue((short)10)] ref short iSizeDatiAgg,
            [Optional][In][Out][DefaultParameterValue(0)] ref int oColorFont,
            [Optional][In][Out][DefaultParameterValue(16777215)] ref int oColorBackground,
            [Optional][In][Out][DefaultParameterValue((short)10)] ref short iLeft,
            [Optional][In][Out][DefaultParameterValue((short)10)] ref short iTop,
            [Optional][In][Out][DefaultParameterValue((short)(-1))] ref short iPagina,
            [Optional][In][Out][DefaultParameterValue("G")][MarshalAs(UnmanagedType.BStr)] ref string sTipoConfig);

        /// <summary>
        /// No arguments. It is a separate member from EliminaProtIVA, with its own DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809517)]
        public virtual extern void CancellaProtIVA();

        /// <summary>
        /// No arguments and no result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809519)]
        public virtual extern void EliminaProtIVA();

        /// <summary>
        /// ProtIvaFile is marshaled as a ref IDispatch pointer. The caller receives a late-bound
        /// object that must be cast or used dynamically.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809521)]
        public virtual extern bool GetProtIvaFile(
            [In][Out][MarshalAs(UnmanagedType.IDispatch)] ref object ProtIvaFile);

        /// <summary>
        /// Passo is a by-value double, following the pattern of SpostaPostIt.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809528)]
        public virtual extern void SpostaProtIva(
            [In] double Passo);

        /// <summary>
        /// All five shorts are [In][Out], so after the call the caller's variables hold the page,
        /// angle and lens position and width as left by the COM side. The bool result is separate
        /// from them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809531)]
        public virtual extern bool GetInfoLente(
            [In][Out] ref short iCurrentPage,
            [In][Out] ref short iAngleRotate,
            [In][Out] ref short iLenteLeft,
            [In][Out] ref short iLenteTop,
            [In][Out] ref short iLenteWidth);

        /// <summary>
        /// Same parameter list as DrawRectangle but a distinct DispId, so the two are not
        /// interchangeable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809532)]
        public virtual extern void DrawRectangleEX(
            [In] float lx,
            [In] float ly,
            [In] float lWidth,
            [In] float lHeight);

        // Properties
        [DispId(1745027119)]
        public virtual extern object ObjViewer { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// The window handle is exposed as a 32-bit int. GetHWND further down is a separate
        /// read-only property with another DispId.
        /// </summary>
        [DispId(1745027118)]
        public virtual extern int hWnd { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Read-only property returning a SAFEARRAY as System.Array. The element type is set by the
        /// COM side.
        /// </summary>
        [DispId(1745027117)]
        public virtual extern System.Array StreamFile { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// A read/write bool. Both accessors are extern and forward to the COM object.
        /// </summary>
        [DispId(1745027116)]
        public virtual extern bool LenteEsterna { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// TopForm and the viewer position, size and Zoom properties below are typed object
        /// (VARIANT), while the matching parameters of StartViewSelAreaBackground are short. A
        /// value read here is boxed with whatever type the COM side chose, so it should be
        /// converted (for example with Convert.ToInt16) rather than cast directly.
        /// </summary>
        [DispId(1745027115)]
        public virtual extern object TopForm { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027114)]
        public virtual extern object LeftForm { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027113)]
        public virtual extern object LeftViewer { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027112)]
        public virtual extern object TopViewer { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027111)]
        public virtual extern object WidthViewer { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027110)]
        public virtual extern object HeightViewer { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027109)]
        public virtual extern object Zoom { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Read-only short, unlike Zoom, which is a read/write VARIANT.
        /// </summary>
        [DispId(1745027108)]
        public virtual extern short ZoomLente { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(1745027107)]
        public virtual extern bool SelAreaAnteprima { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027106)]
        public virtual extern bool ShowAnteprimaSelArea { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Read-only, so callers can query this state but cannot set it through this property.
        /// </summary>
        [DispId(1745027105)]
        public virtual extern bool ProtIVAIsActive { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(1745027103)]
        public virtual extern bool AttivaLente { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027102)]
        public virtual extern short PagPerFoglio { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Set-only, so a value written here cannot be read back through the wrapper.
        /// </summary>
        [DispId(1745027101)]
        public virtual extern int SettaParent { [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Read/write int, separate from both Zoom and ZoomLente.
        /// </summary>
        [DispId(1745027100)]
        public virtual extern int PaintZoomFactor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027099)]
        public virtual extern int ScaleWidth { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(1745027098)]
        public virtual extern int ScaleHeight { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(1745027097)]
        public virtual extern int InfoHeight { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(1745027096)]
        public virtual extern int InfoWidth { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// VScrollInfo and HScrollInfo return VARIANTs whose runtime type must be checked before
        /// use.
        /// </summary>
        [DispId(1745027095)]
        public virtual extern object VScrollInfo { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(1745027094)]
        public virtual extern object HScrollInfo { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Read-only int handle, distinct from hWnd through its own DispId.
        /// </summary>
        [DispId(1745027093)]
        public virtual extern int GetHWND { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Returns a device-context handle as an int, like GetBitmapDC.
        /// </summary>
        [DispId(1745027092)]
        public virtual extern int GetClientDC { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Read-only float dimensions. BitmapWidth and BitmapHeight below are separate members.
        /// </summary>
        [DispId(1745027091)]
        public virtual extern float SrcWidth { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(1745027090)]
        public virtual extern float SrcHeight { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Read-only short, so page counts above 32767 cannot be represented.
        /// </summary>
        [DispId(1745027089)]
        public virtual extern short TotPagine { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Read/write short. Setting it is a separate COM call from GoToPage, which takes a ref
        /// short.
        /// </summary>
        [DispId(1745027088)]
        public virtual extern short Pagina { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027087)]
        public virtual extern bool UsaPanning { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027086)]
        public virtual extern bool UsaGriglia { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Read-only string, marshaled as a BSTR by default.
        /// </summary>
        [DispId(1745027085)]
        public virtual extern string getFName { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Has both a getter and a setter and is typed short.
        /// </summary>
        [DispId(1745027084)]
        public virtual extern short GetTIFF { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027083)]
        public virtual extern object GetPicture { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(1745027082)]
        public virtual extern float BitmapWidth { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(1745027081)]
        public virtual extern float BitmapHeight { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Set-only short. Rotation written here cannot be read back through this property.
        /// </summary>
        [DispId(1745027080)]
        public virtual extern short Rotazione { [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Set-only VARIANT. Any value type can be boxed into it.
        /// </summary>
        [DispId(1745027079)]
        public virtual extern object TipoFileToSave { [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027078)]
        public virtual extern short BitmapBits { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Set-only VARIANT with no getter.
        /// </summary>
        [DispId(1745027077)]
        public virtual extern object MousePointer { [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Read/write short.
        /// </summary>
        [DispId(1745027076)]
        public virtual extern short BitmapListIndex { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Read-only VARIANT, a separate member from the Bitmap_Clear method.
        /// </summary>
        [DispId(1745027075)]
        public virtual extern object Bitmap_ { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Read/write bool, with both accessors forwarded to the COM object.
        /// </summary>
        [DispId(1745027074)]
        public virtual extern bool AttivaRighello { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// GetMaxItemPostIt and GetMaxItemProtIva are read-only shorts.
        /// </summary>
        [DispId(1745027073)]
        public virtual extern short GetMaxItemPostIt { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(1745027072)]
        public virtual extern short GetMaxItemProtIva { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        // Event accessors of __TDViewer_Event
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void add_MouseMove(__TDViewer_MouseMoveEventHandler handler);
        /// <summary>
        /// Each remove_ accessor undoes the matching add_. To unsubscribe, pass the same delegate
        /// instance that was added.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void remove_MouseMove(__TDViewer_MouseMoveEventHandler handler);
        /// <summary>
        /// MouseDown and MouseUp handlers register the same way as MouseMove: through an add_
        /// accessor, with removal through the paired remove_.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void add_MouseDown(__TDViewer_MouseDownEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void remove_MouseDown(__TDViewer_MouseDownEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void add_MouseUp(__TDViewer_MouseUpEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void remove_MouseUp(__TDViewer_MouseUpEventHandler handler);
        /// <summary>
        /// Each event has its own __TDViewer_…EventHandler delegate type. A handler has to match
        /// that delegate's signature to be passed here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void add_RigaColonna(__TDViewer_RigaColonnaEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void remove_RigaColonna(__TDViewer_RigaColonnaEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void add_AnnotationMove(__TDViewer_AnnotationMoveEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void remove_AnnotationMove(__TDViewer_AnnotationMoveEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void add_PostItModificato(__TDViewer_PostItModificatoEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void remove_PostItModificato(__TDViewer_PostItModificatoEventHandler handler);
        /// <summary>
        /// PDFPageChange and the events below follow the same add/remove pairing. Handlers are
        /// invoked by the COM object through the __TDViewer source interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void add_PDFPageChange(__TDViewer_PDFPageChangeEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void remove_PDFPageChange(__TDViewer_PDFPageChangeEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void add_AfterPageRotate(__TDViewer_AfterPageRotateEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void remove_AfterPageRotate(__TDViewer_AfterPageRotateEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void add_SelAreaStop(__TDViewer_SelAreaStopEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void remove_SelAreaStop(__TDViewer_SelAreaStopEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void add_RefreshAnteprimaLente(__TDViewer_RefreshAnteprimaLenteEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void remove_RefreshAnteprimaLente(__TDViewer_RefreshAnteprimaLenteEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void add_AfterLenteClosed(__TDViewer_AfterLenteClosedEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void remove_AfterLenteClosed(__TDViewer_AfterLenteClosedEventHandler handler);
        /// <summary>
        /// This add/remove pair for AfterProtocolloIvaIsMoved closes the class's event accessors.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void add_AfterProtocolloIvaIsMoved(__TDViewer_AfterProtocolloIvaIsMovedEventHandler handler);
        [MethodImpl(MethodImplOptions.InternalCall)] public virtual extern void remove_AfterProtocolloIvaIsMoved(__TDViewer_AfterProtocolloIvaIsMovedEventHandler handler);
    }
}
