using System;
using System.Reflection;
using System.Security.Cryptography.X509Certificates;
using System.Xml;
using DRADEVIO.OpenApiSDKv3.Outer.Struct;

namespace DRADEVIO.OpenApiSDKv3.Outer
{
	/// <summary>
	/// The device's settings and information: GetDevicePermanentSetting and
	/// SetDevicePermanentSetting with the setting's RequestItem, GetDeviceInfo and
	/// GetDeviceInfoDetail with the item's RequestItem and the status and configuration reads; the
	/// setting or information is the reply's element of its name, with the struct's fields.
	/// </summary>
	public partial class OpenApiSDKv3
	{
		/// <summary>Reads the administrator's name and contact into opData.GetAdminInf.</summary>
		public int Get_AdminPermanent_Setting(ref cGetAdminPermanentSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "Admin", "Admin", typeof(cAdminPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetAdminInf = (cAdminPermanentInf)value;
			}
			return result;
		}

		/// <summary>Sets the administrator's name and contact to ipData.SetAdminInf.</summary>
		public int Set_AdminPermanent_Setting(cSetAdminPermanentSettingIPData ipData, ref cSetAdminPermanentSettingOPData opData, ref int err)
		{
			return SetPermanent("Admin", ipData.SetAdminInf, null, ref err);
		}

		/// <summary>Reads the alert mail settings into opData.GetAlertInf.</summary>
		public int Get_Alert_Setting(ref cGetAlertSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "Alert", "Alert", typeof(cAlertPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetAlertInf = (cAlertPermanentInf)value;
			}
			return result;
		}

		/// <summary>Sets the alert mail settings to ipData.SetAlertInf.</summary>
		public int Set_Alert_Setting(cSetAlertSettingIPData ipData, ref cSetAlertSettingOPData opData, ref int err)
		{
			return SetPermanent("Alert", ipData.SetAlertInf, null, ref err);
		}

		/// <summary>Reads the authentication settings into opData.GetAuthInf.</summary>
		public int Get_AuthPermanent_Setting(ref cGetAuthPermanentSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "Authentication", "Authentication", typeof(cAuthPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetAuthInf = (cAuthPermanentInf)value;
			}
			return result;
		}

		/// <summary>Sets the authentication settings to ipData.SetAuthInf.</summary>
		public int Set_AuthPermanent_Setting(cSetAuthPermanentSettingIPData ipData, ref cSetAuthPermanentSettingOPData opData, ref int err)
		{
			return SetPermanent("Authentication", ipData.SetAuthInf, null, ref err);
		}

		/// <summary>Reads the fax settings into opData.GetFaxInf.</summary>
		public int Get_Fax_Setting(ref cGetFaxSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "Fax", "Fax", typeof(cFaxPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetFaxInf = (cFaxPermanentInf)value;
			}
			return result;
		}

		/// <summary>Sets the fax settings to ipData.SetFaxInf.</summary>
		public int Set_Fax_Setting(cSetFaxSettingIPData ipData, ref cSetFaxSettingOPData opData, ref int err)
		{
			return SetPermanent("Fax", ipData.SetFaxInf, null, ref err);
		}

		/// <summary>Reads the operation level settings into opData.GetOperationLevelInf.</summary>
		public int Get_OperationLevel_Setting(ref cGetOperationSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "OperationLevel", "OperationLevel", typeof(cOperationLevelPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetOperationLevelInf = (cOperationLevelPermanentInf)value;
			}
			return result;
		}

		/// <summary>Sets the operation level settings to ipData.SetOperationLevelInf.</summary>
		public int Set_OperationLevel_Setting(cSetOperationLevelSettingIPData ipData, ref cSetOperationLevelSettingOPData opData, ref int err)
		{
			return SetPermanent("OperationLevel", ipData.SetOperationLevelInf, null, ref err);
		}

		/// <summary>Reads the panel settings into opData.GetPanelInf.</summary>
		public int Get_Panel_Setting(ref cGetPanelSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "Panel", "Panel", typeof(cPanelPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetPanelInf = (cPanelPermanentInf)value;
			}
			return result;
		}

