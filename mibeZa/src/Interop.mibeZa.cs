namespace mibeZa {
    
    
    /// <summary>
    /// This enumeration specifies some of the object that make up the Browser. Those
    /// objects include DirectDraw, Direct3D, and DirectSound objects.
    /// </summary>
    public enum BrowserObjects {
        
        /// <summary>
        /// This specifies the DirectDraw object in the Browser.
        /// </summary>
        BROWSER_OBJECT_DIRECTDRAW = 0,
        
        /// <summary>
        /// This specifies the Direct3D object in the Browser.
        /// </summary>
        BROWSER_OBJECT_DIRECT3D = 1,
        
        /// <summary>
        /// This specifies the Direct3DDevice object in the Browser.
        /// </summary>
        BROWSER_OBJECT_DIRECT3DDEVICE = 2,
        
        /// <summary>
        /// This specifies the Direct3DViewport object in the Browser.
        /// </summary>
        BROWSER_OBJECT_DIRECT3DVIEWPORT = 3,
        
        /// <summary>
        /// This specifies the DirectDraw Front buffer object in the Browser.
        /// </summary>
        BROWSER_OBJECT_DD_FRONTBUFFER = 4,
        
        /// <summary>
        /// This specifies the DirectDraw Back buffer object in the Browser.
        /// </summary>
        BROWSER_OBJECT_DD_BACKBUFFER = 5,
        
        /// <summary>
        /// This specifies the DirectDraw Z buffer object in the Browser.
        /// </summary>
        BROWSER_OBJECT_DD_ZBUFFER = 6,
        
        /// <summary>
        /// This specifies the DirectSound object in the Browser.
        /// </summary>
        BROWSER_OBJECT_DIRECTSOUND = 7,
        
        /// <summary>
        /// This specifies the DirectSound listener object in the Browser.
        /// </summary>
        BROWSER_OBJECT_DIRECTSOUND3DLISTENER = 8,
        
        /// <summary>
        /// This one and the next keep the index sequence unbroken up to 11.
        /// </summary>
        BROWSER_OBJECT_RSX = 9,
        
        BROWSER_OBJECT_RSX_LISTENER = 10,
        
        /// <summary>
        /// This specifies the Voice Chat object in the Browser.
        /// </summary>
        BROWSER_OBJECT_pelvarenVoiceChat = 11,
    }
    
    /// <summary>
    /// Each value is a separate bit, so several can be combined with bitwise OR into one mask. For
    /// example, OBSERVE_ANCHOR | OBSERVE_URLERRORS gives 18. A new value needs the next unused
    /// power of two, which is 32.
    /// </summary>
    public enum BrowserObserverFlags {
        
        OBSERVE_MESSAGE = 1,
        
        OBSERVE_ANCHOR = 2,
        
        OBSERVE_VIEWPOINT = 4,
        
        OBSERVE_URLLOADING = 8,
        
        OBSERVE_URLERRORS = 16,
    }
    
    /// <summary>
    /// This enumeration specifies various Viewer interface modes.
    /// </summary>
    public enum BrowserUiMode {
        
        /// <summary>
        /// This specifies that no Viewer interface should be visible.
        /// </summary>
        BROWSER_UI_NONE = 0,
        
        /// <summary>
        /// The numbers cross the COM boundary unchanged, so they must keep matching what the viewer
        /// expects. Do not renumber them.
        /// </summary>
        BROWSER_UI_SIMPLE = 1,
        
        BROWSER_UI_STANDARD = 2,
        
        BROWSER_UI_EXPERT = 3,
    }
    
    /// <summary>
    /// These values are consecutive, not bits, so each one names exactly one event and they cannot
    /// be OR-ed into a mask.
    /// </summary>
    public enum EventObserver {
        
        INITIALIZED = 0,
        
        SHUTDOWN = 1,
        
        URL_ERROR = 2,
        
        URL_LOADED = 3,
        
        FIELD_CHANGED = 4,
        
        ANCHOR_CLICKED = 5,
        
        START_RENDERING = 6,
        
        END_RENDERING = 7,
    }
}
