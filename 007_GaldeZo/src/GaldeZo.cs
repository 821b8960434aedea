/*
 * Bridges events raised by COM objects to .NET delegates through the COM connection-point
 * protocol. Each provider class wraps an object cast to IConnectionPointContainer, and its Init
 * looks up one outgoing interface by GUID and creates an empty list of sink helpers. Every add_
 * method advises a new sink helper on that connection point, then stores the returned cookie and
 * the handler in it and records it in the list. Every remove_ method finds the first helper
 * holding an equal handler and unadvises it by cookie. If that helper was the last one, the method
 * also releases the connection point, so the next add starts again from Init.
 */
namespace GaldeZo {
    using GaldeZo;
    using System.Runtime.InteropServices;
    using System;
    using System.Security.Permissions;
    using Microsoft.Win32;
    using System.Collections;
    using System.Runtime.InteropServices.ComTypes;
    using System.Reflection;

    internal sealed partial class __TDOCR_EventProvider : __TDOCR_Event, System.IDisposable {
        /// <summary>
        /// Source of the connection point, set once by the constructor; it is not released by the
        /// code here.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Sink helpers currently advised, for all events of this provider together; null before
        /// the first add and again after the last helper is removed.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Connection point for the event interface; null means no subscription is active, and add_
        /// methods use that to decide whether Init must run first.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Resolves the connection point for the event interface identified by the GUID below, then
        /// starts a fresh, empty helper list; called lazily from the add_ methods while the
        /// provider lock is held.
        /// </summary>
        private void Init() {
            IConnectionPoint pConnectionPoint = null;
            // The 16 bytes form the interface ID that FindConnectionPoint is asked for; changing
            // any byte asks the container for a different interface.
            Guid aGuid = new Guid(new byte[] {
                        162, 96, 143, 230, 55, 166, 201, 77, 135, 41, 245, 94, 158, 221, 73, 133});
            m_ConnectionPointContainer.FindConnectionPoint(ref aGuid, out pConnectionPoint);
            m_ConnectionPoint = ((IConnectionPoint)(pConnectionPoint));
            // A new list replaces any earlier one, which is fine because Init only runs when the
            // connection point was null, and the last removal nulls both fields together.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Subscribes a handler by giving it its own sink helper and its own Advise call, so adding
        /// the same handler twice yields two helpers and two cookies, and it is then called twice
        /// per event.
        /// </summary>
        public void add_CatturaTesto(__TDOCR_CatturaTestoEventHandler handler) {
            // The lock on the instance is shared by every add_ and remove_ method here, since all
            // of them touch the same list and connection point.
            lock (this) {
                // The first subscription, or the first one after everything was removed, must
                // create the connection point before Advise can be called on it.
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                __TDOCR_SinkHelper aSinkHelper = new __TDOCR_SinkHelper();
                int aCookie = 0;
                // Advise hands the helper to the COM object as the event sink; the cookie it
                // returns is the only way to detach this helper later.
                m_ConnectionPoint.Advise(aSinkHelper, out aCookie);
                // The cookie is kept on the helper so the matching remove_ call can pass it to
                // Unadvise.
                aSinkHelper.m_dwCookie = aCookie;
                aSinkHelper.m_CatturaTestoDelegate = handler;
                // The helper is recorded only after Advise succeeds; if Advise throws, nothing is
                // added to the list.
                m_aEventSinkHelpers.Add(aSinkHelper);
            }
        }
        
        /// <summary>
        /// Unsubscribes one occurrence of the handler; does nothing if no helper holds an equal
        /// delegate or if nothing is subscribed (list null).
        /// </summary>
        public void remove_CatturaTesto(__TDOCR_CatturaTestoEventHandler handler) {
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    // The count is taken before removal and covers helpers for every event, so it
                    // tells whether the helper found is the only one left in the whole provider.
                    int aCount = m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < aCount); index = (index + 1)) {
                        __TDOCR_SinkHelper aSinkHelper = ((__TDOCR_SinkHelper)(m_aEventSinkHelpers[index]));
                        // Delegate equality compares target and method, so a new delegate for the
                        // same method on the same object matches; helpers serving other events
                        // have null here and are skipped.
                        if (((aSinkHelper.m_CatturaTestoDelegate != null) 
                                    && aSinkHelper.m_CatturaTestoDelegate.Equals(handler))) {
                            // Removing at the current index is safe only because the loop exits
                            // right after, at either break below.
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(aSinkHelper.m_dwCookie);
                            // Example: with helpers for CatturaTesto and AfterPageChange
                            // registered, aCount is 2 and the method stops here, keeping the
                            // connection point for the remaining helper.
                            if ((aCount > 1)) {
                                break;
                            }
                            // Reached only when aCount was 1, so the list is now empty; the
                            // connection point is released and both fields are nulled, and the
                            // next add_ call runs Init again.
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme as add_CatturaTesto, storing the handler in the helper's CatturaMatrice
        /// slot.
        /// </summary>
        public void add_CatturaMatrice(__TDOCR_CatturaMatriceEventHandler handler) {
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                __TDOCR_SinkHelper aSinkHelper = new __TDOCR_SinkHelper();
                int aCookie = 0;
                m_ConnectionPoint.Advise(aSinkHelper, out aCookie);
                aSinkHelper.m_dwCookie = aCookie;
                aSinkHelper.m_CatturaMatriceDelegate = handler;
                m_aEventSinkHelpers.Add(aSinkHelper);
            }
        }
        
        /// <summary>
        /// Same matching and release rule as remove_CatturaTesto, but it looks only at the helpers'
        /// CatturaMatrice delegates.
        /// </summary>
        public void remove_CatturaMatrice(__TDOCR_CatturaMatriceEventHandler handler) {
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int aCount = m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < aCount); index = (index + 1)) {
                        __TDOCR_SinkHelper aSinkHelper = ((__TDOCR_SinkHelper)(m_aEventSinkHelpers[index]));
                        if (((aSinkHelper.m_CatturaMatriceDelegate != null) 
                                    && aSinkHelper.m_CatturaMatriceDelegate.Equals(handler))) {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(aSinkHelper.m_dwCookie);
                            if ((aCount > 1)) {
                                break;
                            }
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme as add_CatturaTesto, for the AfterAddZone slot of a new helper.
        /// </summary>
        public void add_AfterAddZone(__TDOCR_AfterAddZoneEventHandler handler) {
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                __TDOCR_SinkHelper aSinkHelper = new __TDOCR_SinkHelper();
                int aCookie = 0;
                m_ConnectionPoint.Advise(aSinkHelper, out aCookie);
                aSinkHelper.m_dwCookie = aCookie;
                aSinkHelper.m_AfterAddZoneDelegate = handler;
                m_aEventSinkHelpers.Add(aSinkHelper);
            }
        }
        
        /// <summary>
        /// Mirrors remove_CatturaTesto for the AfterAddZone slot; the last helper removed from the
        /// shared list releases the connection point.
        /// </summary>
        public void remove_AfterAddZone(__TDOCR_AfterAddZoneEventHandler handler) {
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int aCount = m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < aCount); index = (index + 1)) {
                        __TDOCR_SinkHelper aSinkHelper = ((__TDOCR_SinkHelper)(m_aEventSinkHelpers[index]));
                        if (((aSinkHelper.m_AfterAddZoneDelegate != null) 
                                    && aSinkHelper.m_AfterAddZoneDelegate.Equals(handler))) {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(aSinkHelper.m_dwCookie);
                            if ((aCount > 1)) {
                                break;
                            }
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme as add_CatturaTesto, for the AfterRemoveZone slot of a new helper.
        /// </summary>
        public void add_AfterRemoveZone(__TDOCR_AfterRemoveZoneEventHandler handler) {
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                __TDOCR_SinkHelper aSinkHelper = new __TDOCR_SinkHelper();
                int aCookie = 0;
                m_ConnectionPoint.Advise(aSinkHelper, out aCookie);
                aSinkHelper.m_dwCookie = aCookie;
                aSinkHelper.m_AfterRemoveZoneDelegate = handler;
                m_aEventSinkHelpers.Add(aSinkHelper);
            }
        }
        
        /// <summary>
        /// Mirrors remove_CatturaTesto for the AfterRemoveZone slot, with aCount again counting
        /// helpers of all events.
        /// </summary>
        public void remove_AfterRemoveZone(__TDOCR_AfterRemoveZoneEventHandler handler) {
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int aCount = m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < aCount); index = (index + 1)) {
                        __TDOCR_SinkHelper aSinkHelper = ((__TDOCR_SinkHelper)(m_aEventSinkHelpers[index]));
                        if (((aSinkHelper.m_AfterRemoveZoneDelegate != null) 
                                    && aSinkHelper.m_AfterRemoveZoneDelegate.Equals(handler))) {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(aSinkHelper.m_dwCookie);
                            if ((aCount > 1)) {
                                break;
                            }
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme as add_CatturaTesto, for the AfterPageChange slot of a new helper.
        /// </summary>
        public void add_AfterPageChange(__TDOCR_AfterPageChangeEventHandler handler) {
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                __TDOCR_SinkHelper aSinkHelper = new __TDOCR_SinkHelper();
                int aCookie = 0;
                m_ConnectionPoint.Advise(aSinkHelper, out aCookie);
                aSinkHelper.m_dwCookie = aCookie;
                aSinkHelper.m_AfterPageChangeDelegate = handler;
                m_aEventSinkHelpers.Add(aSinkHelper);
            }
        }
        
        /// <summary>
        /// Mirrors remove_CatturaTesto for the AfterPageChange slot; only the first equal delegate
        /// is detached.
        /// </summary>
        public void remove_AfterPageChange(__TDOCR_AfterPageChangeEventHandler handler) {
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int aCount = m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < aCount); index = (index + 1)) {
                        __TDOCR_SinkHelper aSinkHelper = ((__TDOCR_SinkHelper)(m_aEventSinkHelpers[index]));
                        if (((aSinkHelper.m_AfterPageChangeDelegate != null) 
                                    && aSinkHelper.m_AfterPageChangeDelegate.Equals(handler))) {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(aSinkHelper.m_dwCookie);
                            if ((aCount > 1)) {
                                break;
                            }
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme as add_CatturaTesto, for the ActiveZoneChange slot of a new helper.
        /// </summary>
        public void add_ActiveZoneChange(__TDOCR_ActiveZoneChangeEventHandler handler) {
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                __TDOCR_SinkHelper aSinkHelper = new __TDOCR_SinkHelper();
                int aCookie = 0;
                m_ConnectionPoint.Advise(aSinkHelper, out aCookie);
                aSinkHelper.m_dwCookie = aCookie;
                aSinkHelper.m_ActiveZoneChangeDelegate = handler;
                m_aEventSinkHelpers.Add(aSinkHelper);
            }
        }
        
        /// <summary>
        /// Mirrors remove_CatturaTesto for the ActiveZoneChange slot.
        /// </summary>
        public void remove_ActiveZoneChange(__TDOCR_ActiveZoneChangeEventHandler handler) {
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int aCount = m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < aCount); index = (index + 1)) {
                        __TDOCR_SinkHelper aSinkHelper = ((__TDOCR_SinkHelper)(m_aEventSinkHelpers[index]));
                        if (((aSinkHelper.m_ActiveZoneChangeDelegate != null) 
                                    && aSinkHelper.m_ActiveZoneChangeDelegate.Equals(handler))) {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(aSinkHelper.m_dwCookie);
                            if ((aCount > 1)) {
                                break;
                            }
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme as add_CatturaTesto, for the VIOCRClick slot of a new helper.
        /// </summary>
        public void add_VIOCRClick(__TDOCR_VIOCRClickEventHandler handler) {
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                __TDOCR_SinkHelper aSinkHelper = new __TDOCR_SinkHelper();
                int aCookie = 0;
                m_ConnectionPoint.Advise(aSinkHelper, out aCookie);
                aSinkHelper.m_dwCookie = aCookie;
                aSinkHelper.m_VIOCRClickDelegate = handler;
                m_aEventSinkHelpers.Add(aSinkHelper);
            }
        }
        
        /// <summary>
        /// Mirrors remove_CatturaTesto for the VIOCRClick slot; when the list held just this
        /// helper, the connection point is released and both fields are reset.
        /// </summary>
        public void remove_VIOCRClick(__TDOCR_VIOCRClickEventHandler handler) {
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int aCount = m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < aCount); index = (index + 1)) {
                        __TDOCR_SinkHelper aSinkHelper = ((__TDOCR_SinkHelper)(m_aEventSinkHelpers[index]));
                        if (((aSinkHelper.m_VIOCRClickDelegate != null) 
                                    && aSinkHelper.m_VIOCRClickDelegate.Equals(handler))) {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(aSinkHelper.m_dwCookie);
                            if ((aCount > 1)) {
                                break;
                            }
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Only casts and stores the event source; no connection point is looked up until a handler
        /// is added. The cast throws if the object does not implement IConnectionPointContainer.
        /// </summary>
        public __TDOCR_EventProvider(object objectWithEvent) {
            m_ConnectionPointContainer = ((IConnectionPointContainer)(objectWithEvent));
        }
        
        /// <summary>
        /// Looks up Object.Finalize by reflection and invokes it on this instance, which dispatches
        /// to the instance's own Finalize, then tells the GC not to finalize the object again.
        /// </summary>
        public void Dispose() {
            typeof(object).GetMethod("Finalize", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(this, null);
            // Suppressing finalization after the explicit call keeps the finalizer from running a
            // second time when the object is collected.
            System.GC.SuppressFinalize(this);
        }
    }
    
    internal sealed partial class __TDViewerArea_EventProvider : __TDViewerArea_Event, System.IDisposable {
        /// <summary>
        /// Same role as in the provider above: the container supplied by the constructor.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Shared helper list, null until Init runs.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Connection point for this provider's event interface, null until Init runs.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Same lookup as the provider above, but with a different interface ID, so it resolves a
        /// separate connection point on its own container.
        /// </summary>
        private void Init() {
            IConnectionPoint pConnectionPoint = null;
            // Interface ID of this provider's event interface, passed by reference to
            // FindConnectionPoint.
            Guid aGuid = new Guid(new byte[] {
                        80, 0, 33, 2, 146, 78, 125, 72, 156, 150, 39, 161, 232, 56, 137, 197});
            m_ConnectionPointContainer.FindConnectionPoint(ref aGuid, out pConnectionPoint);
            m_ConnectionPoint = ((IConnectionPoint)(pConnectionPoint));
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Stores the cast event source without contacting the connection point yet.
        /// </summary>
        public __TDViewerArea_EventProvider(object objectWithEvent) {
            m_ConnectionPointContainer = ((IConnectionPointContainer)(objectWithEvent));
        }
        
        /// <summary>
        /// Runs the instance's Finalize through reflection and then suppresses the GC's own
        /// finalization call.
        /// </summary>
        public void Dispose() {
            typeof(object).GetMethod("Finalize", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }
    
    internal sealed partial class __TelsaVo_EventProvider : __TelsaVo_Event, System.IDisposable {
        /// <summary>
        /// Event source supplied at construction.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Resolves this provider's event interface by its own ID and starts a new, empty helper
        /// list; add_ methods call it only when the connection point is null.
        /// </summary>
        private void Init() {
            IConnectionPoint pConnectionPoint = null;
            Guid aGuid = new Guid(new byte[] {
                        130, 53, 147, 67, 198, 63, 250, 72, 143, 64, 139, 128, 18, 56, 135, 29});
            m_ConnectionPointContainer.FindConnectionPoint(ref aGuid, out pConnectionPoint);
            m_ConnectionPoint = ((IConnectionPoint)(pConnectionPoint));
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Advises a new helper carrying only this handler, locking on the provider and running
        /// Init first if no connection point is held.
        /// </summary>
        public void add_CatturaTesto(__TelsaVo_CatturaTestoEventHandler handler) {
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                __TelsaVo_SinkHelper aSinkHelper = new __TelsaVo_SinkHelper();
                int aCookie = 0;
                m_ConnectionPoint.Advise(aSinkHelper, out aCookie);
                aSinkHelper.m_dwCookie = aCookie;
                aSinkHelper.m_CatturaTestoDelegate = handler;
                m_aEventSinkHelpers.Add(aSinkHelper);
            }
        }
        
        /// <summary>
        /// Removes the first helper whose CatturaTesto delegate equals the handler; the connection
        /// point is released when that helper was the list's only entry.
        /// </summary>
        public void remove_CatturaTesto(__TelsaVo_CatturaTestoEventHandler handler) {
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int aCount = m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < aCount); index = (index + 1)) {
                        __TelsaVo_SinkHelper aSinkHelper = ((__TelsaVo_SinkHelper)(m_aEventSinkHelpers[index]));
                        if (((aSinkHelper.m_CatturaTestoDelegate != null) 
                                    && aSinkHelper.m_CatturaTestoDelegate.Equals(handler))) {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(aSinkHelper.m_dwCookie);
                            if ((aCount > 1)) {
                                break;
                            }
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same add pattern for the CatturaMatrice slot, sharing the list and connection point with
        /// add_CatturaTesto.
        /// </summary>
        public void add_CatturaMatrice(__TelsaVo_CatturaMatriceEventHandler handler) {
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                __TelsaVo_SinkHelper aSinkHelper = new __TelsaVo_SinkHelper();
                int aCookie = 0;
                m_ConnectionPoint.Advise(aSinkHelper, out aCookie);
                aSinkHelper.m_dwCookie = aCookie;
                aSinkHelper.m_CatturaMatriceDelegate = handler;
                m_aEventSinkHelpers.Add(aSinkHelper);
            }
        }
        
        /// <summary>
        /// Same remove rule for the CatturaMatrice slot; a CatturaTesto helper still in the list
        /// keeps the connection point alive.
        /// </summary>
        public void remove_CatturaMatrice(__TelsaVo_CatturaMatriceEventHandler handler) {
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int aCount = m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < aCount); index = (index + 1)) {
                        __TelsaVo_SinkHelper aSinkHelper = ((__TelsaVo_SinkHelper)(m_aEventSinkHelpers[index]));
                        if (((aSinkHelper.m_CatturaMatriceDelegate != null) 
                                    && aSinkHelper.m_CatturaMatriceDelegate.Equals(handler))) {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(aSinkHelper.m_dwCookie);
                            if ((aCount > 1)) {
                                break;
                            }
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Casts and stores the event source; the connection point lookup waits for the first add_
        /// call.
        /// </summary>
        public __TelsaVo_EventProvider(object objectWithEvent) {
            m_ConnectionPointContainer = ((IConnectionPointContainer)(objectWithEvent));
        }
        
        /// <summary>
        /// Invokes the instance's Finalize by reflection, then removes the object from the GC
        /// finalization queue so that Finalize is not run twice.
        /// </summary>
        public void Dispose() {
            typeof(object).GetMethod("Finalize", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }
}