		/// <summary>Sets the panel settings to ipData.SetPanelInf.</summary>
		public int Set_Panel_Setting(cSetPanelSettingIPData ipData, ref cSetPanelSettingOPData opData, ref int err)
		{
			return SetPermanent("Panel", ipData.SetPanelInf, null, ref err);
		}

		/// <summary>Reads the power saving settings into opData.GetPowerInf.</summary>
		public int Get_Power_Setting(ref cGetPowerSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "Power", "Power", typeof(cPowerPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetPowerInf = (cPowerPermanentInf)value;
			}
			return result;
		}

		/// <summary>Sets the power saving settings to ipData.SetPowerInf.</summary>
		public int Set_Power_Setting(cSetPowerSettingIPData ipData, ref cSetPowerSettingOPData opData, ref int err)
		{
			return SetPermanent("Power", ipData.SetPowerInf, null, ref err);
		}

		/// <summary>Reads the scan settings into opData.GetScanInf.</summary>
		public int Get_Scan_Setting(ref cGetScanSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "Scan", "Scan", typeof(cScanPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetScanInf = (cScanPermanentInf)value;
			}
			return result;
		}

		/// <summary>Sets the scan settings to ipData.SetScanInf.</summary>
		public int Set_Scan_Setting(cSetScanSettingIPData ipData, ref cSetScanSettingOPData opData, ref int err)
		{
			return SetPermanent("Scan", ipData.SetScanInf, null, ref err);
		}

		/// <summary>Reads the security settings into opData.GetSecurityInf.</summary>
		public int Get_Security_Setting(ref cGetSecuritySettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "Security", "Security", typeof(cSecurityPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetSecurityInf = (cSecurityPermanentInf)value;
			}
			return result;
		}

		/// <summary>Reads the system settings into opData.GetSystemInf.</summary>
		public int Get_System_Setting(ref cGetSystemSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "System", "System", typeof(cSystemPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetSystemInf = (cSystemPermanentInf)value;
			}
			return result;
		}

		/// <summary>Sets the system settings to ipData.SetSystemInf.</summary>
		public int Set_System_Setting(cSetSystemSettingIPData ipData, ref cSetSystemSettingOPData opData, ref int err)
		{
			return SetPermanent("System", ipData.SetSystemInf, null, ref err);
		}

		/// <summary>Reads the one-touch network settings into opData.GetTsiInf.</summary>
		public int Get_Tsi_Setting(ref cGetTsiSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "Tsi", "Tsi", typeof(cTsiPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetTsiInf = (cTsiPermanentInf)value;
			}
			return result;
		}

		/// <summary>Sets the one-touch network settings to ipData.</summary>
		public int Set_Tsi_Setting(cSetTsiSettingIPData ipData, ref cSetTsiSettingOPData opData, ref int err)
		{
			return SetPermanent("Tsi", ipData, null, ref err);
		}

		/// <summary>Reads the weekly timer into opData.GetWeeklyTimerInf.</summary>
		public int Get_WeeklyTimer_Setting(ref cGetWeeklyTimerSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "WeeklyTimer", "WeeklyTimer", typeof(cWeeklyTimerPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetWeeklyTimerInf = (cWeeklyTimerPermanentInf)value;
			}
			return result;
		}

		/// <summary>Sets the weekly timer to ipData.SetWeeklyTimerInf, with ipData.SetPassword.</summary>
		public int Set_WeeklyTimer_Setting(cSetWeeklyTimerSettingIPData ipData, ref cSetWeeklyTimerSettingOPData opData, ref int err)
		{
			return SetPermanent("WeeklyTimer", ipData.SetWeeklyTimerInf, ipData.SetPassword, ref err);
		}

		/// <summary>Reads the functions the device supports into opData.SupportFunction.</summary>
		public int Get_SupportFunction(ref cGetSupportFunctionOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDeviceInfo", "SupportFunction", "SupportFunction", typeof(cSupportFunction), out value, ref err);
			if (result == 1)
			{
				opData.SupportFunction = (cSupportFunction)value;
			}
			return result;
		}

