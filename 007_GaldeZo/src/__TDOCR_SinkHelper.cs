/*
 * Receives the seven __TDOCR events through the interface this class implements and forwards each
 * one to its matching public delegate field. Every event method checks its own field and calls
 * that delegate with the same arguments, so an event with no delegate set is ignored without
 * error. Code in the same assembly creates the instance, assigns the delegates it needs, and keeps
 * an int cookie alongside them.
 */
namespace GaldeZo
{
    using VBA;
    
    /// <summary>
    /// FHidden marks the type as hidden in a type library, and ClassInterfaceType.None means COM
    /// sees only the implemented interface, not a generated class interface.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute(((global::System.Runtime.InteropServices.TypeLibTypeFlags)(global::System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)))]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __TDOCR_SinkHelper : GaldeZo.__TDOCR
    {
        
        /// <summary>
        /// Each delegate field stays null until assigned, and a null field means its event is
        /// skipped.
        /// </summary>
        public __TDOCR_CatturaTestoEventHandler m_CatturaTestoDelegate;
        
        public __TDOCR_CatturaMatriceEventHandler m_CatturaMatriceDelegate;
        
        public __TDOCR_AfterAddZoneEventHandler m_AfterAddZoneDelegate;
        
        public __TDOCR_AfterRemoveZoneEventHandler m_AfterRemoveZoneDelegate;
        
        public __TDOCR_AfterPageChangeEventHandler m_AfterPageChangeDelegate;
        
        public __TDOCR_ActiveZoneChangeEventHandler m_ActiveZoneChangeDelegate;
        
        public __TDOCR_VIOCRClickEventHandler m_VIOCRClickDelegate;
        
        /// <summary>
        /// Set to zero in the constructor; no method in this class reads or changes it.
        /// </summary>
        public int m_dwCookie;
        
        public void CatturaTesto(string a)
        {
            if ((this.m_CatturaTestoDelegate != null))
            {
                this.m_CatturaTestoDelegate(a);
                return;
            }
        }
        
        public void CatturaMatrice(object a, System.Int16 b, System.Int16 c)
        {
            if ((this.m_CatturaMatriceDelegate != null))
            {
                this.m_CatturaMatriceDelegate(a, b, c);
                return;
            }
        }
        
        /// <summary>
        /// Both arguments go to the delegate by ref, so values the handler assigns to them reach
        /// the caller.
        /// </summary>
        public void AfterAddZone(ref System.Int16 a, ref ShapeZona b)
        {
            if ((this.m_AfterAddZoneDelegate != null))
            {
                this.m_AfterAddZoneDelegate(ref a, ref b);
                return;
            }
        }
        
        public void AfterRemoveZone(ref System.Int16 a)
        {
            if ((this.m_AfterRemoveZoneDelegate != null))
            {
                this.m_AfterRemoveZoneDelegate(ref a);
                return;
            }
        }
        
        /// <summary>
        /// The same by-ref forwarding applies here: a handler may change either value and the
        /// caller sees the change.
        /// </summary>
        public void AfterPageChange(ref System.Int16 a, ref System.Int16 b)
        {
            if ((this.m_AfterPageChangeDelegate != null))
            {
                this.m_AfterPageChangeDelegate(ref a, ref b);
                return;
            }
        }
        
        public void ActiveZoneChange(ref System.Int16 a)
        {
            if ((this.m_ActiveZoneChangeDelegate != null))
            {
                this.m_ActiveZoneChangeDelegate(ref a);
                return;
            }
        }
        
        public void VIOCRClick(ref System.Int16 a)
        {
            if ((this.m_VIOCRClickDelegate != null))
            {
                this.m_VIOCRClickDelegate(ref a);
                return;
            }
        }
        
        /// <summary>
        /// Internal, so only code in this assembly can create the helper.
        /// </summary>
        internal __TDOCR_SinkHelper()
        {
            // Explicitly sets the cookie and every delegate field to its default value.
            this.m_dwCookie = 0;
            this.m_CatturaTestoDelegate = null;
            this.m_CatturaMatriceDelegate = null;
            this.m_AfterAddZoneDelegate = null;
            this.m_AfterRemoveZoneDelegate = null;
            this.m_AfterPageChangeDelegate = null;
            this.m_ActiveZoneChangeDelegate = null;
            this.m_VIOCRClickDelegate = null;
        }
    }
}
