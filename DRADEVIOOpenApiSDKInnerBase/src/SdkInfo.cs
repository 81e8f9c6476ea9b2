namespace DRADEVIO.OpenApiSDK.util
{
	/// <summary>
	/// The SDK's own OpenAPI protocol version. A command table registers under it
	/// ("Major_Minor") when no device version is known for its connection.
	/// </summary>
	public class SdkInfo
	{
		/// <summary>major version of the SDK</summary>
		public const int Version_Major = 3;
		/// <summary>minor version of the SDK</summary>
		public const int Version_Minor = 1;
	}
}
