#pragma warning disable 1591

namespace AxPASSPORTLib
{
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;
    
	
	/// <summary>
	/// DefaultEvent makes OnStatusMessage the event the forms designer wires when the control is
	/// double-clicked. The class id in ClsidAttribute and the string passed to the base constructor
	/// name the same COM class and must stay identical.
	/// </summary>
	[DefaultEvent("OnStatusMessage")]
	[ClsidAttribute("{f20ccb6d-ee55-11d0-81d6-444553540000}")]
	[DesignTimeVisible(true)]
    public class AxPassport : AxHost
    {
    	/// <summary>
    	/// Typed interface to the live COM object. It is null until AttachInterfaces succeeds, and
    	/// each wrapper method checks it before calling through.
    	/// </summary>
    	private PASSPORTLib._DPassport ocx;
		/// <summary>
		/// Sink object created in CreateSink and constructed with this control; it is the object
		/// registered with the event connection point.
		/// </summary>
		private AxPassportEventMulticaster eventMulticaster;
		/// <summary>
		/// Handle on the event connection, kept so DetachSink can disconnect it. It stays null if
		/// CreateSink failed before assigning it.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie;
    
        public AxPassport() : 
                base("f20ccb6d-ee55-11d0-81d6-444553540000")
        {
			// Lets AxHost's about-box command call AboutBox below, which itself throws if the COM
			// object is not yet attached.
			SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }
        
        public event _DPassportEvents_OnStatusMessageEventHandler OnStatusMessage;
        
        /// <summary>
        /// Each of these events is raised only through its matching internal RaiseOn method; when
        /// nothing is subscribed, the raise does nothing.
        /// </summary>
        public event _DPassportEvents_OnAvatarNewEventHandler OnAvatarNew;
        
        public event _DPassportEvents_OnAvatarDeleteEventHandler OnAvatarDelete;
        
        public event _DPassportEvents_OnSceneNewEventHandler OnSceneNew;
        
        public event _DPassportEvents_OnSceneChangeEventHandler OnSceneChange;
        
        public event _DPassportEvents_OnSceneDeleteEventHandler OnSceneDelete;
        
        public event _DPassportEvents_OnSceneUpdateEventHandler OnSceneUpdate;
        
        public event _DPassportEvents_OnAvatarUpdateEventHandler OnAvatarUpdate;
        
        public virtual void SetNetscapeNotifyUrl(string url, string file, short reason)
        {
            // This null guard opens every wrapper method. It reports the method name and the
            // MethodInvoke kind instead of letting a NullReferenceException escape from the COM
            // call.
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetNetscapeNotifyUrl", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetNetscapeNotifyUrl(url, file, reason);
        }
        
		/// <summary>
		/// The handle is passed by reference, so any value the control writes back ends up in the
		/// caller's variable.
		/// </summary>
		public virtual void SetNetscapeWindowHandle(ref short hwnd)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetNetscapeWindowHandle", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetNetscapeWindowHandle(ref hwnd);
        }
        
