/*
 * Converts a V322 user-authentication setting into its V711 form. ConvertItem is the entry point:
 * it fills a V711 CAuthSetting section by section and calls the ConvertList overloads for the
 * nested entries. Those entries are Active Directory domain entries and authentication-server
 * entries. The authentication-server list is rebuilt from scratch and always ends up with exactly
 * 20 entries: the source's server entries come first, then blank entries numbered up to 20.
 * Several "2" function-limit fields, which the source lacks, are derived from source flags as
 * "All", "BlackOnly" or "Off".
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.UserAuth
{
	/// <summary>
	/// Holds only static methods and keeps no state between calls, so each conversion depends only
	/// on its arguments.
	/// </summary>
	public class CAuthSetting
	{
		/// <summary>
		/// Creates dest if the caller passes null, fills it in place and returns that same
		/// reference, so the caller sees the result through both the ref parameter and the return
		/// value. Every nested object on source and dest is dereferenced without a check, so all of
		/// them must be non-null.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting dest)
		{
			// Shared loop counter for the domain copy, the server-list fill and the blank-entry
			// padding.
			int index = 0;
			string authType;
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting();
			}
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting cAuthSetting = dest;
			// EditFlag goes through CCommon.GetEditFlag rather than being assigned, because the
			// V322 and V711 flags are separate types.
			cAuthSetting.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.GetEditFlag(source.EditFlag);
			// The nested objects are taken from dest and filled in place; nothing here creates
			// them.
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CCommonMode commonMode = cAuthSetting.CommonMode;
			commonMode.LimitAction = source.CommonMode.LimitAction;
			commonMode.IsNoAuthPrintOn = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
			commonMode.IsNoAuthPullScanOn = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthMode authMode = cAuthSetting.AuthMode;
			// AuthType is kept in a local because it later decides whether any real server entries
			// go into the authentication-server list.
			authType = source.AuthMode.AuthType;
			authMode.AuthType = source.AuthMode.AuthType;
			authMode.IsListOn = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
			authMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
			authMode.IsPublicUser = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
			authMode.IsBoxAdmin = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CServerSetting serverSetting = authMode.ServerSetting;
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo cActiveDirectoryDomainInfo = null;
			// Computed from the source list; with an empty list this is -1, so the copy loop below
			// does not run.
			int lastDomainIndex = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CFunctionLimit functionLimit = serverSetting.FunctionLimit;
			// The IsEnable* targets come from the source's Enable* fields through ChengeBoolean,
			// while the "2" fields further down are chosen from the source's separate IsEnable*
			// booleans.
			functionLimit.IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
			functionLimit.IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
			functionLimit.IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
			functionLimit.IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
			functionLimit.IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
			functionLimit.IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
			// These two flags already have the same form in both versions, so they are copied
			// directly.
			functionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
			functionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
			// For the server function limit, each "2" field has only two outcomes: "All" when the
			// source IsEnable* flag is true, otherwise "Off".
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
			serverSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
			serverSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
			serverSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
			serverSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
			serverSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
			serverSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
			serverSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
			// A fresh list replaces whatever dest held, so a reused dest never keeps stale domain
			// entries.
			serverSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
			for (index = 0; index <= lastDomainIndex; index++)
			{
				// cActiveDirectoryDomainInfo is reset to null before each call, so every domain
				// gets its own new instance with its own values.
				cActiveDirectoryDomainInfo = null;
				serverSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index], ref cActiveDirectoryDomainInfo));
			}
			// Index of the first blank entry to add. It stays 1 when AuthType is not "Server" or
			// ServerType matches none of the known types, and then all 20 entries are blanks
			// numbered "1" to "20".
			int nextServerIndex = 1;
			serverSetting.AuthenticationServerInfoList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
			// Server entries are added only for the "Server" auth type; any other type leaves the
			// list for padding alone.
			if (authType == "Server")
			{
				string serverType = source.AuthMode.ServerSetting.ServerType;
				if (serverType == "ActiveDirectory")
				{
					// The leading entry, built from the whole server setting, takes slot 1, so
					// padding would start at 2.
					serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
					nextServerIndex = 2;
					// Each source domain also becomes an Active Directory server entry, in
					// addition to the domain-info copy made above.
					for (index = 0; index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index++)
					{
						// Caps domain entries at 19 so that, with the leading entry, the list
						// never exceeds 20.
						if (index >= 19)
						{
							break;
						}
						serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
						// After n domain entries nextServerIndex is 2 + n; with 19 or more entries
						// it passes 20 and no padding is added.
						nextServerIndex++;
					}
				}
				else if (!(serverType == "Nds"))
				{
					if (serverType == "Ntlm")
					{
						serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
						nextServerIndex = 2;
					}
				}
				else
				{
					serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
					nextServerIndex = 2;
				}
			}
			// Pads the list with blank entries up to index 20. Example: Active Directory with 3
			// domains gives 1 leading entry plus 3 domain entries, nextServerIndex 5, then blanks
			// "5" to "20", which is 20 entries in all.
			if (nextServerIndex <= 20)
			{
				for (index = nextServerIndex; index <= 20; index++)
				{
					DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo cAuthenticationServerInfo = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo();
					// Blank entries carry only their position as a string, e.g. "7"; every other
					// field keeps its constructor value.
					cAuthenticationServerInfo.Index = index.ToString();
					serverSetting.AuthenticationServerInfoList.Add(cAuthenticationServerInfo);
				}
			}
			cAuthSetting.TrackMode.TrackType = source.TrackMode.TrackType;
			// Public-user identity and tracking fields, including the password, are copied as they
			// stand with no conversion.
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting publicUserSetting = cAuthSetting.PublicUserSetting;
			publicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
			publicUserSetting.UserType = source.PublicUserSetting.UserType;
			publicUserSetting.Address = source.PublicUserSetting.Address;
			publicUserSetting.UserName = source.PublicUserSetting.UserName;
			publicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
			publicUserSetting.Password = source.PublicUserSetting.Password;
			publicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
			publicUserSetting.TrackID = source.PublicUserSetting.TrackID;
			publicUserSetting.TrackName = source.PublicUserSetting.TrackName;
			// The quota blocks convert only the on/off flags through ChengeBoolean; the Limit
			// values are copied directly.
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTotalPrint totalPrint = publicUserSetting.TotalPrint;
			totalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
			totalPrint.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CBwPrint bwPrint = publicUserSetting.BwPrint;
			bwPrint.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
			bwPrint.IsPrint = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
			bwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CColorPrint colorPrint = publicUserSetting.ColorPrint;
			colorPrint.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
			colorPrint.IsPrint = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
			colorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
			publicUserSetting.ColorSend.IsSend = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CFunctionLimit publicFunctionLimit = publicUserSetting.FunctionLimit;
			publicFunctionLimit.IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
			publicFunctionLimit.IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
			publicFunctionLimit.IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
			publicFunctionLimit.IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
			publicFunctionLimit.IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
			publicFunctionLimit.IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
			publicFunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
			publicFunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
			// Print, print-send and copy use the same rule: "All" if colour printing is allowed,
			// else "BlackOnly" if black-and-white printing is allowed. If neither is allowed, the
			// field is not assigned and keeps whatever value dest already held. Example:
			// IsEnablePrint true, ColorPrint.IsPrint false and BwPrint.IsPrint true gives
			// "BlackOnly".
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					publicFunctionLimit.EnablePrint2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					publicFunctionLimit.EnablePrint2 = "BlackOnly";
				}
			}
			else
			{
				publicFunctionLimit.EnablePrint2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					publicFunctionLimit.EnablePrintSend2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					publicFunctionLimit.EnablePrintSend2 = "BlackOnly";
				}
			}
			else
			{
				publicFunctionLimit.EnablePrintSend2 = "Off";
			}
			// Scan and fax send depend on ColorSend.IsSend instead, and have no else-if, so an
			// enabled function always gets either "All" or "BlackOnly".
			if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
			{
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					publicFunctionLimit.EnableScan2 = "All";
				}
				else
				{
					publicFunctionLimit.EnableScan2 = "BlackOnly";
				}
			}
			else
			{
				publicFunctionLimit.EnableScan2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					publicFunctionLimit.EnableCopy2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					publicFunctionLimit.EnableCopy2 = "BlackOnly";
				}
			}
			else
			{
				publicFunctionLimit.EnableCopy2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
			{
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					publicFunctionLimit.EnableFaxSend2 = "All";
				}
				else
				{
					publicFunctionLimit.EnableFaxSend2 = "BlackOnly";
				}
			}
			else
			{
				publicFunctionLimit.EnableFaxSend2 = "Off";
			}
			// Returns the same object that dest now refers to.
			return dest;
		}

		/// <summary>
		/// Follows the same create-if-null and fill-in-place pattern as ConvertItem. Index, Entry
		/// and the domain name are copied unchanged. ConvertItem passes a reset null each time, so
		/// each call creates a new instance.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
		{
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
			}
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo cActiveDirectoryDomainInfo = dest;
			cActiveDirectoryDomainInfo.Index = source.Index;
			cActiveDirectoryDomainInfo.Entry = source.Entry;
			cActiveDirectoryDomainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
			return dest;
		}

		/// <summary>
		/// Builds the leading authentication-server entry from the whole server setting. For
		/// "ActiveDirectory" and "Ntlm" it uses fixed index "1" and the corresponding domain as
		/// server name. For "Nds" it sets only IsEntryInfo to false, leaving Index and ServerType
		/// at their constructor values. Any other server type returns a new, unfilled entry.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo cAuthenticationServerInfo = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo();
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo serverInfo = cAuthenticationServerInfo;
			// Branches on the source server type, which ConvertItem has already matched before
			// calling.
			string serverType = source.ServerType;
			if (serverType == "ActiveDirectory")
			{
				serverInfo.Index = "1";
				serverInfo.IsEntryInfo = true;
				serverInfo.ServerName = source.ActiveDirectoryDomain;
				serverInfo.ServerType = "ActiveDirectory";
				serverInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
				{ var refEditFlag = serverInfo.EditFlag; DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.UserAuth.CAuthSetting.SetEditFlag(ref refEditFlag); serverInfo.EditFlag = refEditFlag; }
			}
			else if (serverType == "Nds")
			{
				serverInfo.IsEntryInfo = false;
				{ var refEditFlag = serverInfo.EditFlag; DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.UserAuth.CAuthSetting.SetEditFlag(ref refEditFlag); serverInfo.EditFlag = refEditFlag; }
			}
			else if (serverType == "Ntlm")
			{
				serverInfo.Index = "1";
				serverInfo.IsEntryInfo = true;
				serverInfo.ServerType = "Ntlm";
				serverInfo.ServerName = source.NtlmDomain;
				serverInfo.NtlmInfo.NtlmDomain = source.NtlmDomain;
				{ var refEditFlag = serverInfo.EditFlag; DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.UserAuth.CAuthSetting.SetEditFlag(ref refEditFlag); serverInfo.EditFlag = refEditFlag; }
			}
			return cAuthenticationServerInfo;
		}

		/// <summary>
		/// Turns one V322 domain entry into an Active Directory server entry. Its Index comes from
		/// the source, so server slots after the first follow the source's own numbering rather
		/// than a counter.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo cAuthenticationServerInfo = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo();
			cAuthenticationServerInfo.Index = source.Index;
			// Unlike the domain-info overload, which copies Entry as it stands, this overload
			// turns Entry into a boolean with Convert.ToBoolean.
			cAuthenticationServerInfo.IsEntryInfo = Convert.ToBoolean(source.Entry);
			cAuthenticationServerInfo.ServerType = "ActiveDirectory";
			cAuthenticationServerInfo.ServerName = source.ActiveDirectoryDomain;
			cAuthenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
			{ var refEditFlag = cAuthenticationServerInfo.EditFlag; DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.UserAuth.CAuthSetting.SetEditFlag(ref refEditFlag); cAuthenticationServerInfo.EditFlag = refEditFlag; }
			return cAuthenticationServerInfo;
		}

		private static void SetEditFlag(ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
		{
			if (enmEditFlag == DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified)
			{
				enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified;
			}
		}
	}
}
