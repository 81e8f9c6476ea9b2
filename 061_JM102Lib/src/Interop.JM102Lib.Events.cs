namespace JM102Lib
{
	using System;
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;

	/// <summary>
	/// The reader's event interface, the one whose connection point the event provider looks up.
	/// </summary>
	[Guid("F3E5DDB6-8319-430E-A41B-3EF0A38BBA1F")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[ComImport()]
	public interface _IJoumonControlEvents
	{
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void OnCapture([In()] int Status);
	}

	[ComVisible(false)]
	public delegate void _IJoumonControlEvents_OnCaptureEventHandler([In()] int Status);

	/// <summary>
	/// The managed form of _IJoumonControlEvents, which the event provider implements.
	/// </summary>
	[ComVisible(false)]
	public interface _IJoumonControlEvents_Event
	{
		event _IJoumonControlEvents_OnCaptureEventHandler OnCapture;
	}

	/// <summary>
	/// One sink a handler: the connection point calls OnCapture, which hands the status to the
	/// handler. The cookie is the one Advise gave, for Unadvise.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _IJoumonControlEvents_SinkHelper : _IJoumonControlEvents
	{
		public _IJoumonControlEvents_OnCaptureEventHandler m_OnCaptureDelegate;
		public int m_dwCookie;

		internal _IJoumonControlEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnCaptureDelegate = null;
		}

		public void OnCapture(int Status)
		{
			if (m_OnCaptureDelegate != null)
			{
				m_OnCaptureDelegate(Status);
			}
		}
	}
}
