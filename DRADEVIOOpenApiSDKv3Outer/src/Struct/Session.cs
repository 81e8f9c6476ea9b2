using System;
using System.Xml.Serialization;

namespace DRADEVIO.OpenApiSDKv3.Outer.Struct
{
	/// <summary>login kind</summary>
	public enum eLoginType
	{
		COMMON_INTERFACE,
		ByAdministratorUser = COMMON_INTERFACE
	}

	/// <summary>user kind of a login</summary>
	public enum eComUserType
	{
		/// <summary>the administrator (1: the v2 SdkLib logs in with UserType 1)</summary>
		[XmlEnum("Admin")]
		ADMIN_USER = 1,
		/// <summary>a user of the device's authentication</summary>
		[XmlEnum("User")]
		User,
		eComUserType_ComUser = User,
		/// <summary>the public user</summary>
		[XmlEnum("Public")]
		Public,
		[XmlEnum("Public")]
		NONE,
		[XmlEnum("Admin")]
		ADMIN,
		[XmlEnum("User")]
		GeneralUser,
		[XmlEnum("User")]
		Normal,
		[XmlEnum("User")]
		AUTH_USER_TYPE_INDIVIDUALLY,
		[XmlEnum("Public")]
		AUTH_USER_TYPE_BULK,
		[XmlEnum("BoxSuperUser")]
		BoxSuperUser,
		[XmlEnum("Public")]
		PUBLIC_,
		[XmlEnum("Public")]
		PublicUser,
		[XmlEnum("Public")]
		UserTypePublic,
		[XmlEnum("User")]
		INDIVIDUAL,
		[XmlEnum("User")]
		PRIVATE_,
		[XmlEnum("User")]
		COM_USER_TYPE_GENERAL,
		[XmlEnum("Group")]
		GROUP
	}

	/// <summary>whether the device's common GUI is used</summary>
	public enum eComGUIUsing
	{
		NO_USING,
		NoComGui = NO_USING,
		False = NO_USING
	}

	/// <summary>language of the common GUI</summary>
	public enum eComGUILanguage
	{
		NOT_SELECT,
		DEFAULT = NOT_SELECT
	}

	/// <summary>an OpenAPI protocol version</summary>
	public struct cVersion
	{
		public short Major;
		public short Minor;
	}

	/// <summary>a protocol version the application can speak, for a product</summary>
	public struct cConnectVersion
	{
		public string ProductID;
		public cVersion ProtocolVersion;
	}

	/// <summary>list of cConnectVersion</summary>
	public struct cConnectVersionList
	{
		public short ArraySize;
		public cConnectVersion[] ConnectVersion;
	}

	/// <summary>communication settings of a connection</summary>
	public struct cComInf
	{
		public int TimeOut;
		public string UserName;
		public string Password;
		public cConnectVersionList ConnectVersionList;
		public bool Ssl;
		public int Port;
	}

	/// <summary>Connect input: the device's address and the communication settings</summary>
	public struct cConnectionInf
	{
		public string IPAddress;
		public cComInf ComInf;
	}

	/// <summary>one OpenAPI version the device supports</summary>
	public struct cOpenAPISupportVersion
	{
		public cVersion ProtocolVersion;
	}

	/// <summary>the list of the device's OpenAPI versions (the data object's COpenAPISupportVersionList)</summary>
	public struct cOpenAPISupportVersionList
	{
		public short ArraySize;
		public cOpenAPISupportVersion[] SupportVersion;
	}

	/// <summary>the device's OpenAPI versions</summary>
	public struct cOpenAPIVersionInf
	{
		public cOpenAPISupportVersionList SupportVersion;
	}

	/// <summary>the device's versions</summary>
	public struct cDeviceVersionInf
	{
		public cOpenAPIVersionInf OpenApiVersionInf;
	}

	/// <summary>Connect output</summary>
	public struct cConnectOPData
	{
		public cDeviceVersionInf GetDeviceVersionInf;
		public cComInf ComInf;
	}

	/// <summary>the user who logs in</summary>
	public struct cComUser
	{
		public eComUserType UserType;
		public string UserName;
		public string Password;
	}

	/// <summary>authentication of a login</summary>
	public struct cLoginAuthInf
	{
		public bool UserEnable;
		public cComUser User;
		public bool TrackEnable;
	}

	/// <summary>common GUI use of a login</summary>
	public struct cCommonGUIFlg
	{
		public eComGUIUsing UsingCommonGui;
		public bool ShowSaveCheck;
		public bool UserChecked;
		public eComGUILanguage Language;
	}

	/// <summary>Login input</summary>
	public struct cLoginInf
	{
		public eLoginType LoginType;
		public cLoginAuthInf LoginAuthInf;
		public cCommonGUIFlg CommonGUIFlg;
	}

	/// <summary>Login output</summary>
	public struct cLoginOPData
	{
		public string AuthKey;
	}

	/// <summary>kind of a device lock</summary>
	public enum eLockType
	{
		/// <summary>the whole device, for writing to it</summary>
		[XmlEnum("DownloadLock")]
		Device,
		RW = Device,
		SAP_PLUGIN_LOCK
	}

	/// <summary>Enter_DeviceLock input</summary>
	public struct cEnterDeviceLockIPData
	{
		public eLockType LockType;
		/// <summary>seconds the lock lasts</summary>
		public int Timeout;
	}

	/// <summary>the fault of the last OpenAPI request</summary>
	public struct cLastOpenAPIError
	{
		public string FaultRequest;
		public string ErrorDetails;
	}

	/// <summary>the err of a call by name (the values of sdkErrorStatus)</summary>
	public enum eComErrorCode
	{
		SDK_ERR_OK = 1,
		SDK_ERR_OPENAPI = 2,
		SDK_ERR_COMMUNICATION = 3,
		SDK_ERR_NOT_CONNECTED = 4
	}
}
