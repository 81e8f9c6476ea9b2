using System;
using System.Xml.Serialization;

namespace DRADEVIO.OpenApiSDKv3.Outer.Struct
{
	/// <summary>how the entries of a list are chosen (ObtainCondition/Type)</summary>
	public enum eComObtainType
	{
		/// <summary>OffsetRange: Length entries from Start</summary>
		[XmlEnum("OffsetList")]
		OFFSET,
		LIMITTEDNO = OFFSET,
		SPECIFIED_BY_INDEX = OFFSET,
		Range = OFFSET,
		ALL_ITEM = OFFSET,
		RANGE_MODE = OFFSET,
		/// <summary>IndexRange: the entries numbered Start to End</summary>
		[XmlEnum("IndexList")]
		enComIndex
	}

	/// <summary>which users a user list holds</summary>
	public enum eAuthSettingUserType
	{
		[XmlEnum("User")]
		GENERALUSER,
		[XmlEnum("Public")]
		PUBLICUSER,
		AUTH_SETTING_PUBLIC_USER = PUBLICUSER,
		[XmlEnum("All")]
		AUTH_SETTING_ALL,
		ALL = AUTH_SETTING_ALL,
		PUBLIC_USER = PUBLICUSER,
		PUBLIC = PUBLICUSER
	}

	/// <summary>which tracks a track list holds</summary>
	public enum eComTrackType
	{
		/// <summary>the tracks of users</summary>
		[XmlEnum("Private")]
		enUser,
		COM_AUTH_USER = enUser,
		TrackNo = enUser,
		USERNAME = enUser,
		USER_TRACKING = enUser,
		LOCAL = enUser,
		Count = enUser,
		Name = enUser
	}

	/// <summary>Get_UserAuth_Setting_KM input</summary>
	public struct cGetUserAuthSettingIPData_KM
	{
		public eAuthSettingUserType UserType;
		public cObtainRange ObtainCondition;
		public bool BackUp;
		public string BackUpPassword;
	}

	/// <summary>functions a user may use</summary>
	public struct cFunctionLimit
	{
		public string EnablePrint;
		public string EnablePrintSend;
		public string EnableScan;
		public string EnableCopy;
		public string EnableFaxSend;
		public string EnableBox;
		public string EnableScanToUsb;
	}

	/// <summary>limit of all prints</summary>
	public struct cTotalPrint
	{
		public string LimitOn;
		public string Limit;
	}

	/// <summary>black and white prints</summary>
	public struct cBwPrint
	{
		public string Print;
		public string LimitOn;
		public string Limit;
	}

	/// <summary>colour prints</summary>
	public struct cColorPrint
	{
		public string Print;
		public string LimitOn;
		public string Limit;
	}

	/// <summary>colour sending</summary>
	public struct cUserColorSend
	{
		public string Send;
	}

	/// <summary>limit of the boxes a user may own</summary>
	public struct cUserBoxLimit
	{
		public string LimitOn;
		public string Limit;
	}

	/// <summary>a user of the device's authentication</summary>
	public struct cUserAuthSetting
	{
		public string AuthNo;
		public string UserType;
		public string CardAuthData;
		public string BiometricAuthData;
		public string Address;
		public string UserName;
		public string Password;
		public string ServerName;
		public string TrackID;
		public string TrackName;
		public cFunctionLimit FunctionLimit;
		public cUserBoxLimit BoxNumberLimit;
		public cTotalPrint TotalPrint;
		public cBwPrint BwPrint;
		public cColorPrint ColorPrint;
		public cUserColorSend ColorSend;
		public eTargetTrackType TargetTrackType;
		public bool OverWritePassword;
	}

	/// <summary>list of cUserAuthSetting</summary>
	public struct cUserAuthSettingList
	{
		public short ArraySize;
		public cUserAuthSetting[] AuthSetting;
	}

	/// <summary>Get_UserAuth_Setting_KM output: the users read (UserAuthSettingList, and the same in UserAuthParaInf)</summary>
	public struct cGetUserAuthSettingOPData_KM
	{
		public cUserAuthSettingList UserAuthSettingList;
		public cUserAuthSettingList UserAuthParaInf;
	}

