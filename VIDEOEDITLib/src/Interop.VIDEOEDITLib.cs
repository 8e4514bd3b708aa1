/*
 * Declares the managed bindings through which .NET code drives a COM video-editing component and
 * hears back from it. The ComImport classes and interfaces have extern members with no bodies: the
 * runtime forwards each call to the COM object. For the IDispatch-only interfaces it binds each
 * call by the member's DispId, so a class and the interface it implements must give the same
 * member the same id. Strings cross as BSTRs in both directions. The sink helper, the one class
 * with real code, carries calls the other way: the component calls its Processing and Complete
 * methods, and it passes them on to the managed delegates stored in its public fields.
 */
namespace VIDEOEDITLib
{
	/// <summary>
	/// This class extends <see cref="System.Object"/> and implements <see cref="_DVideoEditEvents"/>.
	/// </summary>
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public sealed class _DVideoEditEvents_SinkHelper : _DVideoEditEvents
	{
		/// <summary>
		/// Receives every Processing report this sink gets. It is public so the code that connects
		/// the sink can assign it directly. Because it is a delegate field, combining handlers with
		/// += builds one multicast delegate whose handlers run in the order they were added. While
		/// it stays null, reports are dropped.
		/// </summary>
		public _DVideoEditEvents_ProcessingEventHandler m_ProcessingDelegate;
		/// <summary>
		/// Counterpart of m_ProcessingDelegate for the parameterless Complete notification. The
		/// same rules hold: it is assigned from outside, may hold several combined handlers, and
		/// while it is null the notification is ignored.
		/// </summary>
		public _DVideoEditEvents_CompleteEventHandler m_CompleteDelegate;
		/// <summary>
		/// Holds the cookie for this sink's connection. The constructor sets it to zero, and
		/// nothing inside this class reads or changes it afterward, so keeping it in step with the
		/// actual connection falls to the code that assigns it.
		/// </summary>
		public int m_dwCookie;
		/// <summary>
		/// Called through the _DVideoEditEvents interface. Because the class is marked
		/// ClassInterfaceType.None, COM callers reach it only that way. Both doubles pass to the
		/// handler unchanged, with no scaling, clamping or range check. A handler that turns them
		/// into a fraction gets 12.5 / 50 = 0.25 for iCurPos 12.5 and iDuration 50. With iDuration
		/// 0, the same double division yields Infinity or NaN rather than throwing, so the handler
		/// has to guard it.
		/// </summary>
		public void Processing(double iCurPos, double iDuration)
		{
			// The null test lets reports arrive before a handler is assigned or after it is
			// cleared. Without it, invoking a null delegate would throw NullReferenceException
			// inside a call that came from the COM side. An exception thrown by the handler itself
			// is not caught here and propagates back out of Processing to that caller.
			if (m_ProcessingDelegate != null) m_ProcessingDelegate(iCurPos, iDuration);
		}
		/// <summary>
		/// A notification with no arguments, forwarded the same way as Processing. It carries no
		/// status or result, so a handler learns only that the call happened. A handler that needs
		/// the final position has to keep the last values it saw from Processing.
		/// </summary>
		public void Complete()
		{
			// Same guard as in Processing: with no handler assigned, the call returns at once.
			// Nothing here catches, so anything the handler throws travels back to the caller of
			// Complete.
			if (m_CompleteDelegate != null) m_CompleteDelegate();
		}
		/// <summary>
		/// Internal, so only code in this assembly can create a sink. Every new sink starts with no
		/// handlers and a zero cookie. The null checks in Processing and Complete make it harmless
		/// for the component to call the sink before either delegate field is filled.
		/// </summary>
		internal _DVideoEditEvents_SinkHelper()
		{
			m_dwCookie = 0;
			// With both delegates null, the sink accepts calls and does nothing, until code
			// outside the class assigns a handler to each field it cares about.
			m_ProcessingDelegate = null;
			m_CompleteDelegate = null;
		}
	}

