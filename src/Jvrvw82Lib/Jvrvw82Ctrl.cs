/*
 * Declares the COM interop types for an ActiveX control that shows a paged document, so .NET code
 * can drive the control and receive its Change notification. IJvrvw82Ctrl lists the control's
 * properties and methods by DISPID, and Jvrvw82CtrlClass implements them as extern members that
 * the runtime forwards to the live COM object. Callers create the control through the Jvrvw82Ctrl
 * interface, which its CoClass attribute maps to Jvrvw82CtrlClass. Notifications flow the other
 * way: the control calls Change on IJvrvw82CtrlEvents, and the sink helper turns that call into a
 * call on its stored delegate. Warning 1591, the warning for publicly visible members with no XML
 * comment, is switched off up to the matching restore at the end.
 */
#pragma warning disable 1591

namespace Jvrvw82Lib
{
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    using System;
    
    
    /// <summary>
    /// Source interface for outgoing calls. Because it is IDispatch-only, the control reaches
    /// Change through IDispatch::Invoke with DISPID 40, not through a vtable slot.
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [Guid("823FDEF1-EB1E-46E3-9BD8-53AB0243656D")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IJvrvw82CtrlEvents
    {
        
        /// <summary>
        /// PreserveSig keeps the signature exactly as declared, so the runtime does not add
        /// HRESULT-to-exception translation to this call.
        /// </summary>
        [DispId(40)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [PreserveSig()]
        void Change();
    }
    
    /// <summary>
    /// With ClassInterfaceType.None, COM sees only IJvrvw82CtrlEvents on this object and no
    /// generated class interface. That is the interface the control calls back into.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class IJvrvw82CtrlEvents_SinkHelper : IJvrvw82CtrlEvents
    {
        
        /// <summary>
        /// Set to 0 by the constructor and not read or written anywhere else in these types.
        /// </summary>
        public int m_dwCookie;
        
        public IJvrvw82CtrlEvents_ChangeEventHandler m_ChangeDelegate;
        
        /// <summary>
        /// Internal, so only code in this assembly can create sink instances.
        /// </summary>
        internal IJvrvw82CtrlEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_ChangeDelegate = null;
        }
        
        public void Change()
        {
            // A Change call that arrives while no delegate is stored does nothing, so no
            // NullReferenceException is raised back into the control's call.
            if (m_ChangeDelegate != null)
            {
                // For a multicast delegate, each handler runs in order on the thread that made the
                // COM call. An exception from any handler ends the call there.
                m_ChangeDelegate();
            }
        }
    }
    
    [ComVisible(false)]
    public delegate void IJvrvw82CtrlEvents_ChangeEventHandler();
    
    /// <summary>
    /// Dual interface: it can be called through IDispatch by DISPID or through its vtable. The
    /// default dual layout maps vtable slots by declaration order, so members must keep this order.
    /// </summary>
    [ComImport()]
    [Guid("1A273ACC-E191-4A19-A76C-D39055D782F5")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface IJvrvw82Ctrl
    {
        
        /// <summary>
        /// Crosses the boundary as a BSTR in both directions.
        /// </summary>
        [DispId(1)]
        string FileName { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In()] [param: MarshalAs(UnmanagedType.BStr)] set; }
        
        [DispId(2)]
        int Page { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In()] set; }
        
        [DispId(3)]
        int ToolBar { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In()] set; }
        