	/// <summary>Get_Track_Setting_KM input</summary>
	public struct cGetTrackSettingIPData_KM
	{
		public eComTrackType TrackType;
		public cObtainRange ObtainCondition;
		public bool BackUp;
		public string BackUpPassword;
	}

	/// <summary>a track (an account the device counts for)</summary>
	public struct cTrackSetting
	{
		public string TrackID;
		public string TrackType;
		public string TrackName;
		public string TrackInfo;
		public string TrackPassword;
		public bool EnableTrackPassword;
		public cTotalPrint TotalPrint;
		public cUserBoxLimit BoxNumberLimit;
		public cBwPrint BwPrint;
		public cColorPrint ColorPrint;
		public cUserColorSend ColorSend;
	}

	/// <summary>list of cTrackSetting</summary>
	public struct cTrackSettingList
	{
		public short ArraySize;
		public cTrackSetting[] Track;
	}

	/// <summary>Get_Track_Setting_KM output: the tracks read (TrackSettingList, and the same in TrackParaInf)</summary>
	public struct cGetTrackSettingOPData_KM
	{
		public cTrackSettingList TrackSettingList;
		public cTrackSettingList TrackParaInf;
	}

	/// <summary>how a user names its track (TargetTrackType): by TrackID or by TrackName</summary>
	public enum eTargetTrackType
	{
		TrackNo,
		TrackName,
		TrackID = TrackNo,
		TRACK_ID = TrackNo,
		SpecifiedByNoTrackName = TrackNo,
		KEY_NAME = TrackName,
		SpecifiedByTrackName = TrackName,
		TRACKID_NONE = TrackNo,
		ID = TrackNo,
		Name = TrackName,
		NoTrack = 2
	}

	/// <summary>Get_UserAuth_Setting input</summary>
	public struct cGetUserAuthSettingIPData
	{
		public eAuthSettingUserType UserType;
		public cObtainRange ObtainCondition;
	}

	/// <summary>Get_UserAuth_Setting output: the users read (UserAuthSettingList, and the same in UserAuthParaInf)</summary>
	public struct cGetUserAuthSettingOPData
	{
		public cUserAuthSettingList UserAuthSettingList;
		public cUserAuthSettingList UserAuthParaInf;
	}

	/// <summary>Set_UserAuth_Setting input: with CreateCondition.Auto the device numbers a new user</summary>
	public struct cSetUserAuthSettingIPData
	{
		public cCreateCondition CreateCondition;
		public cUserAuthSetting UserAuthSetting;
	}

	/// <summary>Set_UserAuth_Setting output: the number of the user written</summary>
	public struct cSetUserAuthSettingOPData
	{
		public short AuthNo;
	}

	/// <summary>err of Set_UserAuth_Setting</summary>
	public enum eSetUserAuthSettingError
	{
		NON = 1,
		/// <summary>a fault the façade does not tell apart: it answers SDK_ERR_OPENAPI (see Get_LastOpenAPIError)</summary>
		INVALID_USERNAME = 5
	}

	/// <summary>Set_Track_Setting input: with CreateCondition.Auto the device numbers a new track</summary>
	public struct cSetTrackSettingIPData
	{
		public cCreateCondition CreateCondition;
		public cTrackSetting TrackSetting;
	}

	/// <summary>Set_Track_Setting output: the number of the track written</summary>
	public struct cSetTrackSettingOPData
	{
		public short TrackNo;
	}

	/// <summary>err of Set_Track_Setting</summary>
	public enum eSetTrackSettingError
	{
		NON = 1,
		/// <summary>a fault the façade does not tell apart: it answers SDK_ERR_OPENAPI (see Get_LastOpenAPIError)</summary>
		OUT_OF_TRACK_CAPACITY = 5
	}

	/// <summary>how many users the device's authentication takes</summary>
	public struct cAuthCapability
	{
		public string MaxEntry;
	}

	/// <summary>Get_AuthCapability output</summary>
	public struct cGetAuthCapabilityOPData
	{
		public cAuthCapability AuthCapability;
	}
}
