/*
 * Gives managed code a creatable handle on a COM object whose methods and events are all declared
 * extern, so every call and every subscription is carried out by the runtime against the native
 * object rather than by any C# body. The class repeats the eight methods of _DPassport with the
 * same dispatch IDs and marshalling. It also offers eight events whose handler types are the
 * delegates that _DPassportEvents_SinkHelper invokes, so a caller creates the object, calls its
 * setters and queries, and hears back through those events.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;

namespace PASSPORTLib
{
    /// <summary>
    /// ComImport with this Guid makes new PassportClass() ask COM to create the object registered
    /// under that class ID. ClassInterface None keeps COM from seeing a generated class interface.
    /// ComSourceInterfaces names _DPassportEvents as the event interface, written as a
    /// null-separated list closed by a second null.
    /// </summary>
    [
        ComImport,
        Guid("F20CCB6D-EE55-11D0-81D6-444553540000"),
        TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl),
        ClassInterface(ClassInterfaceType.None),
        ComSourceInterfaces("PASSPORTLib._DPassportEvents\0\0")
    ]
    public class PassportClass : _DPassport, Passport, _DPassportEvents_Event
    {
        /// <summary>
        /// These dispatch IDs must equal the ones in _DPassport because calls reach the native
        /// object by ID. The two strings cross as BSTRs and reason as a 16-bit integer.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1)]
        public virtual extern void SetNetscapeNotifyUrl([MarshalAs(UnmanagedType.BStr)] string url, [MarshalAs(UnmanagedType.BStr)] string file, short reason);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(2)]
        public virtual extern void SetNetscapeWindowHandle(ref short hwnd);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(3)]
        public virtual extern void SetConfigFile([MarshalAs(UnmanagedType.BStr)] string file);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(4)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetVersion();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(5)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string AvatarGetNickname(short handle);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(6)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string SceneGetName(short handle);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(7)]
        public virtual extern bool Register(short subscribe);
        /// <summary>
        /// Uses a negative dispatch ID outside the 1 to 7 run of the other methods, so late-bound
        /// callers must ask for exactly that ID.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(-552)]
        public virtual extern void AboutBox();

        /// <summary>
        /// Extern events have no add or remove body; subscribing and unsubscribing are handled by
        /// the runtime, not by C# code in this class.
        /// </summary>
        public virtual extern event _DPassportEvents_OnStatusMessageEventHandler OnStatusMessage;
        public virtual extern event _DPassportEvents_OnAvatarNewEventHandler OnAvatarNew;
        public virtual extern event _DPassportEvents_OnAvatarDeleteEventHandler OnAvatarDelete;
        public virtual extern event _DPassportEvents_OnSceneNewEventHandler OnSceneNew;
        public virtual extern event _DPassportEvents_OnSceneChangeEventHandler OnSceneChange;
        public virtual extern event _DPassportEvents_OnSceneDeleteEventHandler OnSceneDelete;
        public virtual extern event _DPassportEvents_OnSceneUpdateEventHandler OnSceneUpdate;
        public virtual extern event _DPassportEvents_OnAvatarUpdateEventHandler OnAvatarUpdate;
    }
}
