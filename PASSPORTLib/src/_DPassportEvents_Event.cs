using System.Runtime.InteropServices;

namespace PASSPORTLib
{
    /// <summary>
    /// Managed events of _DPassportEvents. The runtime routes a subscription to the event provider,
    /// which advises a sink on the control's connection point.
    /// </summary>
    [
        ComEventInterface(typeof(_DPassportEvents), typeof(_DPassportEvents_EventProvider)),
        ComVisible(false),
        TypeLibType(TypeLibTypeFlags.FHidden)
    ]
    public interface _DPassportEvents_Event
    {
        event _DPassportEvents_OnStatusMessageEventHandler OnStatusMessage;
        event _DPassportEvents_OnAvatarNewEventHandler OnAvatarNew;
        event _DPassportEvents_OnAvatarDeleteEventHandler OnAvatarDelete;
        event _DPassportEvents_OnSceneNewEventHandler OnSceneNew;
        event _DPassportEvents_OnSceneChangeEventHandler OnSceneChange;
        event _DPassportEvents_OnSceneDeleteEventHandler OnSceneDelete;
        event _DPassportEvents_OnSceneUpdateEventHandler OnSceneUpdate;
        event _DPassportEvents_OnAvatarUpdateEventHandler OnAvatarUpdate;
    }
}
