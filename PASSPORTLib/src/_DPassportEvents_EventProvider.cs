/*
 * Connects .NET event handlers to a COM object's outgoing event interface through its connection
 * point. The constructor keeps the object's connection point container, and the first add of any
 * event runs Init, which looks up one connection point and creates the list of sink helpers. Each
 * add creates a new sink helper holding one delegate, subscribes it with Advise, and records the
 * returned cookie so the matching remove can Unadvise it. All adds and removes lock on the
 * provider instance, and removing the last helper releases the connection point so a later add
 * runs Init again.
 */
namespace PASSPORTLib
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Threading;
    
    
    internal sealed partial class _DPassportEvents_EventProvider : _DPassportEvents_Event, System.IDisposable
    {
        
        /// <summary>
        /// Set once by the constructor and kept for the provider's lifetime, so Init can look up
        /// the connection point again after a full teardown.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// One entry per handler added: each element is a sink helper carrying one delegate and its
        /// cookie, and it is null both before the first add and after the last remove.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Null until Init runs and again after the last helper is removed; add methods test this
        /// field to decide whether Init must run.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Must run under the provider's lock and only while the connection point is null, because
        /// it replaces both the connection point and the helper list, which would drop helpers
        /// already advised.
        /// </summary>
        private void Init()
        {
            IConnectionPoint pCP = null;
            // Interface ID of the outgoing event interface, built from a fixed 16-byte array and
            // passed by reference because the lookup takes it by reference.
            System.Guid tmp = new System.Guid(new byte[] {
                        131,
                        203,
                        12,
                        242,
                        85,
                        238,
                        208,
                        17,
                        129,
                        214,
                        68,
                        69,
                        83,
                        84,
                        0,
                        0});
            // If the container has no connection point for this ID, the exception leaves both
            // fields unchanged, so the calling add fails and a later add tries Init again.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tmp, out pCP);
            this.m_ConnectionPoint = pCP;
            // Created only after the connection point is found, so a failed lookup never leaves a
            // list without a connection point.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Subscribes one status-message handler; calling it twice with the same delegate creates
        /// two helpers and two cookies, each needing its own remove.
        /// </summary>
        public void add_OnStatusMessage(_DPassportEvents_OnStatusMessageEventHandler handler)
        {
            _DPassportEvents_SinkHelper sinkHelper = null;
            int cookie = 0;
            try
            {
                // Locking on this instance serializes every add and remove of every event, so the
                // null check, Init and the list update below act as one step.
                System.Threading.Monitor.Enter(this);
                // True on the first add of any event and again after the last remove released the
                // connection point.
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                // A fresh helper per handler, so one helper only ever carries the delegate of the
                // event it was created for.
                sinkHelper = new _DPassportEvents_SinkHelper();
                cookie = 0;
                // The connection point returns a cookie that identifies this subscription; it is
                // the only value Unadvise accepts later.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                // Stored on the helper because the remove method finds the subscription through
                // the helper, not through the cookie.
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnStatusMessageDelegate = handler;
                // Added only after Advise returns, so if Advise throws, no helper without a cookie
                // is left in the list.
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                // Runs on success and on failure, so an exception from Init or Advise still
                // releases the lock.
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes at most one subscription per call: the first helper in list order whose
        /// status-message delegate equals the handler.
        /// </summary>
        public void remove_OnStatusMessage(_DPassportEvents_OnStatusMessageEventHandler handler)
        {
            try
            {
                System.Threading.Monitor.Enter(this);
                // Nothing has been added since construction or since the last teardown, so there
                // is nothing to unsubscribe; the finally block still releases the lock.
                if ((this.m_aEventSinkHelpers == null))
                {
                    return;
                }
                // Captured before any removal; the loop breaks right after removing, so the
                // shrinking list never makes it index past the end.
                int count = this.m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1))
                {
                    _DPassportEvents_SinkHelper sinkHelper = ((_DPassportEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    // Helpers added for other events leave this field null and are skipped, and a
                    // null handler never matches. Delegate equality compares target and method, so
                    // a new delegate built from the same method and target still matches.
                    if (((sinkHelper.m_OnStatusMessageDelegate != null) 
                                && sinkHelper.m_OnStatusMessageDelegate.Equals(handler)))
                    {
                        // Removing from the list before Unadvise means an exception from Unadvise
                        // still leaves the helper out of the list.
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        // Ends the COM subscription of this one helper; other helpers keep their
                        // own cookies and stay advised.
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        // Uses the count taken before removal. Example: with 3 helpers, removing
                        // one gives count 3, so the connection point stays; with 1 helper, count
                        // is 1 and the list is now empty, so everything is released.
                        if ((count <= 1))
                        {
                            // Drops the runtime's reference to the connection point once no helper
                            // uses it.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            // Nulling both fields brings the provider back to its state before the
                            // first add, so the next add runs Init again.
                            this.m_aEventSinkHelpers = null;
                        }
                        // Stops after the first match, so a handler added twice still has one
                        // subscription after one remove.
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same subscription steps as for status messages, but the new helper carries only an
        /// avatar-new delegate.
        /// </summary>
        public void add_OnAvatarNew(_DPassportEvents_OnAvatarNewEventHandler handler)
        {
            _DPassportEvents_SinkHelper sinkHelper = null;
            int cookie = 0;
            try
            {
                System.Threading.Monitor.Enter(this);
                // The connection point and list are shared by all events, so an add for one event
                // reuses a connection point first set up by an add for another.
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                sinkHelper = new _DPassportEvents_SinkHelper();
                cookie = 0;
                // Each Advise creates a separate COM subscription, so a provider with several
                // handlers holds several advised helpers on the same connection point.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAvatarNewDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Searches only the avatar-new delegate field of each helper, so handlers for other events
        /// cannot be removed by this method.
        /// </summary>
        public void remove_OnAvatarNew(_DPassportEvents_OnAvatarNewEventHandler handler)
        {
            try
            {
                System.Threading.Monitor.Enter(this);
                if ((this.m_aEventSinkHelpers == null))
                {
                    return;
                }
                int count = this.m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1))
                {
                    _DPassportEvents_SinkHelper sinkHelper = ((_DPassportEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((sinkHelper.m_OnAvatarNewDelegate != null) 
                                && sinkHelper.m_OnAvatarNewDelegate.Equals(handler)))
                    {
                        // Example: with helpers for status message at index 0 and avatar new at
                        // index 1, this removes index 1 and leaves the status-message helper
                        // advised.
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        // Teardown depends only on the total helper count across all events, not
                        // on how many avatar-new handlers remain.
                        if ((count <= 1))
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same steps again; only the delegate field set on the helper differs, so a change to the
        /// subscription logic has to be made in each add method alike.
        /// </summary>
        public void add_OnAvatarDelete(_DPassportEvents_OnAvatarDeleteEventHandler handler)
        {
            _DPassportEvents_SinkHelper sinkHelper = null;
            int cookie = 0;
            try
            {
                System.Threading.Monitor.Enter(this);
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                sinkHelper = new _DPassportEvents_SinkHelper();
                cookie = 0;
                // The cookie is written through an out parameter and stays 0 if Advise throws;
                // that helper is then never added.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAvatarDeleteDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first helper whose avatar-delete delegate equals the handler, leaving later
        /// duplicates advised.
        /// </summary>
        public void remove_OnAvatarDelete(_DPassportEvents_OnAvatarDeleteEventHandler handler)
        {
            try
            {
                System.Threading.Monitor.Enter(this);
                if ((this.m_aEventSinkHelpers == null))
                {
                    return;
                }
                int count = this.m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1))
                {
                    _DPassportEvents_SinkHelper sinkHelper = ((_DPassportEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((sinkHelper.m_OnAvatarDeleteDelegate != null) 
                                && sinkHelper.m_OnAvatarDeleteDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        // Example: one avatar-delete helper and nothing else gives count 1, so
                        // after removal the connection point is released and both fields are
                        // nulled.
                        if ((count <= 1))
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes a scene-new handler on the shared connection point, running Init first if
        /// none is held.
        /// </summary>
        public void add_OnSceneNew(_DPassportEvents_OnSceneNewEventHandler handler)
        {
            _DPassportEvents_SinkHelper sinkHelper = null;
            int cookie = 0;
            try
            {
                System.Threading.Monitor.Enter(this);
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                sinkHelper = new _DPassportEvents_SinkHelper();
                cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnSceneNewDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// A handler never added here, or already removed, runs through the whole list without a
        /// match and changes nothing.
        /// </summary>
        public void remove_OnSceneNew(_DPassportEvents_OnSceneNewEventHandler handler)
        {
            try
            {
                System.Threading.Monitor.Enter(this);
                if ((this.m_aEventSinkHelpers == null))
                {
                    return;
                }
                int count = this.m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1))
                {
                    _DPassportEvents_SinkHelper sinkHelper = ((_DPassportEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((sinkHelper.m_OnSceneNewDelegate != null) 
                                && sinkHelper.m_OnSceneNewDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if ((count <= 1))
                        {
                            // Releasing while a handler for another event is still added cannot
                            // happen here, because count counts helpers of every event.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes a scene-change handler with its own helper and cookie.
        /// </summary>
        public void add_OnSceneChange(_DPassportEvents_OnSceneChangeEventHandler handler)
        {
            _DPassportEvents_SinkHelper sinkHelper = null;
            int cookie = 0;
            try
            {
                System.Threading.Monitor.Enter(this);
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                sinkHelper = new _DPassportEvents_SinkHelper();
                cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnSceneChangeDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Finds the scene-change helper by delegate equality and unadvises it with its stored
        /// cookie.
        /// </summary>
        public void remove_OnSceneChange(_DPassportEvents_OnSceneChangeEventHandler handler)
        {
            try
            {
                System.Threading.Monitor.Enter(this);
                if ((this.m_aEventSinkHelpers == null))
                {
                    return;
                }
                int count = this.m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1))
                {
                    _DPassportEvents_SinkHelper sinkHelper = ((_DPassportEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((sinkHelper.m_OnSceneChangeDelegate != null) 
                                && sinkHelper.m_OnSceneChangeDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        // The cookie must come from the same connection point that is held now;
                        // after a teardown and a new Init, no helper from before remains in the
                        // list.
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if ((count <= 1))
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes a scene-delete handler; the lock covers Init, Advise and the list update
        /// together.
        /// </summary>
        public void add_OnSceneDelete(_DPassportEvents_OnSceneDeleteEventHandler handler)
        {
            _DPassportEvents_SinkHelper sinkHelper = null;
            int cookie = 0;
            try
            {
                System.Threading.Monitor.Enter(this);
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                sinkHelper = new _DPassportEvents_SinkHelper();
                cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnSceneDeleteDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one scene-delete subscription and tears down the connection point when it was
        /// the last helper.
        /// </summary>
        public void remove_OnSceneDelete(_DPassportEvents_OnSceneDeleteEventHandler handler)
        {
            try
            {
                System.Threading.Monitor.Enter(this);
                if ((this.m_aEventSinkHelpers == null))
                {
                    return;
                }
                // The count covers helpers of all events, so scene-delete helpers are found among
                // others by the null check below.
                int count = this.m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1))
                {
                    _DPassportEvents_SinkHelper sinkHelper = ((_DPassportEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((sinkHelper.m_OnSceneDeleteDelegate != null) 
                                && sinkHelper.m_OnSceneDeleteDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if ((count <= 1))
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes a scene-update handler through a new helper advised on the shared connection
        /// point.
        /// </summary>
        public void add_OnSceneUpdate(_DPassportEvents_OnSceneUpdateEventHandler handler)
        {
            _DPassportEvents_SinkHelper sinkHelper = null;
            int cookie = 0;
            try
            {
                System.Threading.Monitor.Enter(this);
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                sinkHelper = new _DPassportEvents_SinkHelper();
                cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnSceneUpdateDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one scene-update subscription, matching by delegate equality and stopping at the
        /// first match.
        /// </summary>
        public void remove_OnSceneUpdate(_DPassportEvents_OnSceneUpdateEventHandler handler)
        {
            try
            {
                System.Threading.Monitor.Enter(this);
                if ((this.m_aEventSinkHelpers == null))
                {
                    return;
                }
                int count = this.m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1))
                {
                    _DPassportEvents_SinkHelper sinkHelper = ((_DPassportEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((sinkHelper.m_OnSceneUpdateDelegate != null) 
                                && sinkHelper.m_OnSceneUpdateDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if ((count <= 1))
                        {
                            // After this release the field is set to null at once, so no later
                            // call uses the released connection point.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an avatar-update handler; like every add, it leaves exactly one more helper
        /// in the list when it succeeds.
        /// </summary>
        public void add_OnAvatarUpdate(_DPassportEvents_OnAvatarUpdateEventHandler handler)
        {
            _DPassportEvents_SinkHelper sinkHelper = null;
            int cookie = 0;
            try
            {
                System.Threading.Monitor.Enter(this);
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                sinkHelper = new _DPassportEvents_SinkHelper();
                cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAvatarUpdateDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one avatar-update subscription and releases the shared connection point when no
        /// helper remains.
        /// </summary>
        public void remove_OnAvatarUpdate(_DPassportEvents_OnAvatarUpdateEventHandler handler)
        {
            try
            {
                System.Threading.Monitor.Enter(this);
                if ((this.m_aEventSinkHelpers == null))
                {
                    return;
                }
                int count = this.m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1))
                {
                    _DPassportEvents_SinkHelper sinkHelper = ((_DPassportEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    // Helpers created by other add methods leave this field null, so only
                    // avatar-update helpers can match here.
                    if (((sinkHelper.m_OnAvatarUpdateDelegate != null) 
                                && sinkHelper.m_OnAvatarUpdateDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if ((count <= 1))
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Only stores the container; no connection point is looked up until the first add. A null
        /// container passes the cast and only throws when Init first uses it.
        /// </summary>
        public _DPassportEvents_EventProvider(object container)
        {
            // The cast throws if the object does not implement the connection point container
            // interface, so a wrong object fails at construction.
            this.m_ConnectionPointContainer = ((IConnectionPointContainer)(container));
        }
        
        /// <summary>
        /// Runs the class's Finalize method directly, then tells the garbage collector not to run
        /// it again for this instance.
        /// </summary>
        public void Dispose()
        {
            Finalize();
            // Called after Finalize so that cleanup runs once through Dispose rather than a second
            // time on the finalizer thread.
            System.GC.SuppressFinalize(this);
        }
    }
}
