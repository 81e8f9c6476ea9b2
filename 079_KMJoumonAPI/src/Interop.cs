/*
 * Wraps a COM control for managed code. IJoumonControl lists its methods and properties, and
 * CJoumonControlClass is the COM class whose extern members the runtime forwards to the native
 * object. The control reports captures through the dispatch-only _IJoumonControlEvents interface.
 * _IJoumonControlEvents_SinkHelper implements that interface and forwards each OnCapture callback
 * to one delegate. _IJoumonControlEvents_Event gives callers the same callback as a normal .NET
 * event. The enums are the integer codes that cross the COM boundary, so their values must match
 * what the control expects.
 */
namespace KMJoumonAPI {
	using System;
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	
	
	/// <summary>
	/// ClassInterfaceType.None means the runtime makes no class interface for this sink, so the
	/// control reaches it only through _IJoumonControlEvents.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _IJoumonControlEvents_SinkHelper : _IJoumonControlEvents {
		
		/// <summary>
		/// Holds one handler rather than a multicast list of subscribers; it starts as null.
		/// </summary>
		public _IJoumonControlEvents_OnCaptureEventHandler m_OnCaptureDelegate;
		/// <summary>
		/// Public so the code that connects this sink to the control's connection point can keep
		/// the cookie it gets back and use it later to disconnect, following the usual COM event
		/// pattern; it starts at 0.
		/// </summary>
		public int m_dwCookie;
		
		/// <summary>
		/// Internal, so only code in this assembly can create sinks.
		/// </summary>
		internal _IJoumonControlEvents_SinkHelper() {
			this.m_dwCookie = 0;
			this.m_OnCaptureDelegate = null;
		}
		
		/// <summary>
		/// Called by the control through IDispatch with dispatch id 1.
		/// </summary>
		public void OnCapture(CaptureStatusEnum a) {
			// When no delegate is set, the callback is dropped without error.
			if ((this.m_OnCaptureDelegate != null)) {
				this.m_OnCaptureDelegate(a);
			}
		}
	}
}
namespace KMJoumonAPI {
	using System;
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	
	
	/// <summary>
	/// ComImport with this GUID makes the class a runtime-callable wrapper. Creating it creates the
	/// COM object with that class ID, and every extern member is carried out by the native control
	/// rather than by managed code.
	/// </summary>
	[ComImport()]
	[Guid("A523FA77-E9AA-4161-98DE-4756DB6202A0")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComSourceInterfaces(typeof(_IJoumonControlEvents))]
	public class CJoumonControlClass : IJoumonControl, CJoumonControl, _IJoumonControlEvents_Event {
		
		/// <summary>
		/// The DispId values must match the control's type library, because late-bound callers go
		/// through IDispatch by these numbers.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern double GetVersion();
		
		/// <summary>
		/// The getter and setter share dispatch id 2; COM tells them apart by invoke kind (property
		/// get or put), not by id.
		/// </summary>
		[DispId(2)]
		public virtual extern SecurityLevelEnum SecurityLevel {
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			set;
		}
		
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool SelectValidTemplate();
		
		/// <summary>
		/// The control returns a COM BSTR, which the marshaller turns into a managed string.
		/// </summary>
		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string GetValidMatchingTemplate();
		
		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string GetValidStoredTemplate();
		
		/// <summary>
		/// The managed string is marshalled in as a BSTR, and the result comes back as a COM
		/// boolean mapped to bool.
		/// </summary>
		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool VerifyMatch([In()] [MarshalAs(UnmanagedType.BStr)] string StoredTemplate);
		
		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void InitDevice();
		
		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool OpenDevice();
		