        [DispId(4)]
        int MinPage { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In()] set; }
        
        [DispId(5)]
        int MaxPage { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In()] set; }
        
        /// <summary>
        /// Has only a getter, so it cannot be assigned from .NET.
        /// </summary>
        [DispId(6)]
        int PageCount { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        
        [DispId(7)]
        int Copies { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In()] set; }
        
        [DispId(30)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void NextPage();
        
        [DispId(31)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void PageCopy();
        
        [DispId(32)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void PrintDialog();
        
        [DispId(33)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void PrintOut();
        
        [DispId(34)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void PrevPage();
        
        [DispId(35)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SaveFile();
        
        [DispId(36)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Show();
        
        [DispId(37)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ShowFileDialog([In()] int mode);
        
        /// <summary>
        /// get_FieldData and set_FieldData share DISPID 39 because they are the two accessors of
        /// one property indexed by field name. C# cannot declare such a property, so SpecialName
        /// marks these methods as its accessors.
        /// </summary>
        [DispId(39)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName()]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_FieldData([MarshalAs(UnmanagedType.BStr)] string FieldName);
        
        /// <summary>
        /// Writes pVal into the field named FieldName. Both strings travel as BSTRs.
        /// </summary>
        [DispId(39)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName()]
        void set_FieldData([MarshalAs(UnmanagedType.BStr)] string FieldName, [In()] [MarshalAs(UnmanagedType.BStr)] string pVal);
    }
    
    /// <summary>
    /// Creatable control class. ComSourceInterfaces names the event interface as a
    /// double-null-terminated list, and ClassInterfaceType.None adds no interface beyond the ones
    /// listed.
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
    [Guid("51E775B9-A9D3-4EB8-BF1E-1B12C3EE687C")]
    [ComSourceInterfaces("Jvrvw82Lib.IJvrvw82CtrlEvents\0\0")]
    [ClassInterface(ClassInterfaceType.None)]
    public class Jvrvw82CtrlClass : IJvrvw82Ctrl, Jvrvw82Ctrl, IJvrvw82CtrlEvents_Event
    {
        
        /// <summary>
        /// Each extern member has no body. The runtime routes the call to the COM object through
        /// the matching interface member, so its DISPID and signature must match IJvrvw82Ctrl.
        /// </summary>
        [DispId(1)]
        public virtual extern string FileName { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In()] [param: MarshalAs(UnmanagedType.BStr)] set; }
        
        [DispId(2)]
        public virtual extern int Page { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In()] set; }
        
        [DispId(3)]
        public virtual extern int ToolBar { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In()] set; }
        
        [DispId(4)]
        public virtual extern int MinPage { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In()] set; }
        
        [DispId(5)]
        public virtual extern int MaxPage { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In()] set; }
        
        [DispId(6)]
        public virtual extern int PageCount { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        
        [DispId(7)]
        public virtual extern int Copies { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In()] set; }
        
        [DispId(30)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void NextPage();
        
        [DispId(31)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void PageCopy();
        
        [DispId(32)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void PrintDialog();
        
        [DispId(33)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void PrintOut();
        
        [DispId(34)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void PrevPage();
        
        [DispId(35)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void SaveFile();
        
        [DispId(36)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void Show();
        
        [DispId(37)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void ShowFileDialog([In()] int mode);
        
        [DispId(39)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName()]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string get_FieldData([MarshalAs(UnmanagedType.BStr)] string FieldName);
        
        [DispId(39)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName()]
        public extern virtual void set_FieldData([MarshalAs(UnmanagedType.BStr)] string FieldName, [In()] [MarshalAs(UnmanagedType.BStr)] string pVal);
        
        /// <summary>
        /// Adding or removing a handler is forwarded through IJvrvw82CtrlEvents_Event, not stored
        /// in the class itself.
        /// </summary>
        public virtual extern event IJvrvw82CtrlEvents_ChangeEventHandler Change;
    }
    
    /// <summary>
    /// The coclass interface: the Jvrvw82Ctrl that a caller names, served by Jvrvw82CtrlClass.
    /// </summary>
    [ComImport()]
    [Guid("1A273ACC-E191-4A19-A76C-D39055D782F5")]
    [CoClass(typeof(Jvrvw82CtrlClass))]
    public interface Jvrvw82Ctrl : IJvrvw82Ctrl, IJvrvw82CtrlEvents_Event
    {
    }
    
    /// <summary>
    /// The Change event of the source interface as a .NET event. On a COM object its handlers are
    /// connected through IJvrvw82CtrlEvents_EventProvider.
    /// </summary>
    [ComEventInterface(typeof(IJvrvw82CtrlEvents), typeof(IJvrvw82CtrlEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface IJvrvw82CtrlEvents_Event
    {
        /// <summary>
        /// Each subscribed handler is called with no arguments whenever the control invokes DISPID
        /// 40 on its source interface.
        /// </summary>
        event IJvrvw82CtrlEvents_ChangeEventHandler Change;
    }
}

#pragma warning restore 1591
