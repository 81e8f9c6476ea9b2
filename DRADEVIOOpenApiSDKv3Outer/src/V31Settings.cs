/*
 * Declares the request and answer types of the V3.1 calls and the OpenApiSDKv3 methods that run
 * them. The calls take two paths. The permanent and default setting reads hand a request name,
 * element name and target type to ReadSetting, and the permanent writes hand theirs to
 * SetPermanent. The other calls build an XML request with NewRequest (reads) or NewLockedRequest
 * (writes and deletes), add fields with AppendStruct, and pass it to Send. A null answer from Send
 * counts as failure. Results come back as 1 or 0, or as true or false, with err passed through by
 * ref to the helpers.
 */
using System;
using System.Xml;
using DRADEVIO.OpenApiSDKv3.Outer.Struct;

namespace DRADEVIO.OpenApiSDKv3.Outer.Struct
{
	/// <summary>the way a user's authentication data is read (cUserAuthData.DeviceAuthMethod)</summary>
	public enum eDeviceAuthMethod
	{
		/// <summary>
		/// CardAuth is 0 and BiometricAuth is 1. Each other name is an alias holding one of those
		/// two values, so callers using different names send the same member.
		/// </summary>
		CardAuth,
		BiometricAuth,
		enCard = CardAuth,
		enBiometricDeviceAuth = BiometricAuth,
		Biometric = BiometricAuth
	}

	/// <summary>the kind of an IC card (0: FeliCa)</summary>
	public enum eCardType { FeliCa, Mifare }

	/// <summary>
	/// Each of these S/MIME address enums has two members, 0 and 1, so a value cast between them
	/// keeps its number but changes its name.
	/// </summary>
	public enum eGetSMimeAddressType { enAddressBook, enProgram }
	public enum eSetSMimeAddressType { Abbr, ProgramKey }
	public enum eDeleteSmimeAddressType { Abbr, Direct }

	/// <summary>
	/// These static classes hold constants under enum-like names for fields typed as int or string.
	/// For example, eWSDLSourceType.Device is 0 and fits cGetWsdlInfIPData.WSDLSourceType.
	/// </summary>
	public static class eWSDLSourceType { public const int Device = 0; public const int DEVICE_SOURCE = Device; }
	public static class eComOnOffEnabled { public const string Off_0 = "0"; }
	public static class eAssignedAuthUser { public const string AssignedUser = "AssignedUser"; }
	public static class eDefaultServer { public const string None = "0"; }

	/// <summary>
	/// Get_SMime fills this struct and Set_SMime sends it. AddressType is typed with the Set enum
	/// even when Get_SMime reads it back.
	/// </summary>
	public struct cSMimeInf
	{
		public eSetSMimeAddressType AddressType;
		public short AddressNo;
		public byte[] CertData;
	}
	public struct cGetSMimeIPData { public eGetSMimeAddressType AddressType; public short AddressNo; }
	public struct cGetSMimeOPData { public cSMimeInf GetSMimeInf; }
	public struct cSetSMimeIPData { public cSMimeInf SetSMimeInf; }
	public struct cSetSMimeOPData { }
	public struct cDeleteSmimeIPData { public eDeleteSmimeAddressType AddressType; public short AddressNo; }

	public struct cGetReferLicenceSettingOPData { public cReferLicenceInf GetReferLicenceInf; }
	public struct cSetReferLicenceSettingIPData { public cReferLicenceInf SetReferLicenceInf; }
	public struct cSetReferLicenceSettingOPData { }
	public struct cGetAuthDeviceSettingOPData { public cAuthDeviceSetting GetAuthDeviceInf; }
	public struct cSetAuthDeviceSettingIPData { public cAuthDeviceSetting SetAuthDeviceInf; }
	public struct cSetAuthDeviceSettingOPData { }
	public struct cGetFileInfStampIPData { public cObtainRange ObtainCondition; }
	public struct cGetFileInfStampOPData { public cFileList_Stamp FileInf; }
	public struct cGetHeaderFooterInfOPData { public cHeaderFooterListInf GetHeaderFooterInf; }
	public struct cHeaderFooterListInf { public cHeaderFooterStampList HeaderFooterStampList; }
	public struct cHeaderFooterStampList { public short ArraySize; public cHeaderFooterStampInf[] cHeaderFooterStamp; }
	public struct cHeaderFooterStampInf { public string Enable; public string HeaderFooterID; public string HeaderFooterName; public string Color; public string CharacterSize; public string CharacterType; }
	public struct cGetDefaultSendOPData { public cSendJobInf GetSendDefaultInf; }
	public struct cGetUserAuthDataIPData { public eDeviceAuthMethod DeviceAuthMethod; public long AuthNo; }
	public struct cGetUserAuthDataOPData { public cUserAuthData UserAuthData; }
	public struct cSetUserAuthDataIPData { public cUserAuthData SetUserAuthDataInf; }
	public struct cSetUserAuthDataOPData { }
	public struct cDeleteUserAuthDataIPData { public eDeviceAuthMethod DeviceAuthMethod; public long AuthNo; }
	public struct cGetPackagedUserAuthDataIPData { public cObtainRange ObtainCondition; public eDeviceAuthMethod DeviceAuthMethod; public eCardType CardType; }
	/// <summary>
	/// Get_PackagedUserAuthData assigns the same list to both fields.
	/// </summary>
	public struct cGetPackagedUserAuthDataOPData { public cUserAuthDataList UserAuthDataList; public cUserAuthDataList UserAuthDataListInf; }
	public struct cUserAuthDataList { public short ArraySize; public cUserAuthData[] UserAuthDataElement; }
}

