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
}
