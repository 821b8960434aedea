/*
 * Connects .NET delegates to a COM object's outgoing interface through the standard
 * connection-point mechanism, covering seven events of __PDFUltimate_Event. The constructor only
 * stores the container; the first add_ call runs Init, which finds the connection point and
 * creates the shared list of sink helpers. Each add_ call advises a new sink helper holding one
 * delegate, and each remove_ call unadvises the first matching helper, releasing the connection
 * point once the last helper is gone. Dispose unadvises whatever is left. Every add_, remove_ and
 * Dispose call locks on the instance, so these shared fields are only changed under that monitor.
 */
namespace GaldeZo
{
    internal sealed partial class __PDFUltimate_EventProvider : __PDFUltimate_Event, System.IDisposable
    {
        /// <summary>
        /// Set once by the constructor and never cleared; Init queries it each time the connection
        /// point has to be looked up again.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Holds one sink helper per subscribed handler, for all seven events together, so its
        /// Count spans every event. It is null before the first add_ call and again after the last
        /// helper is removed or after Dispose.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Null means no active connection; add_ methods test it to decide whether Init must run,
        /// and it is reset to null together with the helper list.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Called only from the add_ methods while the instance lock is held, and only when
        /// m_ConnectionPoint is null.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint = null;
            // The outgoing interface ID is built from a 16-byte array in the layout the
            // Guid(byte[]) constructor expects.
            System.Guid riid = new System.Guid(new byte[]
			{
				156,
				181,
				93,
				23,
				139,
				175,
				219,
				72,
				171,
				175,
				219,
				42,
				44,
				15,
				217,
				107
			});
            // FindConnectionPoint is declared void, so a failing HRESULT surfaces as an exception;
            // the assignments below are then skipped, m_ConnectionPoint stays null, and the next
            // add_ call tries again.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref riid, out connectionPoint);
            this.m_ConnectionPoint = (System.Runtime.InteropServices.ComTypes.IConnectionPoint)connectionPoint;
            // A fresh list is made on every Init, so the list and the connection point are created
            // and discarded as a pair.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Each call makes its own COM connection, so subscribing the same handler twice gives two
        /// helpers and two cookies.
        /// </summary>
        public void add_SetFirstLastPageDoc(__PDFUltimate_SetFirstLastPageDocEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                // Monitor.Enter with lockTaken lets the finally block release the lock only if it
                // was actually acquired, even when an exception interrupts the call.
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    // Lazy setup means a provider with no subscribers never queries the container.
                    this.Init();
                }
                __PDFUltimate_SinkHelper sinkHelper = new __PDFUltimate_SinkHelper();
                int dwCookie = 0;
                // Advise hands the sink helper to the COM source and returns a cookie that
                // identifies this one connection; it is the only value Unadvise accepts later. If
                // Advise throws, the helper is never added to the list.
                this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                // Only this event's delegate field is filled in; the other fields on this helper
                // stay null, which is how the remove_ methods tell which event a helper belongs
                // to.
                sinkHelper.m_SetFirstLastPageDocDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribing a handler that was never added, or calling this after Dispose, finds
        /// nothing and returns without error.
        /// </summary>
        public void remove_SetFirstLastPageDoc(__PDFUltimate_SetFirstLastPageDocEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                // A null list means nothing is subscribed, either because no add_ call has run yet
                // or because the connection was already torn down.
                if (this.m_aEventSinkHelpers != null)
                {
                    // count is captured before any removal and still counts helpers for every
                    // event, not only this one.
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __PDFUltimate_SinkHelper sinkHelper = (__PDFUltimate_SinkHelper)this.m_aEventSinkHelpers[index];
                            // Delegate Equals compares target and method, so a new delegate built
                            // from the same method on the same object matches. Only the first
                            // match is removed; a handler added twice needs two remove calls.
                            if (sinkHelper.m_SetFirstLastPageDocDelegate != null && sinkHelper.m_SetFirstLastPageDocDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                // Unadvise ends the COM connection for just this helper's cookie;
                                // the other helpers keep their own connections.
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                // Example: helpers for AfterLoadPage and this event give count 2;
                                // removing this one leaves one helper, count > 1 holds, and the
                                // connection point is kept. With count 1 the list is now empty, so
                                // the shared state is torn down below.
                                if (count > 1)
                                {
                                    break;
                                }
                                // Releasing comes after Unadvise because the Unadvise call needs a
                                // live connection point; nulling both fields lets a later add_
                                // call run Init again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index++;
                            if (index >= count)
                            {
                                // No helper matched; the list and connection are left unchanged.
                                return;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same scheme as add_SetFirstLastPageDoc: lazy Init, then one advised helper per handler.
        /// </summary>
        public void add_AfterLoadPage(__PDFUltimate_AfterLoadPageEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __PDFUltimate_SinkHelper sinkHelper = new __PDFUltimate_SinkHelper();
                int dwCookie = 0;
                // The cookie returned here is the only handle remove_AfterLoadPage and Dispose
                // have for ending this connection.
                this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                // Only the AfterLoadPage field is set, so remove_AfterLoadPage can pick this
                // helper out of the shared list.
                sinkHelper.m_AfterLoadPageDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Searches only helpers whose AfterLoadPage delegate is set; helpers for other events are
        /// skipped.
        /// </summary>
        public void remove_AfterLoadPage(__PDFUltimate_AfterLoadPageEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __PDFUltimate_SinkHelper sinkHelper = (__PDFUltimate_SinkHelper)this.m_aEventSinkHelpers[index];
                            if (sinkHelper.m_AfterLoadPageDelegate != null && sinkHelper.m_AfterLoadPageDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                // count is the size before removal across all events, so the
                                // connection survives while any other event still has a
                                // subscriber.
                                if (count > 1)
                                {
                                    break;
                                }
                                // Last helper gone: release the connection point and drop the list
                                // so the next add_ call starts from Init.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index++;
                            if (index >= count)
                            {
                                return;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes through the same shared connection point as the other events, running Init
        /// first if none is open.
        /// </summary>
        public void add_StartLoadThums(__PDFUltimate_StartLoadThumsEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __PDFUltimate_SinkHelper sinkHelper = new __PDFUltimate_SinkHelper();
                int dwCookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                // Only the StartLoadThums field is filled in, marking which event this helper
                // serves.
                sinkHelper.m_StartLoadThumsDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Example: one StartLoadThums helper alone in the list gives count 1, so removing it
        /// releases the connection point and nulls both fields.
        /// </summary>
        public void remove_StartLoadThums(__PDFUltimate_StartLoadThumsEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __PDFUltimate_SinkHelper sinkHelper = (__PDFUltimate_SinkHelper)this.m_aEventSinkHelpers[index];
                            if (sinkHelper.m_StartLoadThumsDelegate != null && sinkHelper.m_StartLoadThumsDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if (count > 1)
                                {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index++;
                            // Reaching the end without a match leaves everything as it was.
                            if (index >= count)
                            {
                                return;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// One new sink helper and one Advise call per handler, under the instance lock.
        /// </summary>
        public void add_StopLoadThums(__PDFUltimate_StopLoadThumsEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __PDFUltimate_SinkHelper sinkHelper = new __PDFUltimate_SinkHelper();
                int dwCookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                // Only the StopLoadThums field is set; remove_StopLoadThums relies on this to find
                // the helper.
                sinkHelper.m_StopLoadThumsDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removes at most one helper, the first whose StopLoadThums delegate equals the handler.
        /// </summary>
        public void remove_StopLoadThums(__PDFUltimate_StopLoadThumsEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __PDFUltimate_SinkHelper sinkHelper = (__PDFUltimate_SinkHelper)this.m_aEventSinkHelpers[index];
                            if (sinkHelper.m_StopLoadThumsDelegate != null && sinkHelper.m_StopLoadThumsDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                // If other helpers remain, whatever event they belong to, the
                                // connection point must stay open for them.
                                if (count > 1)
                                {
                                    break;
                                }
                                // Reached only when this helper was the last one in the list.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index++;
                            if (index >= count)
                            {
                                return;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// If Init throws, nothing is added and the lock is still released by the finally block.
        /// </summary>
        public void add_AfterUpdateStuttDoc(__PDFUltimate_AfterUpdateStuttDocEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __PDFUltimate_SinkHelper sinkHelper = new __PDFUltimate_SinkHelper();
                int dwCookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                // Only the AfterUpdateStuttDoc field is filled in, which marks the helper's event.
                sinkHelper.m_AfterUpdateStuttDocDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// The null check on the delegate field skips helpers that belong to other events before
        /// Equals is called.
        /// </summary>
        public void remove_AfterUpdateStuttDoc(__PDFUltimate_AfterUpdateStuttDocEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __PDFUltimate_SinkHelper sinkHelper = (__PDFUltimate_SinkHelper)this.m_aEventSinkHelpers[index];
                            if (sinkHelper.m_AfterUpdateStuttDocDelegate != null && sinkHelper.m_AfterUpdateStuttDocDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                // Example: helpers for StartLoadThums, StopLoadThums and this
                                // event give count 3; after removing this one two remain, so the
                                // connection is kept.
                                if (count > 1)
                                {
                                    break;
                                }
                                // Count was 1, so the list is now empty; release the connection
                                // point and reset both fields.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index++;
                            if (index >= count)
                            {
                                return;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Advises a new helper even when a helper for ResizeThumbs already exists; handlers are
        /// not merged into one helper.
        /// </summary>
        public void add_ResizeThumbs(__PDFUltimate_ResizeThumbsEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __PDFUltimate_SinkHelper sinkHelper = new __PDFUltimate_SinkHelper();
                int dwCookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                // Only the ResizeThumbs field is filled in, so this helper answers only to
                // remove_ResizeThumbs.
                sinkHelper.m_ResizeThumbsDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// With an empty or null list there is nothing to match, and the call does nothing.
        /// </summary>
        public void remove_ResizeThumbs(__PDFUltimate_ResizeThumbsEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __PDFUltimate_SinkHelper sinkHelper = (__PDFUltimate_SinkHelper)this.m_aEventSinkHelpers[index];
                            if (sinkHelper.m_ResizeThumbsDelegate != null && sinkHelper.m_ResizeThumbsDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                // Because count is taken before RemoveAt, count > 1 means at least
                                // one helper is still in the list.
                                if (count > 1)
                                {
                                    break;
                                }
                                // Unadvise has already run for this helper, so releasing now
                                // leaves no open connections behind.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index++;
                            if (index >= count)
                            {
                                return;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same lazy-init and advise sequence as the other add_ methods, sharing one connection
        /// point and one list.
        /// </summary>
        public void add_AfterPageThumbsSelected(__PDFUltimate_AfterPageThumbsSelectedEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __PDFUltimate_SinkHelper sinkHelper = new __PDFUltimate_SinkHelper();
                int dwCookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                // Only the AfterPageThumbsSelected field is filled in, tagging the helper with its
                // event.
                sinkHelper.m_AfterPageThumbsSelectedDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Delegate equality here follows Delegate.Equals, so the handler instance passed in does
        /// not have to be the same object that was added.
        /// </summary>
        public void remove_AfterPageThumbsSelected(__PDFUltimate_AfterPageThumbsSelectedEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __PDFUltimate_SinkHelper sinkHelper = (__PDFUltimate_SinkHelper)this.m_aEventSinkHelpers[index];
                            if (sinkHelper.m_AfterPageThumbsSelectedDelegate != null && sinkHelper.m_AfterPageThumbsSelectedDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                // Other helpers remain, so only this helper's connection ends.
                                if (count > 1)
                                {
                                    break;
                                }
                                // Last helper gone: release and null both fields so provider state
                                // matches a provider that has never been subscribed.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index++;
                            if (index >= count)
                            {
                                return;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        public __PDFUltimate_EventProvider(object container)
        {
            // The cast asks the COM object for IConnectionPointContainer and throws
            // InvalidCastException if the object does not support it. No connection point is
            // looked up until the first add_ call.
            this.m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
        }

        /// <summary>
        /// Ends every connection still open and releases the connection point. Runs Finalize
        /// through reflection, then SuppressFinalize keeps the garbage collector from calling
        /// it a second time.
        /// </summary>
        public void Dispose()
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                // A null connection point means nothing is subscribed or cleanup already ran, so a
                // second Dispose skips straight to the finalize step.
                if (this.m_ConnectionPoint != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    // Every helper still listed, whatever its event, has its own cookie, and each
                    // one is unadvised before the connection point is released.
                    for (int index = 0; index < count; index++)
                    {
                        __PDFUltimate_SinkHelper helper = (__PDFUltimate_SinkHelper)this.m_aEventSinkHelpers[index];
                        this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    }
                    // Releasing after all Unadvise calls matters, since they need the connection
                    // point to still be live.
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                    this.m_ConnectionPoint = null;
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
            // Invoke on a virtual method dispatches to the runtime type's override, so this runs
            // the instance's finalizer if the class defines one, and otherwise object.Finalize,
            // which does nothing; it runs after the lock is released.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }
}
