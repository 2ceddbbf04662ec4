#pragma warning disable CS1591

namespace PREVIEWLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Receives the component's event calls. ClassInterfaceType.None gives it no class interface,
    /// so COM sees it only through DPreviewEvents. FHidden keeps it out of type-library browsing.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class DPreviewEvents_SinkHelper : DPreviewEvents
    {
        /// <summary>
        /// There is one public delegate field per event. A null field means no subscriber, and the
        /// matching callback then returns without doing anything.
        /// </summary>
        public DPreviewEvents_OnCloseEventHandler m_OnCloseDelegate;
        public DPreviewEvents_OnPreviewReadyEventHandler m_OnPreviewReadyDelegate;
        public DPreviewEvents_OnErrorEventHandler m_OnErrorDelegate;
        public DPreviewEvents_OnBestFitPressEventHandler m_OnBestFitPressDelegate;
        public DPreviewEvents_OnActualSizePressEventHandler m_OnActualSizePressDelegate;
        /// <summary>
        /// Set to zero by the constructor, and no code in this class reads or changes it
        /// afterwards.
        /// </summary>
        public int m_dwCookie;

        public void OnClose()
        {
            // The field is copied into a local before the null test. A concurrent unsubscribe that
            // nulls the field between the test and the invocation therefore cannot cause a
            // NullReferenceException.
            DPreviewEvents_OnCloseEventHandler onCloseDelegate = m_OnCloseDelegate;
            if (onCloseDelegate != null)
            {
                onCloseDelegate();
            }
        }

        public void OnPreviewReady()
        {
            // Uses the same local-copy null check as OnClose, so with no subscriber the call has
            // no effect.
            DPreviewEvents_OnPreviewReadyEventHandler onPreviewReadyDelegate = m_OnPreviewReadyDelegate;
            if (onPreviewReadyDelegate != null)
            {
                onPreviewReadyDelegate();
            }
        }

        public void OnError()
        {
            // Has the same pattern as OnClose, and any exception thrown by the handler propagates
            // back to the caller of OnError.
            DPreviewEvents_OnErrorEventHandler onErrorDelegate = m_OnErrorDelegate;
            if (onErrorDelegate != null)
            {
                onErrorDelegate();
            }
        }

        public void OnBestFitPress()
        {
            DPreviewEvents_OnBestFitPressEventHandler onBestFitPressDelegate = m_OnBestFitPressDelegate;
            if (onBestFitPressDelegate != null)
            {
                onBestFitPressDelegate();
            }
        }

        public void OnActualSizePress()
        {
            DPreviewEvents_OnActualSizePressEventHandler onActualSizePressDelegate = m_OnActualSizePressDelegate;
            if (onActualSizePressDelegate != null)
            {
                onActualSizePressDelegate();
            }
        }

        /// <summary>
        /// Being internal, only code in this assembly can create a sink. Every sink starts with no
        /// subscribers and a zero cookie.
        /// </summary>
        internal DPreviewEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_OnCloseDelegate = null;
            m_OnPreviewReadyDelegate = null;
            m_OnErrorDelegate = null;
            m_OnBestFitPressDelegate = null;
            m_OnActualSizePressDelegate = null;
        }
    }

    /// <summary>
    /// This is a dispatch-only interface, so the component invokes these methods through IDispatch
    /// by DISPID. The DispId values 1 to 5, not declaration order, must match the component's
    /// numbering.
    /// </summary>
    [ComImport]
    [Guid("1B490296-50DF-11D1-8B44-00C04FC3183B")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface DPreviewEvents
    {
        /// <summary>
        /// PreserveSig tells the runtime not to translate a returned HRESULT into an exception for
        /// these calls.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void OnClose();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void OnPreviewReady();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void OnError();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        void OnBestFitPress();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(5)]
        void OnActualSizePress();
    }

    /// <summary>
    /// ComVisible(false) keeps these delegate types out of the COM view. Each takes no arguments,
    /// matching the parameterless event methods it is invoked from.
    /// </summary>
    [ComVisible(false)]
    public delegate void DPreviewEvents_OnCloseEventHandler();

    [ComVisible(false)]
    public delegate void DPreviewEvents_OnPreviewReadyEventHandler();

    [ComVisible(false)]
    public delegate void DPreviewEvents_OnErrorEventHandler();

    [ComVisible(false)]
    public delegate void DPreviewEvents_OnBestFitPressEventHandler();

    [ComVisible(false)]
    public delegate void DPreviewEvents_OnActualSizePressEventHandler();

    /// <summary>
    /// This interface derives from IUnknown, so calls bind to vtable slots in declaration order.
    /// Reordering or inserting members would call the wrong native method.
    /// </summary>
    [ComImport]
    [Guid("FF36E952-72E9-4EA0-92FB-B63FE5037D78")]
    [InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IImgCmdTarget
    {
        /// <summary>
        /// The value comes back through the ref parameter, and a failing HRESULT surfaces as an
        /// exception because PreserveSig is absent.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetMode(ref uint pdw);

        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetPageFlags(ref uint pdw);

        [MethodImpl(MethodImplOptions.InternalCall)]
        void ZoomIn();

        [MethodImpl(MethodImplOptions.InternalCall)]
        void ZoomOut();

        [MethodImpl(MethodImplOptions.InternalCall)]
        void ActualSize();

        [MethodImpl(MethodImplOptions.InternalCall)]
        void BestFit();

        [MethodImpl(MethodImplOptions.InternalCall)]
        void Rotate([In] uint dwAngle);

        [MethodImpl(MethodImplOptions.InternalCall)]
        void NextPage();

        [MethodImpl(MethodImplOptions.InternalCall)]
        void PreviousPage();
    }

    /// <summary>
    /// As a dual interface, it is reachable both through the vtable and by DISPID through
    /// IDispatch.
    /// </summary>
    [ComImport]
    [Guid("50F16B25-467E-11D1-8271-00C04FC3183B")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface IPreview
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        void ShowFile([MarshalAs(UnmanagedType.BStr)] string bstrFileName, int iSelectCount);

        /// <summary>
        /// UnmanagedType.Struct marshals the argument as a VARIANT, so Show accepts any value the
        /// marshaler can wrap in one.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        void Show([MarshalAs(UnmanagedType.Struct)] object var);
    }

    /// <summary>
    /// Preview below carries the same GUID, making Preview the coclass interface for this default
    /// interface.
    /// </summary>
    [ComImport]
    [Guid("0AE0A2B1-3A34-11D3-9626-00C04F8EEC8C")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface IPreview2 : IPreview
    {
        /// <summary>
        /// COM interop does not lay out inherited members in a derived interface's vtable. The base
        /// methods are therefore restated with new to occupy the first slots, keeping their DISPIDs
        /// 1 and 5.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        new void ShowFile([MarshalAs(UnmanagedType.BStr)] string bstrFileName, int iSelectCount);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        new void Show([MarshalAs(UnmanagedType.Struct)] object var);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809344)]
        void Zoom([In] int iSelectCount);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809345)]
        void BestFit();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809346)]
        void ActualSize();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809347)]
        void SlideShow();

        /// <summary>
        /// This is the only property here with both a getter and a setter.
        /// </summary>
        [DispId(2)]
        int printable
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }

        /// <summary>
        /// cxImage and cyImage declare only getters, so assigning them does not compile.
        /// </summary>
        [DispId(3)]
        int cxImage
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [DispId(4)]
        int cyImage
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
    }

    /// <summary>
    /// The coclass interface: creating it creates PreviewClass.
    /// </summary>
    [ComImport]
    [Guid("0AE0A2B1-3A34-11D3-9626-00C04F8EEC8C")]
    [CoClass(typeof(PreviewClass))]
    public interface Preview : IPreview2, DPreviewEvents_Event
    {
    }

    /// <summary>
    /// The events of DPreviewEvents as .NET events.
    /// </summary>
    [ComVisible(false)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface DPreviewEvents_Event
    {
        /// <summary>
        /// Each event matches one DPreviewEvents method and uses the delegate type of the sink
        /// field with the same name.
        /// </summary>
        event DPreviewEvents_OnCloseEventHandler OnClose;
        event DPreviewEvents_OnPreviewReadyEventHandler OnPreviewReady;
        event DPreviewEvents_OnErrorEventHandler OnError;
        event DPreviewEvents_OnBestFitPressEventHandler OnBestFitPress;
        event DPreviewEvents_OnActualSizePressEventHandler OnActualSizePress;
    }

    /// <summary>
    /// This interface derives from IUnknown and does not inherit IPreview2. Its ShowFile takes no
    /// count argument, and it adds Rotate, SetWallpaper and SaveAs. PreviewClass does not list it,
    /// so casting a PreviewClass object to it relies on a run-time QueryInterface.
    /// </summary>
    [ComImport]
    [Guid("497431AD-5481-4DF7-AE5D-130D9CD50DB3")]
    [InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IPreview3
    {
        /// <summary>
        /// Slot order matters here, because binding is by vtable, not by name.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ShowFile([MarshalAs(UnmanagedType.BStr)] string bstrFileName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        void Show([MarshalAs(UnmanagedType.Struct)] object var);

        [MethodImpl(MethodImplOptions.InternalCall)]
        void Zoom([In] int iSelectCount);

        [MethodImpl(MethodImplOptions.InternalCall)]
        void BestFit();

        [MethodImpl(MethodImplOptions.InternalCall)]
        void ActualSize();

        [MethodImpl(MethodImplOptions.InternalCall)]
        void SlideShow();

        [MethodImpl(MethodImplOptions.InternalCall)]
        void Rotate([In] uint dwAngle);

        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetWallpaper([MarshalAs(UnmanagedType.BStr), In] string bstrPath);

        [MethodImpl(MethodImplOptions.InternalCall)]
        void SaveAs([MarshalAs(UnmanagedType.BStr), In] string bstrPath);

        /// <summary>
        /// The DispId attributes on these properties do not affect vtable calls through this
        /// IUnknown interface.
        /// </summary>
        [DispId(1610678281)]
        int cxImage
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [DispId(1610678282)]
        int cyImage
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
    }

    /// <summary>
    /// ComImport with extern members means each call is forwarded to the COM object created from
    /// this GUID. ComSourceInterfaces names DPreviewEvents as the event source, and the name list
    /// ends with two null characters.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("PREVIEWLib.DPreviewEvents\0\0")]
    [Guid("50F16B26-467E-11D1-8271-00C04FC3183B")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport]
    public class PreviewClass : IPreview2, Preview, DPreviewEvents_Event
    {
        /// <summary>
        /// The signature and DISPID must match IPreview2.ShowFile, because this method implements
        /// it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        public virtual extern void ShowFile([MarshalAs(UnmanagedType.BStr)] string bstrFileName, int iSelectCount);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        public virtual extern void Show([MarshalAs(UnmanagedType.Struct)] object var);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809344)]
        public virtual extern void Zoom([In] int iSelectCount);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809345)]
        public virtual extern void BestFit();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809346)]
        public virtual extern void ActualSize();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809347)]
        public virtual extern void SlideShow();

        [DispId(2)]
        public virtual extern int printable
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }

        [DispId(3)]
        public virtual extern int cxImage
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [DispId(4)]
        public virtual extern int cyImage
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// These are extern events, so their add and remove accessors are supplied at run time
        /// rather than in this class.
        /// </summary>
        public virtual extern event DPreviewEvents_OnCloseEventHandler OnClose;
        public virtual extern event DPreviewEvents_OnPreviewReadyEventHandler OnPreviewReady;
        public virtual extern event DPreviewEvents_OnErrorEventHandler OnError;
        public virtual extern event DPreviewEvents_OnBestFitPressEventHandler OnBestFitPress;
        public virtual extern event DPreviewEvents_OnActualSizePressEventHandler OnActualSizePress;
    }
}