		/// <summary>Reads the options the device has installed into opData.LoadingOption.</summary>
		public int Get_LoadingOption(ref cGetLoadingOptionOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDeviceInfo", "Option", "Option", typeof(cLoadingOption), out value, ref err);
			if (result == 1)
			{
				opData.LoadingOption = (cLoadingOption)value;
			}
			return result;
		}

		/// <summary>Reads the device's general information into opData.GetGeneralInf.</summary>
		public int Get_Device_General(ref cGetDeviceGeneralOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDeviceInfoDetail", "System", "System", typeof(cGeneralInf), out value, ref err);
			if (result == 1)
			{
				opData.GetGeneralInf = (cGeneralInf)value;
			}
			return result;
		}

		/// <summary>Reads the device's storage into opData.StorageInf.</summary>
		public int Get_StorageInf(ref cGetStorageInfOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDeviceInfoDetail", "Storage", "Storage", typeof(cStorageInf), out value, ref err);
			if (result == 1)
			{
				opData.StorageInf = (cStorageInf)value;
			}
			return result;
		}

		/// <summary>Reads the device's consumables into opData.ConsumableList.</summary>
		public int Get_ConsumableList(ref cGetConsumableListOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDeviceInfoDetail", "Consumable", "Consumable", typeof(cConsumableList), out value, ref err);
			if (result == 1)
			{
				opData.ConsumableList = (cConsumableList)value;
			}
			return result;
		}

		/// <summary>Reads the device's controllers and their versions into opData.ControllerInfList.</summary>
		public int Get_ControllerInf(ref cGetControllerInfOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDeviceInfoDetail", "Version", "Version", typeof(cControllerInfList), out value, ref err);
			if (result == 1)
			{
				opData.ControllerInfList = (cControllerInfList)value;
			}
			return result;
		}

		/// <summary>Reads the device's status into opData.DeviceStatus.</summary>
		public int Get_DeviceStatus(ref cGetDeviceStatusOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDeviceStatus2", null, "DeviceStatus", typeof(cDeviceStatus), out value, ref err);
			if (result == 1)
			{
				opData.DeviceStatus = (cDeviceStatus)value;
			}
			return result;
		}

		/// <summary>Reads the status of the device's parts into opData.PartsStatus.</summary>
		public int Get_DevicePartsStatus(ref cGetDevicePartsStatusOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePartsStatus", null, "PartsStatus", typeof(cDevicePartStatus), out value, ref err);
			if (result == 1)
			{
				opData.PartsStatus = (cDevicePartStatus)value;
			}
			return result;
		}

		/// <summary>Reads the device's box configuration into opData.BoxConfiguration.</summary>
		public int Get_Box_Configuration(ref cGetBoxConfigurationOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetBoxConfiguration", null, "BoxConfiguration", typeof(cBoxConfigurationInf), out value, ref err);
			if (result == 1)
			{
				opData.BoxConfiguration = (cBoxConfigurationInf)value;
			}
			return result;
		}

		/// <summary>Reads the configuration of the copy programs into opData.CopyConfiguration.</summary>
		public int Get_CopyConfiguration(ref cGetCopyConfigurationOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetCopyProgramConfiguration", null, "CopyConfiguration", typeof(cCopyConfiguration), out value, ref err);
			if (result == 1)
			{
				opData.CopyConfiguration = (cCopyConfiguration)value;
			}
			return result;
		}

		/// <summary>Sets the device's general information to ipData.SetGeneralInf.</summary>
		public int Set_Device_General(cSetDeviceGeneralIPData ipData, ref cSetDeviceGeneralOPData opData, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqSetDeviceInfoDetail");
			AppendStruct(request, "RequestItem", "System");
			AppendStruct(request, "System", ipData.SetGeneralInf);
			return (Send(request, ref err) == null) ? 0 : 1;
		}

