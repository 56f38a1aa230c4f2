/*
 * Receives the callbacks of the PASSPORTLib._DPassportEvents interface and relays them to an
 * AxPassport wrapper. Each handler packs its argument, a status message or a short avatar or scene
 * handle, into a small event object. It then hands that object to the parent's matching RaiseOnOn
 * method. The only state is the parent reference given at construction.
 */
namespace AxPASSPORTLib {

    /// <summary>
    /// Carries the text of one status message from OnStatusMessage to the parent's raise method.
    /// </summary>
    public class _DPassportEvents_OnStatusMessageEvent {
        public string message;
        public _DPassportEvents_OnStatusMessageEvent(string message) {
            this.message = message;
        }
    }
    
    /// <summary>
    /// With ClassInterfaceType.None, interop generates no class interface, so callers reach this
    /// object only through the event interface it implements.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxPassportEventMulticaster : PASSPORTLib._DPassportEvents {
        
        /// <summary>
        /// Every handler dereferences this reference, so it must not be null.
        /// </summary>
        private AxPassport parent;
        
        public AxPassportEventMulticaster(AxPassport parent) {
            this.parent = parent;
        }

        public virtual void OnStatusMessage(string message) {
            _DPassportEvents_OnStatusMessageEvent e = new _DPassportEvents_OnStatusMessageEvent(message);
            // The parent is both the call target and the sender, so subscribers see the
            // AxPassport, not this multicaster, as the event source.
            this.parent.RaiseOnOnStatusMessage(parent, e);
        }

        /// <summary>
        /// on avatar new
        /// </summary>
        public virtual void OnAvatarNew(short handle) {
            _DPassportEvents_OnAvatarNewEvent e = new _DPassportEvents_OnAvatarNewEvent(handle);
            this.parent.RaiseOnOnAvatarNew(parent, e);
        }

        /// <summary>
        /// on Avatar delete
        /// </summary>
        public virtual void OnAvatarDelete(short handle) {
            _DPassportEvents_OnAvatarDeleteEvent e = new _DPassportEvents_OnAvatarDeleteEvent(handle);
            this.parent.RaiseOnOnAvatarDelete(parent, e);
        }

        /// <summary>
        /// ON Scene new
        /// </summary>
        public virtual void OnSceneNew(short handle) {
            _DPassportEvents_OnSceneNewEvent e = new _DPassportEvents_OnSceneNewEvent(handle);
            this.parent.RaiseOnOnSceneNew(parent, e);
        }
                
        /// <summary>
        /// As in the other handle events, the short handle is passed on unchanged.
        /// </summary>
        public virtual void OnSceneChange(short handle) {
            _DPassportEvents_OnSceneChangeEvent e = new _DPassportEvents_OnSceneChangeEvent(handle);
            this.parent.RaiseOnOnSceneChange(parent, e);
        }
                
        public virtual void OnSceneDelete(short handle) {
            _DPassportEvents_OnSceneDeleteEvent e = new _DPassportEvents_OnSceneDeleteEvent(handle);
            this.parent.RaiseOnOnSceneDelete(parent, e);
        }

        /// <summary>
        /// on scene update
        /// </summary>
        public virtual void OnSceneUpdate(short handle) {
            _DPassportEvents_OnSceneUpdateEvent e = new _DPassportEvents_OnSceneUpdateEvent(handle);
            this.parent.RaiseOnOnSceneUpdate(parent, e);
        }

        /// <summary>
        /// on avatar update
        /// </summary>
        public virtual void OnAvatarUpdate(short handle) {
            _DPassportEvents_OnAvatarUpdateEvent e = new _DPassportEvents_OnAvatarUpdateEvent(handle);
            this.parent.RaiseOnOnAvatarUpdate(parent, e);
        }
    }
}
