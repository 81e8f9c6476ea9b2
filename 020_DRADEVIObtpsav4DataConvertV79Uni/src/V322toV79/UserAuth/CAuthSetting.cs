/*
 * Converts a V322 user-authentication settings object into its V79 form, covering common mode,
 * auth mode with its server setting, tracking mode and the public user's limits. ConvertItem
 * drives the work and calls the three ConvertList overloads. One overload copies Active Directory
 * domain entries. The other two build entries for the authentication server list, and each of
 * those entries passes through SetEditFlag. Source flags are turned into booleans with
 * CCommon.ChengeBoolean, and the source's boolean enable flags are turned into "All", "BlackOnly"
 * or "Off" strings. The server list always ends with exactly 20 entries: real servers first, then
 * numbered blank slots.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V322toV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V322toV79.UserAuth
{
	public class CAuthSetting
	{
		/// <summary>
		/// Fills dest in place, creating it when null, and returns the same object, so the caller
		/// gets the result both through the ref argument and as the return value. Nested parts such
		/// as CommonMode, AuthMode and PublicUserSetting are read from dest and written into, not
		/// replaced.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting dest)
		{
			// Shared counter, reused by the domain copy loop, the Active Directory loop and the
			// blank-slot loop.
			int index = 0;
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting();
			}
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			CCommonMode commonMode = dest.CommonMode;
			commonMode.LimitAction = source.CommonMode.LimitAction;
			commonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
			commonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
			CAuthMode authMode = dest.AuthMode;
			string authType;
			// authType is kept because it later decides whether real server entries are built.
			authMode.AuthType = (authType = source.AuthMode.AuthType);
			authMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
			authMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
			authMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
			authMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
			CServerSetting serverSetting = authMode.ServerSetting;
			CFunctionLimit functionLimit = serverSetting.FunctionLimit;
			functionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
			functionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
			functionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
			functionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
			functionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
			functionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
			// These two flags are already booleans on both sides, so they are copied without
			// conversion.
			functionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
			functionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
			// The server-level "2" strings come straight from the source's boolean flags and are
			// only ever "All" or "Off". Unlike the public-user block below, there is no
			// "BlackOnly" here.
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
			CActiveDirectoryDomainInfo domainInfo = null;
			serverSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
			serverSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
			serverSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
			serverSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
			serverSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
			serverSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
			serverSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
			// A fresh list replaces any existing one, so converting into a reused dest does not
			// keep stale domains.
			serverSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
			int lastDomainIndex = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
			for (index = 0; index <= lastDomainIndex; index++)
			{
				// Resetting to null makes ConvertList create a new object each time. Without this,
				// every list slot would hold the same object, overwritten on each pass.
				domainInfo = null;
				serverSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index], ref domainInfo));
			}
			// Index the next blank server slot will take. It stays 1 when no real server entry is
			// added.
			int nextServerIndex = 1;
			serverSetting.AuthenticationServerInfoList = new CAuthenticationServerInfoList();
			// Only the "Server" auth type produces real entries. Any other auth type, or an
			// unmatched server type, leaves the list to be filled with 20 blank slots.
			if (authType == "Server")
			{
				switch (source.AuthMode.ServerSetting.ServerType)
				{
				case "ActiveDirectory":
				{
					// Primary entry built from the server setting itself, with Index "1".
					serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
					nextServerIndex = 2;
					int lastIndex = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
					index = 0;
					while (index <= lastIndex)
					{
						// At most 19 domains are added, so together with the primary entry there
						// are no more than 20. Example: with 25 domains, 19 are added,
						// nextServerIndex reaches 21 and no blanks follow. The loop still runs to
						// the end, but it adds nothing more.
						if (index < 19)
						{
							serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
							nextServerIndex++;
						}
						index++;
					}
					break;
				}
				case "Nds":
					// For NDS, ConvertList sets only IsEntryInfo and the edit flag, so this
					// entry's Index keeps the default from CAuthenticationServerInfo's
					// constructor.
					serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
					nextServerIndex = 2;
					break;
				case "Ntlm":
					serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
					nextServerIndex = 2;
					break;
				}
			}
			// Adds blank servers numbered from nextServerIndex through 20 inclusive. Example: NDS
			// or NTLM leaves nextServerIndex at 2, so slots 2 to 20 are added, giving 20 entries
			// in all. With no server authentication, slots 1 to 20 are added. Nothing is added
			// once nextServerIndex reaches 21.
			if (nextServerIndex <= 20)
			{
				int startIndex = nextServerIndex;
				index = startIndex;
				while (index <= 20)
				{
					// Blank slots carry only their Index as a string, from "2" to "20" or from "1"
					// to "20".
					CAuthenticationServerInfo emptyServerInfo = new CAuthenticationServerInfo();
					emptyServerInfo.Index = index.ToString();
					serverSetting.AuthenticationServerInfoList.Add(emptyServerInfo);
					index++;
				}
			}
			// Tracking type and the public user's identity and counter fields are copied as they
			// are.
			dest.TrackMode.TrackType = source.TrackMode.TrackType;
			CAuthUserSetting publicUserSetting = dest.PublicUserSetting;
			publicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
			publicUserSetting.UserType = source.PublicUserSetting.UserType;
			publicUserSetting.Address = source.PublicUserSetting.Address;
			publicUserSetting.UserName = source.PublicUserSetting.UserName;
			publicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
			publicUserSetting.Password = source.PublicUserSetting.Password;
			publicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
			publicUserSetting.TrackID = source.PublicUserSetting.TrackID;
			publicUserSetting.TrackName = source.PublicUserSetting.TrackName;
			CTotalPrint totalPrint = publicUserSetting.TotalPrint;
			totalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
			totalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
			CBwPrint bwPrint = publicUserSetting.BwPrint;
			bwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
			bwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
			bwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
			CColorPrint colorPrint = publicUserSetting.ColorPrint;
			colorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
			colorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
			colorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
			publicUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
			CFunctionLimit userFunctionLimit = publicUserSetting.FunctionLimit;
			userFunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
			userFunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
			userFunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
			userFunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
			userFunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
			userFunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
			userFunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
			userFunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
			// When print is enabled, colour permission gives "All". Otherwise black-and-white
			// permission gives "BlackOnly". If neither holds, EnablePrint2 is not assigned and
			// keeps its value in dest. The same pattern is used for print-send and copy.
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					userFunctionLimit.EnablePrint2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					userFunctionLimit.EnablePrint2 = "BlackOnly";
				}
			}
			else
			{
				userFunctionLimit.EnablePrint2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					userFunctionLimit.EnablePrintSend2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					userFunctionLimit.EnablePrintSend2 = "BlackOnly";
				}
			}
			else
			{
				userFunctionLimit.EnablePrintSend2 = "Off";
			}
			// Scan and fax depend on ColorSend rather than the print settings. An enabled function
			// without colour send always becomes "BlackOnly", with no branch that leaves the field
			// unset.
			if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
			{
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					userFunctionLimit.EnableScan2 = "All";
				}
				else
				{
					userFunctionLimit.EnableScan2 = "BlackOnly";
				}
			}
			else
			{
				userFunctionLimit.EnableScan2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					userFunctionLimit.EnableCopy2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					userFunctionLimit.EnableCopy2 = "BlackOnly";
				}
			}
			else
			{
				userFunctionLimit.EnableCopy2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
			{
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					userFunctionLimit.EnableFaxSend2 = "All";
				}
				else
				{
					userFunctionLimit.EnableFaxSend2 = "BlackOnly";
				}
			}
			else
			{
				userFunctionLimit.EnableFaxSend2 = "Off";
			}
			// Returns the same object the caller now holds through dest.
			return dest;
		}

		/// <summary>
		/// Copies Index, Entry and domain name into dest, creating dest only when it is null. An
		/// existing dest is overwritten in place.
		/// </summary>
		public static CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref CActiveDirectoryDomainInfo dest)
		{
			if (dest == null)
			{
				dest = new CActiveDirectoryDomainInfo();
			}
			CActiveDirectoryDomainInfo domainInfo = dest;
			domainInfo.Index = source.Index;
			domainInfo.Entry = source.Entry;
			domainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
			return dest;
		}

		/// <summary>
		/// Builds the primary server entry from the top-level server setting. Active Directory and
		/// NTLM get Index "1", a server name taken from their domain and entry info turned on. NDS
		/// gets IsEntryInfo false. Any other server type returns an entry with constructor defaults
		/// only.
		/// </summary>
		public static CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting source)
		{
			CAuthenticationServerInfo serverInfo = new CAuthenticationServerInfo();
			CAuthenticationServerInfo info = serverInfo;
			switch (source.ServerType)
			{
			case "ActiveDirectory":
				info.Index = "1";
				info.IsEntryInfo = true;
				info.ServerName = source.ActiveDirectoryDomain;
				info.ServerType = "ActiveDirectory";
				info.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
				{ var refEditFlag = info.EditFlag; SetEditFlag(ref refEditFlag); info.EditFlag = refEditFlag; }
				break;
			case "Nds":
				info.IsEntryInfo = false;
				{ var refEditFlag = info.EditFlag; SetEditFlag(ref refEditFlag); info.EditFlag = refEditFlag; }
				break;
			case "Ntlm":
				info.Index = "1";
				info.IsEntryInfo = true;
				info.ServerType = "Ntlm";
				info.ServerName = source.NtlmDomain;
				info.NtlmInfo.NtlmDomain = source.NtlmDomain;
				{ var refEditFlag = info.EditFlag; SetEditFlag(ref refEditFlag); info.EditFlag = refEditFlag; }
				break;
			}
			return serverInfo;
		}

		/// <summary>
		/// Turns one Active Directory domain entry into a server entry, keeping the source's Index.
		/// The domain name serves as both the server name and the Active Directory domain. Entry is
		/// turned into IsEntryInfo with Convert.ToBoolean.
		/// </summary>
		public static CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
		{
			CAuthenticationServerInfo serverInfo = new CAuthenticationServerInfo
			{
				Index = source.Index,
				IsEntryInfo = Convert.ToBoolean(source.Entry),
				ServerType = "ActiveDirectory",
				ServerName = source.ActiveDirectoryDomain,
				ActiveDirectoryInfo = 
				{
					ActiveDirectoryDomain = source.ActiveDirectoryDomain
				}
			};
			{ var refEditFlag = serverInfo.EditFlag; SetEditFlag(ref refEditFlag); serverInfo.EditFlag = refEditFlag; }
			return serverInfo;
		}

		/// <summary>
		/// Changes a Deleted flag to Registered and leaves every other value unchanged. It is
		/// applied to each newly built server entry.
		/// </summary>
		private static void SetEditFlag(ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
		{
			if (enmEditFlag == DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted)
			{
				enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;
			}
		}
	}
}
