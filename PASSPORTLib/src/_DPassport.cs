/*
 * Declares the late-bound interface that PassportClass implements. Because it is IDispatch-based,
 * each call is looked up by its DispId and sent through Invoke, so the IDs, not the member order,
 * must match what the native object expects. Its type-library flags mark it hidden and
 * dispatchable, and its eight members mirror PassportClass one for one with the same IDs and BSTR
 * marshalling.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;

namespace PASSPORTLib
{
    [
        ComImport,
        Guid("F20CCB82-EE55-11D0-81D6-444553540000"),
        TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden),
        InterfaceType(ComInterfaceType.InterfaceIsIDispatch)
    ]
    public interface _DPassport
    {
        /// <summary>
        /// Both strings are marshalled as BSTRs, and reason crosses as a 16-bit integer, so only
        /// values from -32768 to 32767 can be passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1)]
        void SetNetscapeNotifyUrl([MarshalAs(UnmanagedType.BStr)] string url, [MarshalAs(UnmanagedType.BStr)] string file, short reason);
        /// <summary>
        /// hwnd is passed by reference, so after the call the caller's variable holds whatever
        /// value the object leaves in it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(2)]
        void SetNetscapeWindowHandle(ref short hwnd);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(3)]
        void SetConfigFile([MarshalAs(UnmanagedType.BStr)] string file);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(4)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetVersion();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(5)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string AvatarGetNickname(short handle);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(6)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string SceneGetName(short handle);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(7)]
        bool Register(short subscribe);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(-552)]
        void AboutBox();
    }
}