		/// <summary>Reads the device's network settings (every item of cNetworkInf) into opData.GetNetworkInf.</summary>
		public int Get_Network_Setting(ref cGetNetworkSettingOPData opData, ref int err)
		{
			XmlElement request = NewRequest("AppReqGetDeviceInfoDetail");
			foreach (FieldInfo item in typeof(cNetworkInf).GetFields())
			{
				AppendStruct(request, "RequestItem", item.Name);
			}
			XmlElement res = Send(request, ref err);
			if (res == null)
			{
				return 0;
			}
			opData.GetNetworkInf = (cNetworkInf)ReadStruct(res, typeof(cNetworkInf));
			return 1;
		}

		/// <summary>
		/// Writes the network item ipData.SetNetworkInfFlag of ipData.SetNetworkInf (under the
		/// device lock, when one is held), with ipData.SetPassword.
		/// </summary>
		public int Set_Network_Setting(cSetNetworkSettingIPData ipData, ref cSetNetworkSettingOPData opData, ref int err)
		{
			string item = WireText(ipData.SetNetworkInfFlag);
			XmlElement request = NewLockedRequest("AppReqSetDeviceInfoDetail");
			AppendStruct(request, "RequestItem", item);
			AppendStruct(request, item, typeof(cNetworkInf).GetField(item).GetValue(ipData.SetNetworkInf));
			AppendStruct(request, "SetPassword", ipData.SetPassword);
			return (Send(request, ref err) == null) ? 0 : 1;
		}

		/// <summary>
		/// The certificate the device showed on the connection (an SSL one) in
		/// opData.tbsCertificateInf; fails when the connection has none.
		/// </summary>
		public int Get_DevSSLCertificate(ref cGetDevSSLCertificateOPData opData, ref int err)
		{
			if (m_Req == null)
			{
				err = (int)sdkErrorStatus.SDK_ERR_NOT_CONNECTED;
				return 0;
			}
			X509Certificate certificate = m_Req.Certificate;
			if (certificate == null)
			{
				err = (int)sdkErrorStatus.SDK_ERR_COMMUNICATION;
				return 0;
			}
			opData.tbsCertificateInf.Issuer = certificate.Issuer;
			opData.tbsCertificateInf.Subject = certificate.Subject;
			opData.tbsCertificateInf.SerialNumber = certificate.GetSerialNumberString();
			X509Certificate2 dates = new X509Certificate2(certificate);
			DateTime start = dates.NotBefore;
			DateTime end = dates.NotAfter;
			opData.tbsCertificateInf.Validity.Start.Year = start.Year.ToString();
			opData.tbsCertificateInf.Validity.Start.Month = start.Month.ToString();
			opData.tbsCertificateInf.Validity.Start.Day = start.Day.ToString();
			opData.tbsCertificateInf.Validity.Start.Hour = start.Hour.ToString();
			opData.tbsCertificateInf.Validity.Start.Minute = start.Minute.ToString();
			opData.tbsCertificateInf.Validity.Start.Second = start.Second.ToString();
			opData.tbsCertificateInf.Validity.End.Year = end.Year.ToString();
			opData.tbsCertificateInf.Validity.End.Month = end.Month.ToString();
			opData.tbsCertificateInf.Validity.End.Day = end.Day.ToString();
			opData.tbsCertificateInf.Validity.End.Hour = end.Hour.ToString();
			opData.tbsCertificateInf.Validity.End.Minute = end.Minute.ToString();
			opData.tbsCertificateInf.Validity.End.Second = end.Second.ToString();
			err = (int)sdkErrorStatus.SDK_ERR_OK;
			return 1;
		}

		/// <summary>Reads the default settings of a scan job into opData.GetScanDefaultInf.</summary>
		public int Get_Default_Scan(ref cGetDefaultScanOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDefaultSetting", "Scan", "Scan", typeof(cScanJobInf), out value, ref err);
			if (result == 1)
			{
				opData.GetScanDefaultInf = (cScanJobInf)value;
			}
			return result;
		}

