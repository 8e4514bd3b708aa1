/*
 * Declares the managed view of a COM video-editing control and four companion COM classes, so .NET
 * code can create them and call them late-bound. Calls on _DVideoEdit go through IDispatch, and
 * each method is found by its DispId rather than by vtable position, so those numbers must match
 * the control's own. The control sends notifications through the _DVideoEditEvents dispinterface.
 * The two delegates and _DVideoEditEvents_Event let .NET callers subscribe to those notifications
 * as ordinary events. VideoEdit joins the methods and the events into one type.
 */
namespace VIDEOEDITLib
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// Marked hidden so type browsers skip it. Callers normally go through VideoEdit, which carries
    /// this same GUID.
    /// </summary>
    [ComImport, Guid("68F9B425-6EA2-4365-A956-83B5A396EBBF"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DVideoEdit
    {
        /// <summary>
        /// DispIds 15 to 30 are the numbers the control is invoked with. Changing or swapping one
        /// sends the call to a different member or makes it fail. The order of declarations does
        /// not matter for a dispatch-only interface.
        /// </summary>
        [DispId(15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool Save([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(16), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Cancel();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(17)]
        void Init();
        [DispId(18), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        double GetFileDuration([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(19), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        double GetTotalDuration();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(20)]
        bool Preview();
        [DispId(21), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool AddAudio([In, MarshalAs(UnmanagedType.BStr)] string strFile, double iAudioStart, double iAudioStop);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(22)]
        bool AddVideo([In, MarshalAs(UnmanagedType.BStr)] string strFile, double iVideoStart, double iVideoStop, short iStretchMode);
        [DispId(23), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool AddBgVideo([In, MarshalAs(UnmanagedType.BStr)] string strFile, double iVideoStart, double iVideoStop, short iStretchMode);
        [DispId(24), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool AddTransition([In] short iTransitionID, [In] double iStart, [In] double iStop);
        [DispId(25), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool GetFrame([In, MarshalAs(UnmanagedType.BStr)] string strInputFile, [In] double iSecond, [In, MarshalAs(UnmanagedType.BStr)] string strBitmapFile);
        /// <summary>
        /// Width and height are declared as short, so sizes above 32767 cannot be passed through
        /// this call.
        /// </summary>
        [DispId(26), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool GetFrameBySize([In, MarshalAs(UnmanagedType.BStr)] string strInputFile, [In] double iSecond, [In, MarshalAs(UnmanagedType.BStr)] string strBitmapFile, [In] short iWidth, [In] short iHeight);
        /// <summary>
        /// Returned dimensions are also shorts, matching the width and height types GetFrameBySize
        /// accepts.
        /// </summary>
        [DispId(27), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetFileHeight([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(28), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetFileWidth([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(29), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        double GetFileFrameRate([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(30), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool Save2Wave([In, MarshalAs(UnmanagedType.BStr)] string strOutputFile, [In] short iChannels, [In] short iSamplesPerSec, [In] short iBitsPerSample);
        /// <summary>
        /// Uses a negative reserved dispatch ID instead of the 15–30 run the other members use.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-552)]
        void AboutBox();
    }

    /// <summary>
    /// Outgoing interface: the control calls these members on its subscribers rather than being
    /// called through them.
    /// </summary>
    [ComImport, Guid("E050DEB5-639A-4730-80BC-A25AE602259D"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface _DVideoEditEvents
    {
        [DispId(1), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Complete();
        /// <summary>
        /// The two doubles arrive in this order and are handed to the matching delegate below in
        /// the same order.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        void Processing(double iCurPos, double iDuration);
    }

    /// <summary>
    /// ComVisible(false) keeps these delegates out of any type library exported from this assembly,
    /// so only .NET subscribers see them.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DVideoEditEvents_CompleteEventHandler();

    [ComVisible(false)]
    public delegate void _DVideoEditEvents_ProcessingEventHandler(double iCurPos, double iDuration);

    /// <summary>
    /// Event interface of the control: Complete and Processing as .NET events.
    /// </summary>
    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface _DVideoEditEvents_Event
    {
        /// <summary>
        /// Adding a handler subscribes to the control's dispatch ID 1 notification, and removing it
        /// unsubscribes.
        /// </summary>
        event _DVideoEditEvents_CompleteEventHandler Complete;
        /// <summary>
        /// The handler receives the same two doubles that dispatch ID 2 carries.
        /// </summary>
        event _DVideoEditEvents_ProcessingEventHandler Processing;
    }

    /// <summary>
    /// Coclass interfaces: each stands for its class, so "new VideoEdit()" creates a VideoEditClass.
    /// </summary>
    [ComImport, Guid("68F9B425-6EA2-4365-A956-83B5A396EBBF"), CoClass(typeof(VideoEditClass))]
    public interface VideoEdit : _DVideoEdit, _DVideoEditEvents_Event
    {
    }

    /// <summary>
    /// Follows the same pattern as VideoEdit. The interface adds no members, and its CoClass
    /// attribute makes "new AudioCompressors()" create an AudioCompressorsClass that is exposed
    /// through the base interface.
    /// </summary>
    [ComImport, Guid("C2E365A1-483E-4111-9702-F349B07623E0"), CoClass(typeof(AudioCompressorsClass))]
    public interface AudioCompressors : IAudioCompressors
    {
    }

    [ComImport, Guid("7A89DAA0-62F8-4252-880F-365E0A518A26"), CoClass(typeof(TransitionsClass))]
    public interface Transitions : ITransitions
    {
    }

    [ComImport, Guid("4D2B185F-005D-4151-AEFD-8F7E1161C636"), CoClass(typeof(VideoCompressorsClass))]
    public interface VideoCompressors : IVideoCompressors
    {
    }

    /// <summary>
    /// Like the three interfaces above it, this one differs only in its GUID and in the class its
    /// CoClass attribute names.
    /// </summary>
    [ComImport, Guid("615D8560-2CB6-49AA-A4FC-67E36E2BBD92"), CoClass(typeof(WMVProfilesClass))]
    public interface WMVProfiles : IWMVProfiles
    {
    }
}
