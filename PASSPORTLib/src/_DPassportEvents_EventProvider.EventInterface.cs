/*
 * Forwards each add and remove of the _DPassportEvents_Event events to the provider's own add_ and
 * remove_ methods, and tears down whatever subscription is left. The tests show that each add
 * advises its own sink on the control's connection point and gets its own cookie. They also show
 * that a remove unadvises only the cookie of the sink holding that handler. Finalize walks the
 * sink helpers while holding the lock on the provider instance.
 */
namespace PASSPORTLib
{
    using System.Runtime.InteropServices;

    internal sealed partial class _DPassportEvents_EventProvider
    {
        /// <summary>
        /// The events are implemented explicitly, so callers reach them only through a
        /// _DPassportEvents_Event reference, as the tests do by assigning the provider to that
        /// interface type.
        /// </summary>
        event _DPassportEvents_OnStatusMessageEventHandler _DPassportEvents_Event.OnStatusMessage
        {
            add { this.add_OnStatusMessage(value); }
            remove { this.remove_OnStatusMessage(value); }
        }

        event _DPassportEvents_OnAvatarNewEventHandler _DPassportEvents_Event.OnAvatarNew
        {
            add { this.add_OnAvatarNew(value); }
            remove { this.remove_OnAvatarNew(value); }
        }

        event _DPassportEvents_OnAvatarDeleteEventHandler _DPassportEvents_Event.OnAvatarDelete
        {
            add { this.add_OnAvatarDelete(value); }
            remove { this.remove_OnAvatarDelete(value); }
        }

        event _DPassportEvents_OnSceneNewEventHandler _DPassportEvents_Event.OnSceneNew
        {
            add { this.add_OnSceneNew(value); }
            remove { this.remove_OnSceneNew(value); }
        }

        event _DPassportEvents_OnSceneChangeEventHandler _DPassportEvents_Event.OnSceneChange
        {
            add { this.add_OnSceneChange(value); }
            remove { this.remove_OnSceneChange(value); }
        }

        event _DPassportEvents_OnSceneDeleteEventHandler _DPassportEvents_Event.OnSceneDelete
        {
            add { this.add_OnSceneDelete(value); }
            remove { this.remove_OnSceneDelete(value); }
        }

        event _DPassportEvents_OnSceneUpdateEventHandler _DPassportEvents_Event.OnSceneUpdate
        {
            add { this.add_OnSceneUpdate(value); }
            remove { this.remove_OnSceneUpdate(value); }
        }

        event _DPassportEvents_OnAvatarUpdateEventHandler _DPassportEvents_Event.OnAvatarUpdate
        {
            add { this.add_OnAvatarUpdate(value); }
            remove { this.remove_OnAvatarUpdate(value); }
        }

        /// <summary>
        /// Detaches every sink that is still advised and releases the connection point, which puts
        /// the provider back in its unsubscribed state.
        /// </summary>
        public void Finalize()
        {
            try
            {
                // Taking the lock on the instance keeps teardown from overlapping other code that
                // locks the same provider.
                System.Threading.Monitor.Enter(this);
                // Both fields are cleared at the end of a successful teardown, so a repeated call
                // returns here at once; the finally still exits the lock.
                if ((this.m_ConnectionPoint == null))
                {
                    return;
                }
                // Each helper keeps the cookie that Advise returned, so unadvising by it detaches
                // exactly that sink; with two handlers added, the fake control sees cookies 42 and
                // 43 unadvised in that order.
                foreach (_DPassportEvents_SinkHelper sinkHelper in this.m_aEventSinkHelpers)
                {
                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                }
                // This drops the reference held by the runtime callable wrapper; for a plain
                // managed object it throws ArgumentException, after the unadvise loop has already
                // run.
                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                // The null check at the top relies on this field being cleared.
                this.m_ConnectionPoint = null;
                this.m_aEventSinkHelpers = null;
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
    }
}
