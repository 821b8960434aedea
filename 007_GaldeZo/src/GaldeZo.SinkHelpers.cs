/*
 * Three sealed classes implement the interfaces __TDViewerArea, __TelsaVo and __ZALVETOPro, and
 * each interface method is passed on to a public delegate field of matching name. When a method is
 * called, it checks its own delegate field and, if one is set, invokes it with the same arguments,
 * so ref values written by the handler flow back to whoever made the call. ClassInterfaceType.None
 * keeps the runtime from generating a class interface, so COM clients reach these objects only
 * through the implemented interfaces, and FHidden marks the types as hidden in type library
 * browsers. State lives per instance in the delegate fields and an int cookie. A handler only sees
 * calls made after it has been stored, because every delegate field starts out null.
 */
namespace GaldeZo {
    using System;
    
    
    /// <summary>
    ///The __TDViewerArea_SinkHelper class.</summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class __TDViewerArea_SinkHelper : __TDViewerArea {
        /// <summary>
        ///The __TDViewerArea_SinkHelper's m_dwCookie field.</summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Because the constructor is internal, only code in this assembly, or in one granted
        /// internal access, can create the helper.
        /// </summary>
        internal __TDViewerArea_SinkHelper() {
            // Zero equals the field's default value, so this assignment only sets the cookie's
            // starting state. Because the field is public, any holder of the instance can later
            // overwrite it.
            this.m_dwCookie = 0;
        }
    }
    
    /// <summary>
    ///The __TelsaVo_SinkHelper class.</summary>
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __TelsaVo_SinkHelper : __TelsaVo {
        /// <summary>
        ///The __TelsaVo_SinkHelper's m_CatturaTestoDelegate field.</summary>
        public __TelsaVo_CatturaTestoEventHandler m_CatturaTestoDelegate;
        
        /// <summary>
        ///The __TelsaVo_SinkHelper's m_CatturaMatriceDelegate field.</summary>
        public __TelsaVo_CatturaMatriceEventHandler m_CatturaMatriceDelegate;
        
        /// <summary>
        ///The __TelsaVo_SinkHelper's m_dwCookie field.</summary>
        public int m_dwCookie;
        
        /// <summary>
        ///The __TelsaVo_SinkHelper's CatturaTesto method.</summary>
        public void CatturaTesto(string a) {
            // With no handler stored, the call returns quietly instead of throwing
            // NullReferenceException.
            if ((this.m_CatturaTestoDelegate != null)) {
                // The string is passed by value and the method returns void, so nothing the
                // handler does reaches the caller, apart from any exception it throws, which is
                // not caught here.
                this.m_CatturaTestoDelegate.Invoke(a);
            }
        }
        
        /// <summary>
        ///The __TelsaVo_SinkHelper's CatturaMatrice method.</summary>
        public void CatturaMatrice(ref System.Array a) {
            // The array is taken by ref so a handler can replace the caller's variable, not only
            // change its elements.
            if ((this.m_CatturaMatriceDelegate != null)) {
                // If the caller passes an array of length 10 and the handler assigns a new array
                // of length 3 to its parameter, the caller's variable holds the length-3 array
                // after this returns.
                this.m_CatturaMatriceDelegate.Invoke(ref a);
            }
        }
        
        /// <summary>
        /// Same internal-only construction rule as the other helpers.
        /// </summary>
        internal __TelsaVo_SinkHelper() {
            this.m_dwCookie = 0;
            // While a field is null, its method does nothing at all, so events that arrive before
            // a handler is attached are lost.
            this.m_CatturaTestoDelegate = null;
            this.m_CatturaMatriceDelegate = null;
        }
    }
    
    /// <summary>
    ///The __ZALVETOPro_SinkHelper class.</summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class __ZALVETOPro_SinkHelper : __ZALVETOPro {
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_SetFirstLastPageDocDelegate field.</summary>
        public __ZALVETOPro_SetFirstLastPageDocEventHandler m_SetFirstLastPageDocDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_BeforePageLoadDelegate field.</summary>
        public __ZALVETOPro_BeforePageLoadEventHandler m_BeforePageLoadDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_AfterPageLoadDelegate field.</summary>
        public __ZALVETOPro_AfterPageLoadEventHandler m_AfterPageLoadDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_ZoomViewerChangeDelegate field.</summary>
        public __ZALVETOPro_ZoomViewerChangeEventHandler m_ZoomViewerChangeDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_LastPosFileDelegate field.</summary>
        public __ZALVETOPro_LastPosFileEventHandler m_LastPosFileDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_SalvaDocumentoDelegate field.</summary>
        public __ZALVETOPro_SalvaDocumentoEventHandler m_SalvaDocumentoDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_EsportaDocumentoDelegate field.</summary>
        public __ZALVETOPro_EsportaDocumentoEventHandler m_EsportaDocumentoDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_EsportaPagineDelegate field.</summary>
        public __ZALVETOPro_EsportaPagineEventHandler m_EsportaPagineDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_StampaDocumentoDelegate field.</summary>
        public __ZALVETOPro_StampaDocumentoEventHandler m_StampaDocumentoDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_StampaPagineDelegate field.</summary>
        public __ZALVETOPro_StampaPagineEventHandler m_StampaPagineDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_AfterPrintScreenAreaLenteDelegate field.</summary>
        public __ZALVETOPro_AfterPrintScreenAreaLenteEventHandler m_AfterPrintScreenAreaLenteDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_RefreshAnteprimaLenteDelegate field.</summary>
        public __ZALVETOPro_RefreshAnteprimaLenteEventHandler m_RefreshAnteprimaLenteDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_AfterLenteClosedDelegate field.</summary>
        public __ZALVETOPro_AfterLenteClosedEventHandler m_AfterLenteClosedDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_CatturaAreaLenteEsternaDelegate field.</summary>
        public __ZALVETOPro_CatturaAreaLenteEsternaEventHandler m_CatturaAreaLenteEsternaDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_IncrementaZoomLenteEsternaDelegate field.</summary>
        public __ZALVETOPro_IncrementaZoomLenteEsternaEventHandler m_IncrementaZoomLenteEsternaDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_DecrementaZoomLenteEsternaDelegate field.</summary>
        public __ZALVETOPro_DecrementaZoomLenteEsternaEventHandler m_DecrementaZoomLenteEsternaDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_AfterProtocolloIvaIsMovedDelegate field.</summary>
        public __ZALVETOPro_AfterProtocolloIvaIsMovedEventHandler m_AfterProtocolloIvaIsMovedDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_AfterSelAreaDocDelegate field.</summary>
        public __ZALVETOPro_AfterSelAreaDocEventHandler m_AfterSelAreaDocDelegate;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's m_dwCookie field.</summary>
        public int m_dwCookie;
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's SetFirstLastPageDoc method.</summary>
        public void SetFirstLastPageDoc() {
            // Takes no arguments and returns void, so the only effect is whatever the stored
            // handler does.
            if ((this.m_SetFirstLastPageDocDelegate != null)) {
                this.m_SetFirstLastPageDocDelegate.Invoke();
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's BeforePageLoad method.</summary>
        public void BeforePageLoad(ref short a, ref short b) {
            // Both shorts go to the handler by reference. If a is 1 and the handler sets it to 2,
            // the caller reads 2 once this returns.
            if ((this.m_BeforePageLoadDelegate != null)) {
                // If the field holds a combined delegate, built with += or Delegate.Combine,
                // Invoke runs each handler in order on the same ref variables. Later handlers see
                // earlier writes, and the last write is the one that stays.
                this.m_BeforePageLoadDelegate.Invoke(ref a, ref b);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's AfterPageLoad method.</summary>
        public void AfterPageLoad(ref short a, ref short b) {
            // Same signature as BeforePageLoad but a separate field, so a handler stored for one
            // event never runs for the other.
            if ((this.m_AfterPageLoadDelegate != null)) {
                this.m_AfterPageLoadDelegate.Invoke(ref a, ref b);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's ZoomViewerChange method.</summary>
        public void ZoomViewerChange(ref short a) {
            // Whatever value the handler writes back must fit the short range, -32768 to 32767,
            // because of the parameter type.
            if ((this.m_ZoomViewerChangeDelegate != null)) {
                this.m_ZoomViewerChangeDelegate.Invoke(ref a);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's LastPosFile method.</summary>
        public void LastPosFile(ref bool a, ref int b, ref int c) {
            // One bool and two ints are all passed by reference, so the handler can change any of
            // the three for the caller.
            if ((this.m_LastPosFileDelegate != null)) {
                this.m_LastPosFileDelegate.Invoke(ref a, ref b, ref c);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's SalvaDocumento method.</summary>
        public void SalvaDocumento() {
            // There is no try/catch here, so an exception thrown by the handler goes straight back
            // to the caller of SalvaDocumento.
            if ((this.m_SalvaDocumentoDelegate != null)) {
                this.m_SalvaDocumentoDelegate.Invoke();
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's EsportaDocumento method.</summary>
        public void EsportaDocumento(ref bool a, ref bool b, ref bool c) {
            // If the handler sets c from false to true, the caller's third variable is true
            // afterwards. The same holds for a and b.
            if ((this.m_EsportaDocumentoDelegate != null)) {
                this.m_EsportaDocumentoDelegate.Invoke(ref a, ref b, ref c);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's EsportaPagine method.</summary>
        public void EsportaPagine(ref short a, ref bool b) {
            // A short and a bool are passed by reference, the same shape as StampaPagine but with
            // its own delegate type and field.
            if ((this.m_EsportaPagineDelegate != null)) {
                this.m_EsportaPagineDelegate.Invoke(ref a, ref b);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's StampaDocumento method.</summary>
        public void StampaDocumento(ref bool a, ref bool b, ref bool c) {
            // Same parameter list as EsportaDocumento, but dispatched through a separate field, so
            // the two events can have different handlers.
            if ((this.m_StampaDocumentoDelegate != null)) {
                this.m_StampaDocumentoDelegate.Invoke(ref a, ref b, ref c);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's StampaPagine method.</summary>
        public void StampaPagine(ref short a, ref bool b) {
            // Mirrors EsportaPagine, with a short and a bool passed by reference to its own
            // delegate.
            if ((this.m_StampaPagineDelegate != null)) {
                this.m_StampaPagineDelegate.Invoke(ref a, ref b);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's AfterPrintScreenAreaLente method.</summary>
        public void AfterPrintScreenAreaLente(ref short a, ref string b, ref short c, ref short d, ref short e, ref short f, ref short g) {
            // Seven ref arguments reach the handler, including a string. Strings are immutable, so
            // the handler can change b for the caller only by assigning a new string to it.
            if ((this.m_AfterPrintScreenAreaLenteDelegate != null)) {
                this.m_AfterPrintScreenAreaLenteDelegate.Invoke(ref a, ref b, ref c, ref d, ref e, ref f, ref g);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's RefreshAnteprimaLente method.</summary>
        public void RefreshAnteprimaLente(ref short a, ref short b, ref short c, ref short d, ref short e) {
            // Five shorts are passed by reference, and each can be rewritten by the handler before
            // control returns.
            if ((this.m_RefreshAnteprimaLenteDelegate != null)) {
                this.m_RefreshAnteprimaLenteDelegate.Invoke(ref a, ref b, ref c, ref d, ref e);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's AfterLenteClosed method.</summary>
        public void AfterLenteClosed(ref bool a) {
            // A single bool is passed by reference, so the handler can flip it for the caller.
            if ((this.m_AfterLenteClosedDelegate != null)) {
                this.m_AfterLenteClosedDelegate.Invoke(ref a);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's CatturaAreaLenteEsterna method.</summary>
        public void CatturaAreaLenteEsterna(ref short a) {
            // A single short is passed by reference to the handler stored for this event.
            if ((this.m_CatturaAreaLenteEsternaDelegate != null)) {
                this.m_CatturaAreaLenteEsternaDelegate.Invoke(ref a);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's IncrementaZoomLenteEsterna method.</summary>
        public void IncrementaZoomLenteEsterna(ref short a) {
            // Increment and decrement use two independent fields, so attaching a handler to one
            // leaves the other a no-op.
            if ((this.m_IncrementaZoomLenteEsternaDelegate != null)) {
                this.m_IncrementaZoomLenteEsternaDelegate.Invoke(ref a);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's DecrementaZoomLenteEsterna method.</summary>
        public void DecrementaZoomLenteEsterna(ref short a) {
            // Counterpart of IncrementaZoomLenteEsterna, with the same single ref short but a
            // separate delegate.
            if ((this.m_DecrementaZoomLenteEsternaDelegate != null)) {
                this.m_DecrementaZoomLenteEsternaDelegate.Invoke(ref a);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's AfterProtocolloIvaIsMoved method.</summary>
        public void AfterProtocolloIvaIsMoved(ref string a, ref short b, ref short c) {
            // The string and two shorts are all passed by reference. As with any ref string, the
            // caller sees a change only if the handler assigns a new string.
            if ((this.m_AfterProtocolloIvaIsMovedDelegate != null)) {
                this.m_AfterProtocolloIvaIsMovedDelegate.Invoke(ref a, ref b, ref c);
            }
        }
        
        /// <summary>
        ///The __ZALVETOPro_SinkHelper's AfterSelAreaDoc method.</summary>
        public void AfterSelAreaDoc(ref bool a, ref short b, ref short c, ref short d, ref short e) {
            // A bool and four shorts are passed by reference, and changes made by the handler to
            // any of the five are visible to the caller.
            if ((this.m_AfterSelAreaDocDelegate != null)) {
                this.m_AfterSelAreaDocDelegate.Invoke(ref a, ref b, ref c, ref d, ref e);
            }
        }
        
        /// <summary>
        /// Clears the cookie and all eighteen delegate fields, one for each event method above.
        /// </summary>
        internal __ZALVETOPro_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_SetFirstLastPageDocDelegate = null;
            this.m_BeforePageLoadDelegate = null;
            this.m_AfterPageLoadDelegate = null;
            this.m_ZoomViewerChangeDelegate = null;
            this.m_LastPosFileDelegate = null;
            this.m_SalvaDocumentoDelegate = null;
            this.m_EsportaDocumentoDelegate = null;
            this.m_EsportaPagineDelegate = null;
            this.m_StampaDocumentoDelegate = null;
            this.m_StampaPagineDelegate = null;
            this.m_AfterPrintScreenAreaLenteDelegate = null;
            this.m_RefreshAnteprimaLenteDelegate = null;
            this.m_AfterLenteClosedDelegate = null;
            this.m_CatturaAreaLenteEsternaDelegate = null;
            this.m_IncrementaZoomLenteEsternaDelegate = null;
            this.m_DecrementaZoomLenteEsternaDelegate = null;
            this.m_AfterProtocolloIvaIsMovedDelegate = null;
            // After this point every event method is a no-op until its own delegate field is
            // assigned.
            this.m_AfterSelAreaDocDelegate = null;
        }
    }
}
