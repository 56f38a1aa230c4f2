/*
 * Handler type for status-message callbacks, taking the message marshalled as a BSTR and hidden
 * from COM.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;

namespace PASSPORTLib
{
    [ComVisible(false)]
    public delegate void _DPassportEvents_OnStatusMessageEventHandler([MarshalAs(UnmanagedType.BStr)] string message);
}
