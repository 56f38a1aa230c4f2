/*
 * Handler type for scene-change callbacks, taking the 16-bit handle and hidden from COM.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;

namespace PASSPORTLib
{
    [ComVisible(false)]
    public delegate void _DPassportEvents_OnSceneChangeEventHandler(short handle);
}