	/// <summary>
	/// This class extends <see cref="System.Object"/> and implements <see cref="IAudioCompressors"/>
	///  and <see cref="AudioCompressors"/>.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("B7750E58-0847-4D7F-84B0-7C3FE8343533")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	public class AudioCompressorsClass : IAudioCompressors, AudioCompressors
	{
		/// <returns>Returns value of type System.Int16</returns>
		[System.Runtime.InteropServices.DispId(2)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Int16 FindAudioCompressor([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strName);
		/// <returns>Returns value of type System.String</returns>
		[System.Runtime.InteropServices.DispId(3)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.String FindAudioCompressorName(System.Int16 index);
	}

	/// <summary>
	/// InterfaceIsIDispatch makes it IDispatch-only, and FDispatchable marks it dispatchable. Calls are
	/// therefore bound by DispId rather than by vtable slot. The DispIds here must match the
	/// component's, or calls will reach the wrong member. Method order in this declaration does not
	/// matter, but the ids do. The same rule applies to the matching members of
	/// AudioCompressorsClass.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
	[System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
	[System.Runtime.InteropServices.Guid("C2E365A1-483E-4111-9702-F349B07623E0")]
	public interface IAudioCompressors
	{
		/// <returns>Returns value of type System.Int16</returns>
		[System.Runtime.InteropServices.DispId(2)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		System.Int16 FindAudioCompressor([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strName);
		/// <returns>Returns value of type System.String</returns>
		[System.Runtime.InteropServices.DispId(3)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		System.String FindAudioCompressorName(System.Int16 index);
	}

	/// <summary>
	/// IDispatch-only interface with two members. DispId 2 takes a BSTR and returns an Int16;
	/// DispId 3 takes an Int16 and returns a BSTR. The DispId rule stated on IAudioCompressors
	/// applies here, and TransitionsClass must keep ids 2 and 3 on the same members. The Int16 here
	/// has the same type as the iTransitionID parameter of VideoEditClass.AddTransition. The
	/// marshaler converts each returned BSTR into a managed string and frees the native copy, so
	/// callers own only the managed string.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
	[System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
	[System.Runtime.InteropServices.Guid("7A89DAA0-62F8-4252-880F-365E0A518A26")]
	public interface ITransitions
	{
		/// <returns>Returns value of type System.Int16</returns>
		[System.Runtime.InteropServices.DispId(2)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		System.Int16 FindTransition([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strName);
		/// <returns>Returns value of type System.String</returns>
		[System.Runtime.InteropServices.DispId(3)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		System.String FindTransitionName(System.Int16 index);
	}

	/// <summary>
	/// IDispatch-only interface whose first two members follow the same string-to-Int16 and
	/// Int16-to-string pattern as IAudioCompressors. It adds ShowPropertyPage at DispId 4, which
	/// takes an Int16 and returns a Boolean. VideoCompressorsClass declares the same three ids, and
	/// a change to one side must be made on the other, since the runtime binds each call by id and
	/// not by name or position.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
	[System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
	[System.Runtime.InteropServices.Guid("4D2B185F-005D-4151-AEFD-8F7E1161C636")]
	public interface IVideoCompressors
	{
		/// <returns>Returns value of type System.Int16</returns>
		[System.Runtime.InteropServices.DispId(2)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		System.Int16 FindVideoCompressor([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strName);
		/// <returns>Returns value of type System.String</returns>
		[System.Runtime.InteropServices.DispId(3)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		System.String FindVideoCompressorName(System.Int16 index);
		/// <returns>Returns value of type System.Boolean</returns>
		[System.Runtime.InteropServices.DispId(4)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		System.Boolean ShowPropertyPage(System.Int16 iIndex);
	}

	/// <summary>
	/// IDispatch-only interface with three members. DispId 2 maps a BSTR to an Int16. DispIds 3 and
	/// 4 both take an Int16 and return a BSTR. Because those two members share a signature,
	/// swapping their ids here or in WMVProfilesClass still compiles, yet each call would then
	/// return the other member's string. So the ids must be checked against the component, not only
	/// against this file.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
	[System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
	[System.Runtime.InteropServices.Guid("615D8560-2CB6-49AA-A4FC-67E36E2BBD92")]
	public interface IWMVProfiles
	{
		/// <returns>Returns value of type System.Int16</returns>
		[System.Runtime.InteropServices.DispId(2)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		System.Int16 FindWMVProfile([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strProfile);
		/// <returns>Returns value of type System.String</returns>
		[System.Runtime.InteropServices.DispId(3)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		System.String FindWMVProfileDesc(System.Int16 index);
		/// <returns>Returns value of type System.String</returns>
		[System.Runtime.InteropServices.DispId(4)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		System.String FindWMVProfileName(System.Int16 index);
	}

	/// <summary>
	/// This class extends <see cref="System.Object"/> and implements <see cref="ITransitions"/>
	///  and <see cref="Transitions"/>.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("974295E2-B12E-4EBE-9003-DFCDEAA2B9C6")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class TransitionsClass : ITransitions, Transitions
	{
		/// <returns>Returns value of type System.Int16</returns>
		[System.Runtime.InteropServices.DispId(2)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Int16 FindTransition([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strName);
		/// <returns>Returns value of type System.String</returns>
		[System.Runtime.InteropServices.DispId(3)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.String FindTransitionName(System.Int16 index);
	}

	/// <summary>
	/// This class extends <see cref="System.Object"/> and implements <see cref="IVideoCompressors"/>
	///  and <see cref="VideoCompressors"/>.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("1D2B458E-8F0B-491B-83BA-80727867F9B1")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class VideoCompressorsClass : IVideoCompressors, VideoCompressors
	{
		/// <returns>Returns value of type System.Int16</returns>
		[System.Runtime.InteropServices.DispId(2)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Int16 FindVideoCompressor([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strName);
		/// <returns>Returns value of type System.String</returns>
		[System.Runtime.InteropServices.DispId(3)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.String FindVideoCompressorName(System.Int16 index);
		/// <returns>Returns value of type System.Boolean</returns>
		[System.Runtime.InteropServices.DispId(4)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Boolean ShowPropertyPage(System.Int16 iIndex);
	}

	/// <summary>
	/// This class extends <see cref="System.Object"/> and implements <see cref="_DVideoEdit"/>
	///  and <see cref="VideoEdit"/> and <see cref="_DVideoEditEvents_Event"/>.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("57D9AF4C-23BA-47EC-A40B-2DA79641B285")]
	[System.Runtime.InteropServices.ComSourceInterfaces("VIDEOEDITLib._DVideoEditEvents\0\0")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FLicensed | System.Runtime.InteropServices.TypeLibTypeFlags.FControl)]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class VideoEditClass : _DVideoEdit, VideoEdit, _DVideoEditEvents_Event
	{
		/// <returns>Returns value of type System.Boolean</returns>
		[System.Runtime.InteropServices.DispId(15)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Boolean Save([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strFileName);
		/// <returns>Void.</returns>
		[System.Runtime.InteropServices.DispId(16)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern void Cancel();
		/// <returns>Void.</returns>
		[System.Runtime.InteropServices.DispId(17)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern void Init();
		/// <returns>Returns value of type System.Double</returns>
		[System.Runtime.InteropServices.DispId(18)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Double GetFileDuration([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strFileName);
		/// <returns>Returns value of type System.Double</returns>
		[System.Runtime.InteropServices.DispId(19)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Double GetTotalDuration();
		/// <returns>Returns value of type System.Boolean</returns>
		[System.Runtime.InteropServices.DispId(20)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Boolean Preview();
		/// <returns>Returns value of type System.Boolean</returns>
		[System.Runtime.InteropServices.DispId(21)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Boolean AddAudio([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strFile, System.Double iAudioStart, System.Double iAudioStop);
		/// <returns>Returns value of type System.Boolean</returns>
		[System.Runtime.InteropServices.DispId(22)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Boolean AddVideo([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strFile, System.Double iVideoStart, System.Double iVideoStop, System.Int16 iStretchMode);
		/// <returns>Returns value of type System.Boolean</returns>
		[System.Runtime.InteropServices.DispId(23)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Boolean AddBgVideo([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strFile, System.Double iVideoStart, System.Double iVideoStop, System.Int16 iStretchMode);
		/// <returns>Returns value of type System.Boolean</returns>
		[System.Runtime.InteropServices.DispId(24)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Boolean AddTransition(System.Int16 iTransitionID, System.Double iStart, System.Double iStop);
		/// <returns>Returns value of type System.Boolean</returns>
		[System.Runtime.InteropServices.DispId(25)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Boolean GetFrame([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strInputFile, System.Double iSecond, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strBitmapFile);
		/// <returns>Returns value of type System.Boolean</returns>
		[System.Runtime.InteropServices.DispId(26)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Boolean GetFrameBySize([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strInputFile, System.Double iSecond, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strBitmapFile, System.Int16 iWidth, System.Int16 iHeight);
		/// <returns>Returns value of type System.Int16</returns>
		[System.Runtime.InteropServices.DispId(27)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Int16 GetFileHeight([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strFileName);
		/// <returns>Returns value of type System.Int16</returns>
		[System.Runtime.InteropServices.DispId(28)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Int16 GetFileWidth([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strFileName);
		/// <returns>Returns value of type System.Double</returns>
		[System.Runtime.InteropServices.DispId(29)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Double GetFileFrameRate([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strFileName);
		/// <returns>Returns value of type System.Boolean</returns>
		[System.Runtime.InteropServices.DispId(30)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Boolean Save2Wave([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strOutputFile, System.Int16 iChannels, System.Int16 iSamplesPerSec, System.Int16 iBitsPerSample);
		/// <returns>Void.</returns>
		[System.Runtime.InteropServices.DispId(-552)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern void AboutBox();
		/// <summary>
		/// The runtime handles adding and removing handlers for this extern event; no managed body
		/// is written for it. The event's delegate type is the same one stored in the sink helper's
		/// m_CompleteDelegate field. So a handler subscribed here is the kind that the sink's
		/// Complete method invokes when the component fires the source interface named in
		/// ComSourceInterfaces. That string lists interface names separated by null characters and
		/// ends with a double null.
		/// </summary>
		public virtual extern event _DVideoEditEvents_CompleteEventHandler Complete;
		/// <summary>
		/// Handlers for this event take the same two doubles that the sink helper's Processing
		/// method passes on unchanged. Any scaling, division or zero check on iDuration is left to
		/// the handler. Like Complete, subscribing and unsubscribing go through the runtime's COM
		/// event support and not through code in this class.
		/// </summary>
		public virtual extern event _DVideoEditEvents_ProcessingEventHandler Processing;
	}

	/// <summary>
	/// This class extends <see cref="System.Object"/> and implements <see cref="IWMVProfiles"/>
	///  and <see cref="WMVProfiles"/>.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("51F9D109-B50D-48B9-ACB3-C950CA24EBFA")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class WMVProfilesClass : IWMVProfiles, WMVProfiles
	{
		/// <returns>Returns value of type System.Int16</returns>
		[System.Runtime.InteropServices.DispId(2)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.Int16 FindWMVProfile([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]System.String strProfile);
		/// <returns>Returns value of type System.String</returns>
		[System.Runtime.InteropServices.DispId(3)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.String FindWMVProfileDesc(System.Int16 index);
		/// <returns>Returns value of type System.String</returns>
		[System.Runtime.InteropServices.DispId(4)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		public virtual extern System.String FindWMVProfileName(System.Int16 index);
	}
}
