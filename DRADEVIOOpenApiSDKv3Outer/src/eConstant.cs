namespace DRADEVIO.OpenApiSDKv3.Outer
{
	/// <summary>constants of the SDK</summary>
	public class eConstant
	{
		/// <summary>error code of a call</summary>
		public enum OpenApiErrCode
		{
			e_ErrCode_Success = 1
		}
	}

	/// <summary>the error a call returns in its err argument</summary>
	public enum sdkErrorStatus
	{
		/// <summary>success</summary>
		SDK_ERR_OK = 1,
		/// <summary>the device answered with a fault (see Get_LastOpenAPIError)</summary>
		SDK_ERR_OPENAPI = 2,
		/// <summary>the device could not be reached or its reply was not understood</summary>
		SDK_ERR_COMMUNICATION = 3,
		/// <summary>no connection (Connect first) or no table maps the call for the device's version</summary>
		SDK_ERR_NOT_CONNECTED = 4
	}

	/// <summary>the err of a call as the older sequences name it</summary>
	public class Enums
	{
		public enum EOutCommandResult
		{
			/// <summary>success (SDK_ERR_OK)</summary>
			Success = 1,
			/// <summary>a counter limit fault the façade does not tell apart: it answers SDK_ERR_OPENAPI</summary>
			CounterCornerError = 5
		}
	}
}

namespace DRADEVIO.OpenApiSDKv3.Outer.Enum
{
	/// <summary>
	/// the err of a Regist_* call as the older sequences name it: RESULTREWRITED is a written entry
	/// (SDK_ERR_OK); the others are results the façade does not tell apart and never returns
	/// </summary>
	public enum eComResultInfo
	{
		NONE = 0,
		RESULTREWRITED = 1,
		RESULTHISTORYREWRITED = 11,
		RESULTHISTORYMEMORYLACK = 12,
		RESULTMEMORYLACK = 13,
		RESULTNOCREATE = 14
	}
}