		[DispId(9)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool CloseDevice();
		
		/// <summary>
		/// Timeout is an unsigned 16-bit value, so callers can pass only 0 to 65535; the int result
		/// is passed back from the control without change.
		/// </summary>
		[DispId(10)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int Capture([In()] ushort Timeout);
		
		[DispId(11)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void Clear();
		
		/// <summary>
		/// Both enums cross as their plain integer values, such as Green 110 and Lighting 210, so
		/// those numbers must stay as declared.
		/// </summary>
		[DispId(12)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool SetLED([In()] LEDColorEnum color, [In()] LEDOnOffEnum isOn);
		
		[DispId(13)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool Beep();
		
		[DispId(14)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool CreateTemplate();
		
		/// <summary>
		/// Reads and writes a TargetCPUEnum; because Pentium and TARGET_CPU_EXTERNAL share the
		/// value 1, the getter cannot say which name was used to set it.
		/// </summary>
		[DispId(15)]
		public virtual extern TargetCPUEnum TargetCPU {
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			set;
		}
		
		[DispId(16)]
		public virtual extern int DeviceType {
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			set;
		}
		
		/// <summary>
		/// Takes one stored template per call, as a BSTR.
		/// </summary>
		[DispId(18)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool AddStoredTemplateForVerify([In()] [MarshalAs(UnmanagedType.BStr)] string _StoredTemplate);
		
		[DispId(19)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool VerifyMatchN();
		
		[DispId(20)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void ClearForVerifyList();
		
		/// <summary>
		/// Returns a new BSTR string and leaves the input string unchanged on the managed side.
		/// </summary>
		[DispId(21)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string ConvertMfpStoredTemplate([In()] [MarshalAs(UnmanagedType.BStr)] string MfpTemplate, [In()] ConvertDirectionEnum direction);
		
		[DispId(22)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool VerifyMatchMN([In()] [MarshalAs(UnmanagedType.BStr)] string MatchingTemplate, [In()] TargetCPUEnum sourceCpuType);
		
		[DispId(23)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string ConvertMfpMatchingTemplate([In()] [MarshalAs(UnmanagedType.BStr)] string MfpTemplate, [In()] ConvertDirectionEnum direction);
		
		/// <summary>
		/// The runtime supplies add and remove; subscribing attaches to the control's event source
		/// named in ComSourceInterfaces.
		/// </summary>
		public virtual extern event _IJoumonControlEvents_OnCaptureEventHandler OnCapture;
	}
	
	/// <summary>
	/// The values are implicit: Success 0, Timeout 1, Nocamera 2, CameraGetout 3, UnknownError 4.
	/// Inserting or reordering members changes the numbers the control sends. CaptureStatusOK and
	/// CaptureStatusNG are the names the enrolment form reads: 0 succeeded, 1 did not.
	/// </summary>
	public enum CaptureStatusEnum {
		/// <summary>
		/// CaptureStatusOK shares 0 with Success and CaptureStatusNG shares 1 with Timeout, so
		/// ToString and switch labels cannot tell those pairs apart.
		/// </summary>
		Success = 0,
		Timeout,
		Nocamera,
		CameraGetout,
		UnknownError,
		CaptureStatusOK = 0,
		CaptureStatusNG = 1,
	}
	
	/// <summary>
	/// Sent to the converter methods as 0 for X86toPPC and 1 for PPCtoX86.
	/// </summary>
	public enum ConvertDirectionEnum {
		X86toPPC = 0,
		PPCtoX86,
	}
	
	/// <summary>
	/// A dual interface is called through its vtable as well as IDispatch, so the order of members
	/// here fixes their slot numbers; reordering or inserting members would call the wrong native
	/// function.
	/// </summary>
	[Guid("1764EE8F-727A-4B76-AC4F-23E719B6A568")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[ComImport()]
	public interface IJoumonControl {
		
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		double GetVersion();
		
		[DispId(2)]
		SecurityLevelEnum SecurityLevel {
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			set;
		}
		
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool SelectValidTemplate();
		
		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetValidMatchingTemplate();
		
		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetValidStoredTemplate();
		
		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool VerifyMatch([In()] [MarshalAs(UnmanagedType.BStr)] string StoredTemplate);
		
		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void InitDevice();
		
		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool OpenDevice();
		
		[DispId(9)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool CloseDevice();
		
		[DispId(10)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		int Capture([In()] ushort Timeout);
		
		[DispId(11)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Clear();
		
		[DispId(12)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool SetLED([In()] LEDColorEnum color, [In()] LEDOnOffEnum isOn);
		
		[DispId(13)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool Beep();
		
		[DispId(14)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool CreateTemplate();
		
		[DispId(15)]
		TargetCPUEnum TargetCPU {
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			set;
		}
		
		/// <summary>
		/// A plain int, so any value passes through without an enum check.
		/// </summary>
		[DispId(16)]
		int DeviceType {
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			set;
		}
		
		[DispId(18)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool AddStoredTemplateForVerify([In()] [MarshalAs(UnmanagedType.BStr)] string _StoredTemplate);
		
		[DispId(19)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool VerifyMatchN();
		
		[DispId(20)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void ClearForVerifyList();
		
		[DispId(21)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string ConvertMfpStoredTemplate([In()] [MarshalAs(UnmanagedType.BStr)] string MfpTemplate, [In()] ConvertDirectionEnum direction);
		
		[DispId(22)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool VerifyMatchMN([In()] [MarshalAs(UnmanagedType.BStr)] string MatchingTemplate, [In()] TargetCPUEnum sourceCpuType);
		
		[DispId(23)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string ConvertMfpMatchingTemplate([In()] [MarshalAs(UnmanagedType.BStr)] string MfpTemplate, [In()] ConvertDirectionEnum direction);
	}
	
	/// <summary>
	/// The numbers are explicit, so adding a member needs its own value to avoid clashing with the
	/// others.
	/// </summary>
	public enum LEDColorEnum {
		Green = 110,
		Red = 120,
		Orange = 130,
	}
	
	/// <summary>
	/// Like LEDColorEnum, these values are sent as they are and must not be renumbered.
	/// </summary>
	public enum LEDOnOffEnum {
		Lighting = 210,
		LightsOut = 220,
		FLASHING = 230,
	}
	
	/// <summary>
	/// Levels are spaced by 10 from LOW_LEVEL (10) to HIGH_LEVEL (50).
	/// </summary>
	public enum SecurityLevelEnum {
		/// <summary>
		/// Members are listed from highest to lowest, but each has an explicit value, so their
		/// order does not affect the numbers.
		/// </summary>
		HIGH_LEVEL = 50,
		MIDDLE_HIGH_LEVEL = 40,
		MIDDLE_LEVEL = 30,
		MIDDLE_LOW_LEVEL = 20,
		LOW_LEVEL = 10,
	}
	
	/// <summary>
	/// TARGET_CPU_EXTERNAL (1) has the external matching chip match the templates.
	/// </summary>
	public enum TargetCPUEnum {
		/// <summary>
		/// Pentium takes 1 implicitly, and TARGET_CPU_EXTERNAL is set to 1 as well, so the two are
		/// the same value.
		/// </summary>
		PowerPC = 0,
		Pentium,
		TARGET_CPU_EXTERNAL = 1,
	}
	
	/// <summary>
	/// IDispatch-only, so the control raises events through Invoke with dispatch ids, and the sink
	/// helper is reached only that way.
	/// </summary>
	[Guid("58D8DCE5-EE39-4EB6-881E-3490A7312083")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[ComImport()]
	public interface _IJoumonControlEvents {
		
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void OnCapture([In()] CaptureStatusEnum Status);
	}
	
	/// <summary>
	/// ComVisible(false) keeps this delegate out of what COM sees; it is only the managed signature
	/// for OnCapture handlers.
	/// </summary>
	[ComVisible(false)]
	public delegate void _IJoumonControlEvents_OnCaptureEventHandler([In()] CaptureStatusEnum Status);
	
	/// <summary>
	/// The control's coclass as an interface, so callers can write new CJoumonControl().
	/// </summary>
	[ComImport()]
	[Guid("1764EE8F-727A-4B76-AC4F-23E719B6A568")]
	[CoClass(typeof(CJoumonControlClass))]
	public interface CJoumonControl : IJoumonControl, _IJoumonControlEvents_Event {
	}
	
	/// <summary>
	/// The managed form of _IJoumonControlEvents: one event per callback.
	/// </summary>
	[ComVisible(false)]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public interface _IJoumonControlEvents_Event {
		
		/// <summary>
		/// Handlers get the same CaptureStatusEnum value that the control passes to the sink's
		/// OnCapture.
		/// </summary>
		event _IJoumonControlEvents_OnCaptureEventHandler OnCapture;
	}
}
