/*
 * Converts a V40 user-authentication setting into the V716 model, copying common-mode, auth-mode,
 * server, tracking and public-user values field by field. ConvertItem drives the work and calls
 * the three ConvertList overloads: one copies Active Directory domain entries, one builds the
 * first authentication-server entry from the server setting, and one turns each domain entry into
 * a further server entry. Most flags pass through CCommon.ChengeBoolean and the edit flag through
 * CCommon.GetEditFlag, while the separate "2" function-limit fields are derived as the strings
 * "All", "BlackOnly" or "Off". After padding, the authentication-server list always holds exactly
 * 20 entries.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V40toV716.UserAuth
{
public class CAuthSetting
{
	/// <summary>
	/// Fills dest in place, creating it when null, and returns that same object through both the
	/// return value and the ref parameter. Sub-objects such as CommonMode, AuthMode, ServerSetting,
	/// TrackMode and PublicUserSetting are read from dest and written into, so dest must already
	/// carry them. The two server lists are instead replaced with new lists, which discards any
	/// entries dest held before.
	/// </summary>
	public static DataObjectV716.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV40.Device.UserAuth.CAuthSetting source, ref DataObjectV716.Device.UserAuth.CAuthSetting dest)
	{
		int num;
		if (dest == null)
		{
			dest = new DataObjectV716.Device.UserAuth.CAuthSetting();
		}
		DataObjectV716.Device.UserAuth.CAuthSetting obj = dest;
		obj.EditFlag = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.GetEditFlag(source.EditFlag);
		{
			var commonMode = obj.CommonMode;
			commonMode.LimitAction = source.CommonMode.LimitAction;
			commonMode.IsNoAuthPrintOn = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
			commonMode.IsNoAuthPullScanOn = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
		}
		DataObjectV716.Device.UserAuth.Parameter.CAuthMode authMode = obj.AuthMode;
		// authType is kept so that the server-list branch below depends on the source auth type;
		// only "Server" adds real server entries.
		string authType = source.AuthMode.AuthType;
		authMode.AuthType = source.AuthMode.AuthType;
		authMode.IsListOn = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
		authMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
		authMode.IsPublicUser = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
		authMode.IsBoxAdmin = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
		DataObjectV716.Device.UserAuth.Parameter.CServerSetting serverSetting = authMode.ServerSetting;
		{
			var functionLimit = serverSetting.FunctionLimit;
			functionLimit.IsEnablePrint = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
			functionLimit.IsEnableScan = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
			functionLimit.IsEnableFaxSend = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
			functionLimit.IsEnableCopy = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
			functionLimit.IsEnablePrintSend = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
			functionLimit.IsEnableBox = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
			// Scan-to-USB and manual address input are copied directly from the source's IsEnable
			// properties, without going through ChengeBoolean.
			functionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
			functionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
			// The "2" strings come from the source's boolean IsEnable properties, not from the
			// converted Enable values above, and for the server limits only "All" or "Off" can
			// result.
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
			{
				functionLimit.EnableCopy2 = "All";
			}
			else
			{
				functionLimit.EnableCopy2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
			{
				functionLimit.EnableScan2 = "All";
			}
			else
			{
				functionLimit.EnableScan2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
			{
				functionLimit.EnablePrintSend2 = "All";
			}
			else
			{
				functionLimit.EnablePrintSend2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
			{
				functionLimit.EnableFaxSend2 = "All";
			}
			else
			{
				functionLimit.EnableFaxSend2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
			{
				functionLimit.EnablePrint2 = "All";
			}
			else
			{
				functionLimit.EnablePrint2 = "Off";
			}
		}
		DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest2 = null;
		serverSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
		serverSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
		serverSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
		serverSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
		serverSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
		serverSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
		serverSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
		serverSetting.ActiveDirectoryDomainInfoList = new DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
		// Count - 1 with an inclusive loop runs once per source domain, so every domain is copied,
		// with no cap; an empty source list leaves the new list empty.
		int num2 = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
		num = 0;
		while (num <= num2)
		{
			// dest2 is reset to null before each call, so each call creates a new domain-info object.
			dest2 = null;
			serverSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[num], ref dest2));
			num++;
		}
		int num3 = 1;
		serverSetting.AuthenticationServerInfoList = new DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
		// Exactly one server entry is added for ActiveDirectory, Ntlm or Nds, and num3 moves to 2
		// so that padding starts after it. Any other server type, or an auth type other than
		// "Server", adds nothing and leaves num3 at 1.
		if (authType == "Server")
		{
			string serverType = source.AuthMode.ServerSetting.ServerType;
			if (!(serverType == "ActiveDirectory"))
			{
				if (!(serverType == "Ntlm"))
				{
					if (serverType == "Nds")
					{
						serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
						num3 = 2;
					}
				}
				else
				{
					serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
					num3 = 2;
				}
			}
			else
			{
				serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
				num3 = 2;
				int num4 = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
				num = 0;
				while (num <= num4)
				{
					// At most 19 domain entries follow the first server entry, keeping the list at
					// 20. For example, 3 domains leave num3 at 5 and padding then adds indices 5
					// to 20; with 25 domains the loop stops after 19, num3 reaches 21 and no
					// padding follows.
					if (num >= 19)
					{
						break;
					}
					serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[num]));
					num3++;
					num++;
				}
			}
		}
		// Pads the list with blank entries numbered num3 through 20. When nothing was added, this
		// gives indices 1–20. When num3 is 21, the list is already full and no padding is added.
		if (num3 <= 20)
		{
			num = num3;
			while (num <= 20)
			{
				DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo cAuthenticationServerInfo = new DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo();
				cAuthenticationServerInfo.Index = num.ToString();
				serverSetting.AuthenticationServerInfoList.Add(cAuthenticationServerInfo);
				num++;
			}
		}
		obj.TrackMode.TrackType = source.TrackMode.TrackType;
		// The public user's identity, password and tracking fields are copied unchanged, before
		// its function limits are derived.
		DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting publicUserSetting = obj.PublicUserSetting;
		publicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
		publicUserSetting.UserType = source.PublicUserSetting.UserType;
		publicUserSetting.Address = source.PublicUserSetting.Address;
		publicUserSetting.UserName = source.PublicUserSetting.UserName;
		publicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
		publicUserSetting.Password = source.PublicUserSetting.Password;
		publicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
		publicUserSetting.TrackID = source.PublicUserSetting.TrackID;
		publicUserSetting.TrackName = source.PublicUserSetting.TrackName;
		publicUserSetting.IconID = source.PublicUserSetting.IconID;
		{
			var functionLimit2 = publicUserSetting.FunctionLimit;
			functionLimit2.IsEnablePrint = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
			functionLimit2.IsEnableScan = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
			functionLimit2.IsEnablePrintSend = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
			functionLimit2.IsEnableCopy = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
			functionLimit2.IsEnableFaxSend = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
			functionLimit2.IsEnableBox = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
			functionLimit2.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
			functionLimit2.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
			// Print, print-send and copy depend on the source's colour and black-and-white print
			// permissions: a colour permission gives "All", and black-and-white alone gives
			// "BlackOnly". When the function is enabled but neither permission is set, the "2"
			// field is not assigned and keeps whatever value dest already had.
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					functionLimit2.EnablePrint2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					functionLimit2.EnablePrint2 = "BlackOnly";
				}
			}
			else
			{
				functionLimit2.EnablePrint2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					functionLimit2.EnablePrintSend2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					functionLimit2.EnablePrintSend2 = "BlackOnly";
				}
			}
			else
			{
				functionLimit2.EnablePrintSend2 = "Off";
			}
			// Scan and fax use ColorSend instead and always assign a value: without colour sending
			// they fall back to "BlackOnly".
			if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
			{
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					functionLimit2.EnableScan2 = "All";
				}
				else
				{
					functionLimit2.EnableScan2 = "BlackOnly";
				}
			}
			else
			{
				functionLimit2.EnableScan2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					functionLimit2.EnableCopy2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					functionLimit2.EnableCopy2 = "BlackOnly";
				}
			}
			else
			{
				functionLimit2.EnableCopy2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
			{
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					functionLimit2.EnableFaxSend2 = "All";
				}
				else
				{
					functionLimit2.EnableFaxSend2 = "BlackOnly";
				}
			}
			else
			{
				functionLimit2.EnableFaxSend2 = "Off";
			}
		}
		{
			// The print counters are copied after the function limits. The decisions above read
			// the source's IsPrint and IsSend directly, so this order does not change their
			// results.
			var totalPrint = publicUserSetting.TotalPrint;
			totalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
			totalPrint.IsLimitOn = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
		}
		{
			var bwPrint = publicUserSetting.BwPrint;
			bwPrint.IsLimitOn = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
			bwPrint.IsPrint = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
			bwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
		}
		{
			var colorPrint = publicUserSetting.ColorPrint;
			colorPrint.IsLimitOn = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
			colorPrint.IsPrint = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
			colorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
		}
		publicUserSetting.ColorSend.IsSend = DataConvertV716.UnityToUnity.V40toV716.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
		return dest;
	}

	/// <summary>
	/// Copies Index, Entry and the domain name onto dest, creating dest when null, and returns that
	/// same object.
	/// </summary>
	public static DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
	{
		if (dest == null)
		{
			dest = new DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
		}
		DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo obj = dest;
		obj.Index = source.Index;
		obj.Entry = source.Entry;
		obj.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
		return dest;
	}

	/// <summary>
	/// Builds the first authentication-server entry from the server setting. ActiveDirectory and
	/// Ntlm entries get Index "1", entry info switched on, and their domain as the server name; an
	/// Nds entry only has entry info switched off. Any other server type returns an entry with
	/// default values, but ConvertItem calls this only for the three handled types.
	/// </summary>
	public static DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV40.Device.UserAuth.Parameter.CServerSetting source)
	{
		DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo cAuthenticationServerInfo = new DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo();
		DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo obj = cAuthenticationServerInfo;
		switch (source.ServerType)
		{
		case "ActiveDirectory":
			obj.Index = "1";
			obj.IsEntryInfo = true;
			obj.ServerName = source.ActiveDirectoryDomain;
			obj.ServerType = "ActiveDirectory";
			obj.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
			{ var refEditFlag = obj.EditFlag; SetEditFlag(ref refEditFlag); obj.EditFlag = refEditFlag; }
			break;
		case "Nds":
			obj.IsEntryInfo = false;
			{ var refEditFlag = obj.EditFlag; SetEditFlag(ref refEditFlag); obj.EditFlag = refEditFlag; }
			break;
		case "Ntlm":
			obj.Index = "1";
			obj.IsEntryInfo = true;
			obj.ServerType = "Ntlm";
			obj.ServerName = source.NtlmDomain;
			obj.NtlmInfo.NtlmDomain = source.NtlmDomain;
			{ var refEditFlag = obj.EditFlag; SetEditFlag(ref refEditFlag); obj.EditFlag = refEditFlag; }
			break;
		}
		return cAuthenticationServerInfo;
	}

	/// <summary>
	/// Turns one Active Directory domain into an additional server entry. It keeps the domain's own
	/// Index and takes its entry state from Entry through Convert.ToBoolean.
	/// </summary>
	public static DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
	{
		DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo cAuthenticationServerInfo = new DataObjectV716.Device.UserAuth.Parameter.CAuthenticationServerInfo
		{
			Index = source.Index,
			IsEntryInfo = Convert.ToBoolean(source.Entry),
			ServerType = "ActiveDirectory",
			ServerName = source.ActiveDirectoryDomain,
			ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain }
		};
		{ var refEditFlag = cAuthenticationServerInfo.EditFlag; SetEditFlag(ref refEditFlag); cAuthenticationServerInfo.EditFlag = refEditFlag; }
		return cAuthenticationServerInfo;
	}

	private static void SetEditFlag(ref DataObjectV716.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
	{
		if (enmEditFlag == DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered)
		{
			enmEditFlag = DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered;
		}
	}
}
}
