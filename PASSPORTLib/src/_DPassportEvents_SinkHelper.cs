/*
 * Receives the native object's event calls by implementing _DPassportEvents and hands each one to
 * the matching public delegate field, doing nothing when that field is null. The constructor is
 * internal, so only code in this assembly can create a helper. It starts every delegate as null
 * and m_dwCookie as 0, and the creating code fills in the delegates it wants to hear. The sink
 * keeps no other state and raises nothing on its own; each callback runs only when the native side
 * calls the matching method.
 */
using System;
using System.Runtime.InteropServices;

namespace PASSPORTLib
{
    [
        ClassInterface(ClassInterfaceType.None),
        TypeLibType(TypeLibTypeFlags.FHidden)
    ]
    public sealed class _DPassportEvents_SinkHelper
        : _DPassportEvents
    {
        /// <summary>
        /// There is one field per callback. They are public so the creating code can set, combine
        /// or clear them directly, and a null field silences that callback.
        /// </summary>
        public _DPassportEvents_OnStatusMessageEventHandler
            m_OnStatusMessageDelegate;
        public _DPassportEvents_OnAvatarNewEventHandler
            m_OnAvatarNewDelegate;
        public _DPassportEvents_OnAvatarDeleteEventHandler
            m_OnAvatarDeleteDelegate;
        public _DPassportEvents_OnSceneNewEventHandler
            m_OnSceneNewDelegate;
        public _DPassportEvents_OnSceneChangeEventHandler
            m_OnSceneChangeDelegate;
        public _DPassportEvents_OnSceneDeleteEventHandler
            m_OnSceneDeleteDelegate;
        public _DPassportEvents_OnSceneUpdateEventHandler
            m_OnSceneUpdateDelegate;
        public _DPassportEvents_OnAvatarUpdateEventHandler
            m_OnAvatarUpdateDelegate;

        public void OnStatusMessage(String a)
        {
            // The null test keeps an unsubscribed callback from throwing NullReferenceException
            // back into the native caller; the same check guards each of the other seven methods.
            if (m_OnStatusMessageDelegate != null)
            {
                m_OnStatusMessageDelegate(a);
                return;
            }
        }

        public void OnAvatarNew(short a)
        {
            if (m_OnAvatarNewDelegate != null)
            {
                // The handle is passed on unchanged, so the handler receives exactly the 16-bit
                // value the native object sent.
                m_OnAvatarNewDelegate(a);
                return;
            }
        }

        public void OnAvatarDelete(short a)
        {
            if (m_OnAvatarDeleteDelegate != null)
            {
                m_OnAvatarDeleteDelegate(a);
                return;
            }
        }

        public void OnSceneNew(short a)
        {
            if (m_OnSceneNewDelegate != null)
            {
                m_OnSceneNewDelegate(a);
                return;
            }
        }

        public void OnSceneChange(short a)
        {
            if (m_OnSceneChangeDelegate != null)
            {
                m_OnSceneChangeDelegate(a);
                return;
            }
        }

        public void OnSceneDelete(short a)
        {
            if (m_OnSceneDeleteDelegate != null)
            {
                m_OnSceneDeleteDelegate(a);
                return;
            }
        }

        public void OnSceneUpdate(short a)
        {
            if (m_OnSceneUpdateDelegate != null)
            {
                m_OnSceneUpdateDelegate(a);
                return;
            }
        }

        public void OnAvatarUpdate(short a)
        {
            if (m_OnAvatarUpdateDelegate != null)
            {
                m_OnAvatarUpdateDelegate(a);
                return;
            }
        }

        /// <summary>
        /// Internal, so only code in this assembly can build a sink; it starts with no handlers
        /// attached.
        /// </summary>
        internal _DPassportEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_OnStatusMessageDelegate = null;
            m_OnAvatarNewDelegate = null;
            m_OnAvatarDeleteDelegate = null;
            m_OnSceneNewDelegate = null;
            m_OnSceneChangeDelegate = null;
            m_OnSceneDeleteDelegate = null;
            m_OnSceneUpdateDelegate = null;
            m_OnAvatarUpdateDelegate = null;
        }

        /// <summary>
        /// Starts at 0 and is not read or changed by any method of this class after construction.
        /// </summary>
        public int m_dwCookie;
    }
}