namespace DRADEVIO.OpenApiSDKv3.Outer
{
	/// <summary>
	/// The calls of the V3.1 SdkLib (105): the ReferLicence, AuthDevice and HeaderFooter settings, the
	/// default send setting, the stamp files, users' authentication data and S/MIME certificates.
	/// </summary>
	public partial class OpenApiSDKv3
	{
		/// <summary>
		/// ReadSetting is asked for the ReferLicence element of a permanent setting read and
		/// converts it to cReferLicenceInf. opData is written only when the result is 1; otherwise
		/// it keeps what the caller passed in.
		/// </summary>
		public int Get_ReferLicence_Setting(ref cGetReferLicenceSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "ReferLicence", "ReferLicence", typeof(cReferLicenceInf), out value, ref err);
			if (result == 1) { opData.GetReferLicenceInf = (cReferLicenceInf)value; }
			return result;
		}
		/// <summary>
		/// The whole struct is passed to SetPermanent under the ReferLicence name. opData has no
		/// fields, so nothing is written back.
		/// </summary>
		public int Set_ReferLicence_Setting(cSetReferLicenceSettingIPData ipData, ref cSetReferLicenceSettingOPData opData, ref int err)
		{
			return SetPermanent("ReferLicence", ipData.SetReferLicenceInf, null, ref err);
		}
		/// <summary>
		/// Follows the same read pattern as Get_ReferLicence_Setting, with AuthDevice as the
		/// element and the target type.
		/// </summary>
		public int Get_AuthDevice_Setting(ref cGetAuthDeviceSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "AuthDevice", "AuthDevice", typeof(cAuthDeviceSetting), out value, ref err);
			if (result == 1) { opData.GetAuthDeviceInf = (cAuthDeviceSetting)value; }
			return result;
		}
		public int Set_AuthDevice_Setting(cSetAuthDeviceSettingIPData ipData, ref cSetAuthDeviceSettingOPData opData, ref int err)
		{
			return SetPermanent("AuthDevice", ipData.SetAuthDeviceInf, null, ref err);
		}
		/// <summary>
		/// Reads the HeaderFooter element into cHeaderFooterListInf, which wraps the list of header
		/// and footer stamps.
		/// </summary>
		public int Get_HeaderFooterInf(ref cGetHeaderFooterInfOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "HeaderFooter", "HeaderFooter", typeof(cHeaderFooterListInf), out value, ref err);
			if (result == 1) { opData.GetHeaderFooterInf = (cHeaderFooterListInf)value; }
			return result;
		}
		/// <summary>
		/// Uses AppReqGetDefaultSetting instead of the permanent setting request, so it returns the
		/// device's default Send job settings.
		/// </summary>
		public int Get_Default_Send(ref cGetDefaultSendOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDefaultSetting", "Send", "Send", typeof(cSendJobInf), out value, ref err);
			if (result == 1) { opData.GetSendDefaultInf = (cSendJobInf)value; }
			return result;
		}
		public int Get_FileInf_Stamp(cGetFileInfStampIPData ipData, ref cGetFileInfStampOPData opData, ref int err)
		{
			XmlElement request = NewRequest("AppReqGetFileInf");
			// ObtainCondition picks which stamp files are listed, either by offset and length or
			// by index range.
			AppendStruct(request, "ObtainCondition", ipData.ObtainCondition);
			XmlElement res = Send(request, ref err);
			// The list is read from FileInfList before the result is checked. The return value
			// depends only on whether Send answered.
			opData.FileInf = ReadList<cFileList_Stamp>(res, "FileInfList");
			return (res == null) ? 0 : 1;
		}
		public int Get_UserAuthData(cGetUserAuthDataIPData ipData, ref cGetUserAuthDataOPData opData, ref int err)
		{
			XmlElement request = NewRequest("AppReqGetUserAuthData");
			AppendStruct(request, "DeviceAuthMethod", ipData.DeviceAuthMethod);
			AppendStruct(request, "AuthNo", ipData.AuthNo);
			XmlElement res = Send(request, ref err);
			if (res == null) { return 0; }
			// The local-name() XPath matches the UserAuthData child whatever namespace prefix the
			// answer uses.
			opData.UserAuthData = (cUserAuthData)ReadStruct(res.SelectSingleNode("*[local-name()='UserAuthData']"), typeof(cUserAuthData));
			return 1;
		}
		public int Get_PackagedUserAuthData(cGetPackagedUserAuthDataIPData ipData, ref cGetPackagedUserAuthDataOPData opData, ref int err)
		{
			XmlElement request = NewRequest("AppReqGetPackagedUserAuthData");
			AppendStruct(request, "ObtainCondition", ipData.ObtainCondition);
			AppendStruct(request, "DeviceAuthMethod", ipData.DeviceAuthMethod);
			AppendStruct(request, "CardType", ipData.CardType);
			XmlElement res = Send(request, ref err);
			opData.UserAuthDataList = ReadList<cUserAuthDataList>(res, "UserAuthDataList");
			// The same list is copied into UserAuthDataListInf, so callers reading either field
			// see identical data.
			opData.UserAuthDataListInf = opData.UserAuthDataList;
			return (res == null) ? 0 : 1;
		}
		/// <summary>
		/// Unlike the Get calls, this returns a bool. It is true when Send returned an answer
		/// element.
		/// </summary>
		public bool Set_UserAuthData(cSetUserAuthDataIPData ipData, ref cSetUserAuthDataOPData opData, ref int err)
		{
			// Writes and deletes build their request with NewLockedRequest, while reads use
			// NewRequest.
			XmlElement request = NewLockedRequest("AppReqSetUserAuthData");
			AppendStruct(request, "UserAuthData", ipData.SetUserAuthDataInf);
			return Send(request, ref err) != null;
		}
		public bool Delete_UserAuthData(cDeleteUserAuthDataIPData ipData, ref int err)
		{
			// The user is identified by DeviceAuthMethod together with AuthNo, the same pair
			// Get_UserAuthData sends.
			XmlElement request = NewLockedRequest("AppReqDeleteUserAuthData");
			AppendStruct(request, "DeviceAuthMethod", ipData.DeviceAuthMethod);
			AppendStruct(request, "AuthNo", ipData.AuthNo);
			return Send(request, ref err) != null;
		}
		public int Get_SMime(cGetSMimeIPData ipData, ref cGetSMimeOPData opData, ref int err)
		{
			XmlElement request = NewRequest("AppReqGetSMime");
			AppendStruct(request, "AddressType", ipData.AddressType);
			AppendStruct(request, "AddressNo", ipData.AddressNo);
			XmlElement res = Send(request, ref err);
			if (res == null) { return 0; }
			// The SMime child of the answer is converted into cSMimeInf, including AddressNo and
			// CertData.
			opData.GetSMimeInf = (cSMimeInf)ReadStruct(res.SelectSingleNode("*[local-name()='SMime']"), typeof(cSMimeInf));
			return 1;
		}
		public int Set_SMime(cSetSMimeIPData ipData, ref cSetSMimeOPData opData, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqSetSMime");
			AppendStruct(request, "SMime", ipData.SetSMimeInf);
			// Set_SMime returns 1 or 0, while Delete_Smime returns a bool for the same outcome.
			return (Send(request, ref err) == null) ? 0 : 1;
		}
		public bool Delete_Smime(cDeleteSmimeIPData ipData, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqDeleteSMime");
			// AddressType here is eDeleteSmimeAddressType, whose members are Abbr and Direct, not
			// the Get or Set S/MIME enum.
			AppendStruct(request, "AddressType", ipData.AddressType);
			AppendStruct(request, "AddressNo", ipData.AddressNo);
			return Send(request, ref err) != null;
		}
	}
}
