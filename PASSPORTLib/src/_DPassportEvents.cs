/*
 * Declares the callback interface the native object calls to report status text and the creation,
 * change, update and deletion of avatars and scenes, each identified by a 16-bit handle.
 * _DPassportEvents_SinkHelper implements it and forwards each call to a delegate, and
 * PassportClass names it in ComSourceInterfaces. The DispIds 1 to 8 are what the object calls by,
 * so renumbering them would misroute callbacks.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;

namespace PASSPORTLib
{
    [
        ComImport,
        Guid("F20CCB83-EE55-11D0-81D6-444553540000"),
        TypeLibType(TypeLibTypeFlags.FDispatchable),
        InterfaceType(ComInterfaceType.InterfaceIsIDispatch)
    ]
    public interface _DPassportEvents
    {
        /// <summary>
        /// The message arrives as a BSTR; this is the only callback that carries text instead of a
        /// handle.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1)]
        void OnStatusMessage([MarshalAs(UnmanagedType.BStr)] string message);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(2)]
        void OnAvatarNew(short handle);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(3)]
        void OnAvatarDelete(short handle);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(4)]
        void OnSceneNew(short handle);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(5)]
        void OnSceneChange(short handle);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(6)]
        void OnSceneDelete(short handle);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(7)]
        void OnSceneUpdate(short handle);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(8)]
        void OnAvatarUpdate(short handle);
    }
}