        public virtual void SetConfigFile(string file)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetConfigFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetConfigFile(file);
        }
        
        public virtual string GetVersion()
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetVersion", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The string comes straight from the control without any conversion or caching, so
            // each call goes through COM again.
            return ocx.GetVersion();
        }
        
        public virtual string AvatarGetNickname(short handle)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AvatarGetNickname", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return ocx.AvatarGetNickname(handle);
        }
        
        public virtual string SceneGetName(short handle)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SceneGetName", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return ocx.SceneGetName(handle);
        }
        
        /// <summary>
        /// Returns the control's bool result unchanged; how subscribe is interpreted is up to the
        /// control.
        /// </summary>
        public virtual bool Register(short subscribe)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Register", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return ocx.Register(subscribe);
        }
        
        public virtual void AboutBox()
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.AboutBox();
        }
        
        /// <summary>
        /// AxHost calls this after the COM object is attached. Any exception is swallowed, so a
        /// failed connection leaves the method wrappers working but no events arriving, and it may
        /// leave cookie null.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
				eventMulticaster = new AxPassportEventMulticaster(this);
				cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(PASSPORTLib._DPassportEvents));
            }
            catch (System.Exception)
            {
            }
        }
        
        /// <summary>
        /// AxHost calls this when the control is torn down. If cookie was never set, the resulting
        /// exception is swallowed along with any failure from Disconnect.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }
        
        /// <summary>
        /// AxHost calls this once the COM object exists: GetOcx returns it and the cast binds the
        /// typed interface. If the cast fails, the exception is swallowed and ocx stays null, so
        /// every wrapper method then throws InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                ocx = ((PASSPORTLib._DPassport)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }
        
        /// <summary>
        /// Internal, so only code in this assembly can raise the event. The sender argument is
        /// forwarded as given rather than replaced with this control.
        /// </summary>
        internal void RaiseOnOnStatusMessage(object sender, _DPassportEvents_OnStatusMessageEvent e)
        {
            if ((OnStatusMessage != null))
            {
                OnStatusMessage(sender, e);
            }
        }
        internal void RaiseOnOnAvatarNew(object sender, _DPassportEvents_OnAvatarNewEvent e)
        {
            if ((OnAvatarNew != null))
            {
                OnAvatarNew(sender, e);
            }
        }
        
        internal void RaiseOnOnAvatarDelete(object sender, _DPassportEvents_OnAvatarDeleteEvent e)
        {
            if ((OnAvatarDelete != null))
            {
                OnAvatarDelete(sender, e);
            }
        }
        
        internal void RaiseOnOnSceneNew(object sender, _DPassportEvents_OnSceneNewEvent e)
        {
            if ((OnSceneNew != null))
            {
                OnSceneNew(sender, e);
            }
        }
        
        internal void RaiseOnOnSceneChange(object sender, _DPassportEvents_OnSceneChangeEvent e)
        {
            if ((OnSceneChange != null))
            {
                OnSceneChange(sender, e);
            }
        }
        
        internal void RaiseOnOnSceneDelete(object sender, _DPassportEvents_OnSceneDeleteEvent e)
        {
            if ((OnSceneDelete != null))
            {
                OnSceneDelete(sender, e);
            }
        }
        
        internal void RaiseOnOnSceneUpdate(object sender, _DPassportEvents_OnSceneUpdateEvent e)
        {
            if ((OnSceneUpdate != null))
            {
                OnSceneUpdate(sender, e);
            }
        }
        
        internal void RaiseOnOnAvatarUpdate(object sender, _DPassportEvents_OnAvatarUpdateEvent e)
        {
            if ((OnAvatarUpdate != null))
            {
                OnAvatarUpdate(sender, e);
            }
        }
    }
    
    /// <summary>
    /// Argument objects expose handle as a public field set by the constructor. Its type is short,
    /// the same as the parameter of AvatarGetNickname and SceneGetName.
    /// </summary>
    public class _DPassportEvents_OnAvatarNewEvent
    {
    	public System.Int16 handle;
        
        public _DPassportEvents_OnAvatarNewEvent(System.Int16 handle)
        {
            this.handle = handle;
        }
    }
    
    /// <summary>
    /// Every handler delegate in this file uses the (object sender, argument) shape; an argument
    /// class and its delegate must keep matching names for the events above to compile.
    /// </summary>
    public delegate void _DPassportEvents_OnAvatarNewEventHandler(object sender, _DPassportEvents_OnAvatarNewEvent e);
    
    public class _DPassportEvents_OnAvatarDeleteEvent
    {
    	public System.Int16 handle;
        
        public _DPassportEvents_OnAvatarDeleteEvent(System.Int16 handle)
        {
            this.handle = handle;
        }
    }
    
    public delegate void _DPassportEvents_OnAvatarDeleteEventHandler(object sender, _DPassportEvents_OnAvatarDeleteEvent e);
    
    public class _DPassportEvents_OnSceneNewEvent
    {
    	public System.Int16 handle;
        
        public _DPassportEvents_OnSceneNewEvent(System.Int16 handle)
        {
            this.handle = handle;
        }
    }
    
    public delegate void _DPassportEvents_OnSceneNewEventHandler(object sender, _DPassportEvents_OnSceneNewEvent e);
    
    public class _DPassportEvents_OnSceneChangeEvent
    {
        public System.Int16 handle;
        
        public _DPassportEvents_OnSceneChangeEvent(System.Int16 handle)
        {
            this.handle = handle;
        }
    }
    
    public delegate void _DPassportEvents_OnSceneChangeEventHandler(object sender, _DPassportEvents_OnSceneChangeEvent e);
    
    public class _DPassportEvents_OnSceneDeleteEvent
    {
    	public System.Int16 handle;
        
        public _DPassportEvents_OnSceneDeleteEvent(System.Int16 handle)
        {
            this.handle = handle;
        }
    }
    
    public delegate void _DPassportEvents_OnSceneDeleteEventHandler(object sender, _DPassportEvents_OnSceneDeleteEvent e);
    
    public class _DPassportEvents_OnSceneUpdateEvent
    {
    	public System.Int16 handle;
        
        public _DPassportEvents_OnSceneUpdateEvent(System.Int16 handle)
        {
            this.handle = handle;
        }
    }
    
    public delegate void _DPassportEvents_OnSceneUpdateEventHandler(object sender, _DPassportEvents_OnSceneUpdateEvent e);
    
    public class _DPassportEvents_OnAvatarUpdateEvent
    {
    	public System.Int16 handle;
        
        public _DPassportEvents_OnAvatarUpdateEvent(System.Int16 handle)
        {
            this.handle = handle;
        }
    }
    
    public delegate void _DPassportEvents_OnAvatarUpdateEventHandler(object sender, _DPassportEvents_OnAvatarUpdateEvent e);
    
    public delegate void _DPassportEvents_OnStatusMessageEventHandler(object sender, _DPassportEvents_OnStatusMessageEvent e);

}
#pragma warning restore 1591
