/*
 * Connects .NET handler delegates to a COM object's outgoing events through the connection point
 * protocol. The constructor only stores the object as an IConnectionPointContainer. The first add
 * call runs Init, which finds the connection point for one event interface and creates the shared
 * list of sink helpers. Each add creates a helper, advises it to the source, and stores the
 * returned cookie and the delegate in it. Each remove unadvises the first helper whose field for
 * that event equals the handler, and releases the connection point when the last helper goes. The
 * add, remove and Init methods and Dispose all lock this same instance, so registration changes
 * never interleave.
 */
using System;
using System.Collections;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace GaldeZo
{
    internal sealed partial class __ZALVETOPro_EventProvider : __ZALVETOPro_Event, IDisposable
    {
        // Private member variables
        private IConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Holds one helper per successful add across every event. It is null before the first add
        /// and again after the last remove or Dispose.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Null until Init succeeds and null again once no helper is left. The add methods test
        /// this field to decide whether to reconnect.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        // Initializes a new instance of the __ZALVETOPro_EventProvider class
        public __ZALVETOPro_EventProvider(object RCWConnectionPointContainer)
        {
            // Casting a COM wrapper queries the object for the interface, so an object without it
            // throws InvalidCastException here. No connection is made yet; that waits for the
            // first add.
            this.m_ConnectionPointContainer = (IConnectionPointContainer)RCWConnectionPointContainer;
        }

        // Initialize the event source.
        [MethodImpl(MethodImplOptions.Synchronized)]
        private void Init()
        {
            // Filled by FindConnectionPoint through its out parameter.
            IConnectionPoint connpoint = null;
            // The 16 bytes, in the order the Guid(byte[]) constructor reads them, identify the
            // outgoing interface whose connection point is requested. Changing any byte asks for a
            // different interface.
            Guid EventSourceGuid = new Guid(new byte[] { 0x79, 0x6A, 0x1D, 0xB2, 0x70, 0x5A, 0x64, 0x43, 0x94, 0x1D, 0x9A, 0x43, 0xEB, 0x05, 0x1F, 0x4A });
            // The interop signature returns void, so a failing HRESULT surfaces as an exception.
            // Both fields then keep their null values, and the next add tries Init again.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref EventSourceGuid, out connpoint);
            this.m_ConnectionPoint = (IConnectionPoint)connpoint;
            // A fresh list is created only here. Init runs only while the connection point is
            // null, so each new connection starts with an empty list.
            this.m_aEventSinkHelpers = new ArrayList();
        }

        // Implementation of add___ZALVETOPro_SetFirstLastPageDocEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_SetFirstLastPageDoc(__ZALVETOPro_SetFirstLastPageDocEventHandler handler)
        {
            try {
                // The connection point is null before the first registration and after the last
                // handler was removed or Dispose ran. Init then reconnects with a new helper list.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                // Every call creates its own helper, even for a delegate that is already
                // registered. Adding the same handler twice advises two sinks, and the source
                // raises it twice.
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // Advise hands the helper to the COM source and returns a cookie. If it throws,
                // the helper is never stored and the list keeps its previous entries.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                // The cookie is the only handle for disconnecting later; remove and Dispose both
                // pass it to Unadvise.
                eventSinkHelper.m_dwCookie = cookie;
                eventSinkHelper.m_SetFirstLastPageDocDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_SetFirstLastPageDocEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_SetFirstLastPageDoc(__ZALVETOPro_SetFirstLastPageDocEventHandler handler)
        {
            try {
                // The list is null before any add and after the last remove or Dispose, so a
                // remove at those times does nothing.
                if ((this.m_aEventSinkHelpers != null)) {
                    // This is the size before any removal. The loop never reads past a removal
                    // because it breaks right after RemoveAt.
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // The null test skips helpers whose field for this event is unset.
                        // Delegate equality compares target and method, so a separate delegate
                        // instance built from the same method and object still matches.
                        if (((helper.m_SetFirstLastPageDocDelegate != null) 
                                    && helper.m_SetFirstLastPageDocDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // count is the size before RemoveAt, so count <= 1 means the removed
                            // helper was the last one. With count 1 the list is now empty and the
                            // connection is torn down; with count 3, two helpers remain and it
                            // stays open.
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // Only the first match is removed, so a handler added twice needs two
                            // removes. If no helper matches, the method returns without changing
                            // anything.
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_BeforePageLoadEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_BeforePageLoad(__ZALVETOPro_BeforePageLoadEventHandler handler)
        {
            try {
                // The COM object is asked for its connection point only when a handler of any
                // event is first added.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // On success the source keeps the helper and may call into it until Unadvise. A
                // failure surfaces as an exception from this call.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Only this event's delegate field is assigned here. remove_BeforePageLoad later
                // identifies the helper by comparing exactly this field.
                eventSinkHelper.m_BeforePageLoadDelegate = handler;
                // Appending keeps registration order, which is the order in which remove scans and
                // Dispose unadvises.
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_BeforePageLoadEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_BeforePageLoad(__ZALVETOPro_BeforePageLoadEventHandler handler)
        {
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        // The cast holds because the list only receives helpers, from the add
                        // methods.
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((helper.m_BeforePageLoadDelegate != null) 
                                    && helper.m_BeforePageLoadDelegate.Equals(handler))) {
                            // The entry leaves the list before Unadvise runs. If Unadvise throws,
                            // the list no longer contains this helper.
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((count <= 1)) {
                                // Releases the wrapper's reference to the connection point once no
                                // helper needs it.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // Dispose reads the list only when the connection point is set, so
                                // both fields are cleared together.
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_AfterPageLoadEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_AfterPageLoad(__ZALVETOPro_AfterPageLoadEventHandler handler)
        {
            try {
                // Example: after two adds and two removes both fields are null again. A third add
                // calls Init, and FindConnectionPoint runs a second time.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // The out value replaces the initial 0. If Advise throws, execution never reaches
                // the line that stores the cookie.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // The helper holds both cookie and delegate before it enters the list, so remove
                // and Dispose never see it half filled.
                eventSinkHelper.m_AfterPageLoadDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_AfterPageLoadEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_AfterPageLoad(__ZALVETOPro_AfterPageLoadEventHandler handler)
        {
            try {
                // The same guard serves every event, because all events share this one list.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        // The scan is linear over the shared list, so its cost grows with the
                        // handlers registered for all events together.
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((helper.m_AfterPageLoadDelegate != null) 
                                    && helper.m_AfterPageLoadDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: helpers [A, B]. Removing B sees count 2, so the connection
                            // point stays open for A. Removing A next sees count 1 and releases
                            // it.
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // RemoveAt shifted later entries down. Carrying on with the old count
                            // would read past the shrunken list, so the loop stops here.
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_ZoomViewerChangeEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_ZoomViewerChange(__ZALVETOPro_ZoomViewerChangeEventHandler handler)
        {
            try {
                // Init is also synchronized on this instance. Calling it here re-enters a lock the
                // thread already holds, which Monitor allows.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                // The helper, not this provider, is the object the COM source calls back for this
                // registration.
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // Every event uses the single connection point Init found, and the one event
                // interface it belongs to.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // After this assignment the helper forwards this event to the handler, as far as
                // this class is concerned.
                eventSinkHelper.m_ZoomViewerChangeDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_ZoomViewerChangeEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_ZoomViewerChange(__ZALVETOPro_ZoomViewerChangeEventHandler handler)
        {
            try {
                // Only the list is tested here. The connection point is used below without its own
                // check because the two are set and cleared together.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // A null handler matches nothing, since a delegate's Equals(null) returns
                        // false.
                        if (((helper.m_ZoomViewerChangeDelegate != null) 
                                    && helper.m_ZoomViewerChangeDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Unadvise with the stored cookie tells the source to stop calling
                            // this helper.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                // With the field null, the next add for any event reconnects
                                // through Init.
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // One call removes at most one registration.
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_LastPosFileEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_LastPosFile(__ZALVETOPro_LastPosFileEventHandler handler)
        {
            try {
                // After Dispose this add is still allowed; it reconnects as if no handler had ever
                // been added.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                // A new helper per registration lets each registration be unadvised on its own,
                // without touching the others.
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // Cookies come from the source; this class never interprets them beyond handing
                // them back.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                eventSinkHelper.m_LastPosFileDelegate = handler;
                // The list grows by exactly one entry per add that returns normally.
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_LastPosFileEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_LastPosFile(__ZALVETOPro_LastPosFileEventHandler handler)
        {
            try {
                // The whole search runs under the instance lock, so no add or Dispose can change
                // the list during the loop.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // The first helper in registration order that matches is the one removed.
                        if (((helper.m_LastPosFileDelegate != null) 
                                    && helper.m_LastPosFileDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // The cookie stored by add_LastPosFile identifies the connection to
                            // drop.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The connection point is released here only when this removal empties
                            // the list. Otherwise the other helpers keep it.
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // A later remove then sees the null list and returns without doing
                                // anything.
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_SalvaDocumentoEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_SalvaDocumento(__ZALVETOPro_SalvaDocumentoEventHandler handler)
        {
            try {
                // The connection point is reused by all later adds until the last helper is
                // removed.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // The helper is passed as the sink object; if it does not implement the event
                // interface the source expects, Advise throws and nothing is stored.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // The field name ties this helper to this event only. Every other event uses its
                // own field on the helper.
                eventSinkHelper.m_SalvaDocumentoDelegate = handler;
                // Stored under the lock, so a concurrent remove sees either the whole registration
                // or none of it.
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_SalvaDocumentoEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_SalvaDocumento(__ZALVETOPro_SalvaDocumentoEventHandler handler)
        {
            try {
                // The list can only be null here when nothing is advised, so there is nothing to
                // undo.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // A handler registered through a different add method sets a different
                        // field and is not compared here.
                        if (((helper.m_SalvaDocumentoDelegate != null) 
                                    && helper.m_SalvaDocumentoDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Unadvise follows the list removal. Both happen inside the lock, so
                            // no other thread sees the gap between them.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: the only helper, for this event, is removed. count was 1,
                            // so the connection point is released and both fields become null.
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // Leaving after the first match keeps any duplicate registrations of
                            // the same handler advised.
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_EsportaDocumentoEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_EsportaDocumento(__ZALVETOPro_EsportaDocumentoEventHandler handler)
        {
            try {
                // Lazy setup means an object that lacks the event interface raises its error here,
                // on the first add, not in the constructor.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // One Advise per handler means the source calls each registered helper separately
                // when it raises an event.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // The handler is stored without a null check. Removing a null handler later
                // matches nothing, because of the null test in remove.
                eventSinkHelper.m_EsportaDocumentoDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_EsportaDocumentoEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_EsportaDocumento(__ZALVETOPro_EsportaDocumentoEventHandler handler)
        {
            try {
                // remove_EsportaDocumento works on the same shared list as every other event's
                // remove.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Equality, not reference identity, decides the match, which suits
                        // handlers written with the += and -= operators on fresh delegate
                        // instances.
                        if (((helper.m_EsportaDocumentoDelegate != null) 
                                    && helper.m_EsportaDocumentoDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Dropping this cookie does not affect other helpers advised on the
                            // same connection point.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((count <= 1)) {
                                // Released only on the last removal, so the connection point stays
                                // valid for the helpers that remain.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_EsportaPagineEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_EsportaPagine(__ZALVETOPro_EsportaPagineEventHandler handler)
        {
            try {
                // With the field already set, this reuses the existing connection and only adds
                // one more sink.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // Each successful Advise is matched by exactly one Unadvise, either in a remove or
                // in Dispose.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Until this line the helper has a cookie but no delegate. It is not in the list
                // yet, so remove cannot find it.
                eventSinkHelper.m_EsportaPagineDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_EsportaPagineEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_EsportaPagine(__ZALVETOPro_EsportaPagineEventHandler handler)
        {
            try {
                // The null list case also covers a remove called after Dispose.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // The null check runs before Equals, so helpers without this event's
                        // delegate are skipped without a call.
                        if (((helper.m_EsportaPagineDelegate != null) 
                                    && helper.m_EsportaPagineDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Uses the cookie stored when this same helper was advised.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The count snapshot, not the current Count, drives this decision.
                            // Current Count is already one smaller here.
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_StampaDocumentoEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_StampaDocumento(__ZALVETOPro_StampaDocumentoEventHandler handler)
        {
            try {
                // The check and the Init call are atomic under the lock, so two threads adding at
                // once connect only once.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // Advise may be called many times on the same connection point; each call yields
                // its own cookie.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Filling only this event's field is what lets one helper type serve all events.
                eventSinkHelper.m_StampaDocumentoDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_StampaDocumentoEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_StampaDocumento(__ZALVETOPro_StampaDocumentoEventHandler handler)
        {
            try {
                // Safe to call for a handler that was never added: the loop finds no match and
                // nothing changes.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Matching stops at the first equal delegate, in registration order.
                        if (((helper.m_StampaDocumentoDelegate != null) 
                                    && helper.m_StampaDocumentoDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // After this call the source no longer raises events into this helper.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: three registrations across different events, and this one
                            // is removed. count is 3, so the other two keep the connection open.
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_StampaPagineEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_StampaPagine(__ZALVETOPro_StampaPagineEventHandler handler)
        {
            try {
                // Each of the sixteen add methods begins with this same lazy setup, so any of them
                // can open the connection.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // The cookie value is opaque here; the code only stores it for the matching
                // Unadvise.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                eventSinkHelper.m_StampaPagineDelegate = handler;
                // The list now holds this helper alongside helpers for any other events.
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_StampaPagineEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_StampaPagine(__ZALVETOPro_StampaPagineEventHandler handler)
        {
            try {
                // Registrations are tracked only in this list, so a helper missing from it cannot
                // be unadvised by this class.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Delegate equality rather than identity means the same method on the same
                        // target is enough to match.
                        if (((helper.m_StampaPagineDelegate != null) 
                                    && helper.m_StampaPagineDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Unadvise runs while the connection point is still held; the release
                            // below happens only afterwards.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // With both fields null, the provider is back in its initial
                                // state.
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_AfterPrintScreenAreaLenteEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_AfterPrintScreenAreaLente(__ZALVETOPro_AfterPrintScreenAreaLenteEventHandler handler)
        {
            try {
                // Re-entry after a full teardown works because Init recreates both the connection
                // point and the list.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // A throwing Advise leaves the provider connected but without this registration.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Exactly one delegate per helper is assigned by this class.
                eventSinkHelper.m_AfterPrintScreenAreaLenteDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_AfterPrintScreenAreaLenteEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_AfterPrintScreenAreaLente(__ZALVETOPro_AfterPrintScreenAreaLenteEventHandler handler)
        {
            try {
                // Shared guard: no event can be removed while no connection exists.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Helpers belonging to other events are skipped, because the test reads
                        // only this event's field.
                        if (((helper.m_AfterPrintScreenAreaLenteDelegate != null) 
                                    && helper.m_AfterPrintScreenAreaLenteDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // The stored cookie identifies exactly the one advise made for this
                            // helper.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Teardown happens only when this helper was the last of all events,
                            // not the last of this event.
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // Clearing the list drops the provider's references to all
                                // helpers, since none remain.
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_RefreshAnteprimaLenteEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_RefreshAnteprimaLente(__ZALVETOPro_RefreshAnteprimaLenteEventHandler handler)
        {
            try {
                // Any add can be the first one, so each repeats the connect step.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // The helper becomes reachable from the COM source as soon as Advise returns.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // The delegate is kept on the helper, not on this provider.
                eventSinkHelper.m_RefreshAnteprimaLenteDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_RefreshAnteprimaLenteEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_RefreshAnteprimaLente(__ZALVETOPro_RefreshAnteprimaLenteEventHandler handler)
        {
            try {
                // Without an existing list there are no cookies to unadvise, so the method simply
                // returns.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Only the delegate stored for this event is compared.
                        if (((helper.m_RefreshAnteprimaLenteDelegate != null) 
                                    && helper.m_RefreshAnteprimaLenteDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Disconnects only this helper; other registrations keep receiving
                            // events.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: helpers [X] and this is X. count 1 leads to release, so the
                            // next add reconnects from scratch.
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_AfterLenteClosedEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_AfterLenteClosed(__ZALVETOPro_AfterLenteClosedEventHandler handler)
        {
            try {
                // A null field after the last removal makes this call rebuild the connection.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // Advise needs the connection point Init just stored; calling it before Init would
                // fail on the null field.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Stored so remove_AfterLenteClosed can find this helper by the same delegate.
                eventSinkHelper.m_AfterLenteClosedDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_AfterLenteClosedEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_AfterLenteClosed(__ZALVETOPro_AfterLenteClosedEventHandler handler)
        {
            try {
                // The list reference is read under the lock, so it cannot be cleared midway
                // through the search.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Unequal delegates, such as different targets for the same method, do not
                        // match.
                        if (((helper.m_AfterLenteClosedDelegate != null) 
                                    && helper.m_AfterLenteClosedDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // The cookie was written by add_AfterLenteClosed right after its
                            // Advise.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Only the removal that empties the list releases the connection
                            // point.
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_CatturaAreaLenteEsternaEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_CatturaAreaLenteEsterna(__ZALVETOPro_CatturaAreaLenteEsternaEventHandler handler)
        {
            try {
                // One connection point per provider. Adds after the first skip Init.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // Each event needs no separate connection point; one source interface carries them
                // all.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // One helper per handler, keyed by this event's field.
                eventSinkHelper.m_CatturaAreaLenteEsternaDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_CatturaAreaLenteEsternaEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_CatturaAreaLenteEsterna(__ZALVETOPro_CatturaAreaLenteEsternaEventHandler handler)
        {
            try {
                // Same no-op path as the other removes when nothing is registered.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Finds the first helper registered for this event with an equal delegate.
                        if (((helper.m_CatturaAreaLenteEsternaDelegate != null) 
                                    && helper.m_CatturaAreaLenteEsternaDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Stops callbacks for this one registration.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: count 2 before removal means one helper remains, so the
                            // connection point is kept.
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_IncrementaZoomLenteEsternaEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_IncrementaZoomLenteEsterna(__ZALVETOPro_IncrementaZoomLenteEsternaEventHandler handler)
        {
            try {
                // The first add for any event connects; later adds skip this.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // A new cookie per Advise keeps duplicate registrations distinct.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Only this event's field is set on this new helper.
                eventSinkHelper.m_IncrementaZoomLenteEsternaDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_IncrementaZoomLenteEsternaEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_IncrementaZoomLenteEsterna(__ZALVETOPro_IncrementaZoomLenteEsternaEventHandler handler)
        {
            try {
                // The helper list and the connection point come and go together, so checking one
                // is enough here.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Removal needs an equal delegate; passing a different lambda with the
                        // same body creates a different delegate and does not match.
                        if (((helper.m_IncrementaZoomLenteEsternaDelegate != null) 
                                    && helper.m_IncrementaZoomLenteEsternaDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Uses the cookie saved for this helper by
                            // add_IncrementaZoomLenteEsterna.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // From here on, Dispose finds nothing to unadvise.
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_DecrementaZoomLenteEsternaEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_DecrementaZoomLenteEsterna(__ZALVETOPro_DecrementaZoomLenteEsternaEventHandler handler)
        {
            try {
                // The connection is made on demand under the same lock that guards the list.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // Failure here propagates to the caller; the empty finally block does not catch
                // it.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // This delegate is what remove_DecrementaZoomLenteEsterna compares against later.
                eventSinkHelper.m_DecrementaZoomLenteEsternaDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_DecrementaZoomLenteEsternaEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_DecrementaZoomLenteEsterna(__ZALVETOPro_DecrementaZoomLenteEsternaEventHandler handler)
        {
            try {
                // Guards against a remove arriving after the last handler of any event was
                // removed.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // The short-circuit && avoids calling Equals on a null field.
                        if (((helper.m_DecrementaZoomLenteEsternaDelegate != null) 
                                    && helper.m_DecrementaZoomLenteEsternaDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Unadvise by cookie, then possibly release below.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: count 1 means this was the only registration of any event,
                            // so the connection is dropped.
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_AfterProtocolloIvaIsMovedEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_AfterProtocolloIvaIsMoved(__ZALVETOPro_AfterProtocolloIvaIsMovedEventHandler handler)
        {
            try {
                // Handlers of all events share the connection this call may open.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // On success the helper is advised and its cookie is returned through the out
                // parameter.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Links this registration to the AfterProtocolloIvaIsMoved handler.
                eventSinkHelper.m_AfterProtocolloIvaIsMovedDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_AfterProtocolloIvaIsMovedEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_AfterProtocolloIvaIsMoved(__ZALVETOPro_AfterProtocolloIvaIsMovedEventHandler handler)
        {
            try {
                // Nothing to remove when no list exists.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Matched by this event's delegate field only.
                        if (((helper.m_AfterProtocolloIvaIsMovedDelegate != null) 
                                    && helper.m_AfterProtocolloIvaIsMovedDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // The cookie ends this helper's advise.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // When this was the last helper, the shared connection point is
                            // released.
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        // Implementation of add___ZALVETOPro_AfterSelAreaDocEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void add_AfterSelAreaDoc(__ZALVETOPro_AfterSelAreaDocEventHandler handler)
        {
            try {
                // Reconnects after teardown, or connects for the first time.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __ZALVETOPro_SinkHelper eventSinkHelper = new __ZALVETOPro_SinkHelper();
                int cookie = 0;
                // The source now holds the helper for callbacks.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Set last, before the helper is stored in the list.
                eventSinkHelper.m_AfterSelAreaDocDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            } finally {
            }
        }

        // Implementation of remove___ZALVETOPro_AfterSelAreaDocEventHandler
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void remove_AfterSelAreaDoc(__ZALVETOPro_AfterSelAreaDocEventHandler handler)
        {
            try {
                // Skipped entirely when no handler is registered.
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < count); index = (index + 1)) {
                        __ZALVETOPro_SinkHelper helper = ((__ZALVETOPro_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Finds the first helper registered for AfterSelAreaDoc whose delegate
                        // equals the handler.
                        if (((helper.m_AfterSelAreaDocDelegate != null) 
                                    && helper.m_AfterSelAreaDocDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Stops the source from calling this helper.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Releases the connection point only when no helper of any event
                            // remains.
                            if ((count <= 1)) {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            } finally {
            }
        }

        /// <summary>
        /// Unadvises every remaining registration and releases the connection point. The provider
        /// may be used again afterwards: a later add reconnects through Init.
        /// </summary>
        public void Dispose()
        {
            // Tracks whether Enter actually took the lock, so the finally block exits only a lock
            // that is held.
            bool lockTaken = false;
            try
            {
                // Locks the same object the synchronized add and remove methods use, so Dispose
                // never runs in the middle of a registration change.
                System.Threading.Monitor.Enter(this, ref lockTaken);
                // Null means nothing was ever added or the last handler was already removed, so
                // there is nothing to unadvise or release.
                if (this.m_ConnectionPoint != null)
                {
                    // The list is set whenever the connection point is, so reading Count here is
                    // valid. Every helper is unadvised in registration order.
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; index++)
                    {
                        __ZALVETOPro_SinkHelper helper = (__ZALVETOPro_SinkHelper)this.m_aEventSinkHelpers[index];
                        // If an Unadvise throws, the loop stops, the remaining helpers stay
                        // advised and both fields keep their values. The lock is still released by
                        // the finally block.
                        this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    }
                    // Released only after every cookie has been unadvised through it.
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                    this.m_ConnectionPoint = null;
                    // With both fields null, a repeat Dispose skips the block and a later add
                    // reconnects.
                    this.m_aEventSinkHelpers = null;
                }
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
            // Reached only when the locked block finished without an exception. It runs whether or
            // not a connection existed, and invokes the Finalize declared on object for this
            // instance through reflection.
            typeof(object).GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(this, null);
            // Tells the runtime not to run a finalizer for this instance later.
            GC.SuppressFinalize(this);
        }
    }
}