		/// <summary>Reads the default settings of a fax job into opData.GetFaxDefaultInf.</summary>
		public int Get_Default_Fax(ref cGetDefaultFaxOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDefaultSetting", "Fax", "Fax", typeof(cFaxJobInf), out value, ref err);
			if (result == 1)
			{
				opData.GetFaxDefaultInf = (cFaxJobInf)value;
			}
			return result;
		}

		/// <summary>Reads the working days of the month ipData names into opData.GetWorkingDayInf (and WorkingDayParaInf).</summary>
		public int Get_WorkingDay_Setting(cGetWorkingDaySettingIPData ipData, ref cGetWorkingDaySettingOPData opData, ref int err)
		{
			XmlElement request = NewRequest("AppReqGetWorkingDaySetting");
			AppendStruct(request, "Year", ipData.Year);
			AppendStruct(request, "Month", ipData.Month);
			XmlElement res = Send(request, ref err);
			if (res == null)
			{
				return 0;
			}
			opData.GetWorkingDayInf = (cWorkingDayInf)ReadStruct(res, typeof(cWorkingDayInf));
			opData.WorkingDayParaInf = opData.GetWorkingDayInf;
			return 1;
		}

		/// <summary>Sets the working days of the month ipData.SetWorkingDayInf names (under the device lock, when one is held).</summary>
		public int Set_WorkingDay_Setting(cSetWorkingDaySettingIPData ipData, ref cSetWorkingDaySettingOPData opData, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqSetWorkingDaySetting");
			AppendStruct(request, "Year", ipData.SetWorkingDayInf.Year);
			AppendStruct(request, "Month", ipData.SetWorkingDayInf.Month);
			AppendStruct(request, "WorkingDayList", ipData.SetWorkingDayInf.WorkingDayList);
			return (Send(request, ref err) == null) ? 0 : 1;
		}

		/// <summary>Reads the Internet fax settings into opData.GetIfaxInf.</summary>
		public int Get_Ifax_Setting(ref cGetIfaxSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "Ifax", "Ifax", typeof(cIfaxPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetIfaxInf = (cIfaxPermanentInf)value;
			}
			return result;
		}

		/// <summary>Reads the network fax settings into opData.GetNetworkFaxInf.</summary>
		public int Get_NetworkFax_Setting(ref cGetNetworkFaxSettingOPData opData, ref int err)
		{
			object value;
			int result = ReadSetting("AppReqGetDevicePermanentSetting", "NetworkFax", "NetworkFax", typeof(cNetworkFaxPermanentInf), out value, ref err);
			if (result == 1)
			{
				opData.GetNetworkFaxInf = (cNetworkFaxPermanentInf)value;
			}
			return result;
		}

		/// <summary>The OpenAPI versions the device listed at Connect, in opData.OpenApiVersionInf.</summary>
		public int Get_OpenApi_Version(ref cGetOpenApiVersionOPData opData, ref int err)
		{
			if (m_Req == null)
			{
				err = (int)sdkErrorStatus.SDK_ERR_NOT_CONNECTED;
				return 0;
			}
			opData.OpenApiVersionInf = m_SupportVersions;
			err = (int)sdkErrorStatus.SDK_ERR_OK;
			return 1;
		}

		// Sends message (with requestItem, unless null) and reads the reply's element as a struct of type.
		private int ReadSetting(string message, string requestItem, string element, Type type, out object value, ref int err)
		{
			XmlElement request = NewRequest(message);
			AppendStruct(request, "RequestItem", requestItem);
			XmlElement res = Send(request, ref err);
			value = null;
			if (res == null)
			{
				return 0;
			}
			value = ReadStruct(res.SelectSingleNode("*[local-name()='" + element + "']"), type);
			return 1;
		}

		// Sets the setting item of the device (under the device lock, when one is held) to value,
		// with SetPassword when setPassword is not null.
		private int SetPermanent(string item, object value, object setPassword, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqSetDevicePermanentSetting");
			AppendStruct(request, "RequestItem", item);
			AppendStruct(request, item, value);
			AppendStruct(request, "SetPassword", setPassword);
			return (Send(request, ref err) == null) ? 0 : 1;
		}
	}
}
