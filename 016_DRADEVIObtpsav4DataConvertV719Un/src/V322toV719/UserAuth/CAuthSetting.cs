/*
 * Converts a V322 user authentication setting object into its V719 form, filling the destination
 * the caller passes or a new one when it is null. ConvertItem walks the source from top to bottom:
 * common mode, auth mode, server function limits, Active Directory domains, a list of
 * authentication servers, track mode, and the public user's print, send and function limits. Where
 * V719 has text-valued limits such as EnablePrint2, it derives them from the source's boolean
 * flags as "All", "BlackOnly" or "Off". The ConvertList overloads map single list items and the
 * server setting into V719 items. SetEditFlag, called from two of them, turns an Appended flag
 * into Modified.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V322toV719.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V322toV719.UserAuth
{
	/// <summary>
	/// Has only static conversion methods and keeps no state between calls.
	/// </summary>
	public class CAuthSetting
	{
		/// <summary>
		/// Returns dest, the same object it also hands back through ref, so a caller can use either
		/// one. source and every nested part it reads must be non-null. A null dest is replaced by
		/// a new object, but its nested parts, such as CommonMode, AuthMode.ServerSetting and
		/// PublicUserSetting, are used as they are.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting dest)
		{
			int i = 0;
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting();
			}
			string text;
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting _CAuthSetting = dest;
			_CAuthSetting.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CCommonMode commonMode = _CAuthSetting.CommonMode;
			commonMode.LimitAction = source.CommonMode.LimitAction;
			commonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
			commonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthMode authMode = _CAuthSetting.AuthMode;
			// The auth type is kept in text so that server entries are built below only when it is
			// "Server".
			text = source.AuthMode.AuthType;
			authMode.AuthType = source.AuthMode.AuthType;
			authMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
			authMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
			authMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
			authMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CServerSetting serverSetting = authMode.ServerSetting;
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CFunctionLimit functionLimit = serverSetting.FunctionLimit;
			functionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
			functionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
			functionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
			functionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
			functionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
			functionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
			// These two flags are copied as they are, without going through ChengeBoolean.
			functionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
			functionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
			// The text-valued server limits are read from the source's boolean Is* flags rather
			// than the values passed through ChengeBoolean above: true gives "All" and false gives
			// "Off".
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
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest2 = null;
			serverSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
			serverSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
			serverSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
			serverSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
			serverSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
			serverSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
			serverSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
			// The domain list is replaced by a new list rather than added to, so converting into
			// an existing dest does not duplicate entries.
			serverSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
			// Count - 1 is the last index, so an empty source list gives -1 and the loop does not
			// run.
			int num = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
			i = 0;
			while (i <= num)
			{
				// dest2 is reset before each call, so ConvertList creates a new object for every
				// domain and hands it back through ref.
				dest2 = null;
				serverSetting.ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref dest2));
				i++;
			}
			// num2 is the Index of the next server slot to fill. Slot 1 goes to the server setting
			// entry when one is added.
			int num2 = 1;
			// The server list is rebuilt from empty and always ends with 20 entries. For example,
			// ActiveDirectory with 3 domains gets 1 server entry, 3 domain entries, then
			// placeholders 5 to 20. Nds or Ntlm gets 1 entry and placeholders 2 to 20. Anything
			// else gets placeholders 1 to 20.
			serverSetting.AuthenticationServerInfoList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CFunctionLimit _CFunctionLimit;
			// For any auth type other than "Server", the list is filled with placeholders only.
			if (text == "Server")
			{
				string serverType = source.AuthMode.ServerSetting.ServerType;
				if (serverType == "ActiveDirectory")
				{
					serverSetting.AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting));
					num2 = 2;
					int num3 = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
					for (i = 0; i <= num3; i++)
					{
						// At most 19 domains follow the server entry. With 25 domains, num2 ends
						// at 21 and no placeholders are added.
						if (i < 19)
						{
							serverSetting.AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
							num2++;
						}
					}
				}
				else
				{
					// Nds and Ntlm add only the server entry. Any other server type adds nothing
					// and leaves num2 at 1.
					if (serverType == "Nds")
					{
						serverSetting.AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting));
						num2 = 2;
					}
					else if (serverType == "Ntlm")
					{
						serverSetting.AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting));
						num2 = 2;
					}
				}
			}
			// Skipped only when the Active Directory branch has already filled all 20 slots and
			// left num2 at 21.
			if (num2 <= 20)
			{
				i = num2;
				while (i <= 20)
				{
					DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo authenticationServerInfo = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo();
					// A placeholder carries only its slot number as text; for example, i = 7 gives
					// Index "7". Every other field keeps the defaults of a new
					// CAuthenticationServerInfo.
					authenticationServerInfo.Index = i.ToString();
					serverSetting.AuthenticationServerInfoList.Add(authenticationServerInfo);
					i++;
				}
			}
			_CAuthSetting.TrackMode.TrackType = source.TrackMode.TrackType;
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting publicUserSetting = _CAuthSetting.PublicUserSetting;
			publicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
			publicUserSetting.UserType = source.PublicUserSetting.UserType;
			publicUserSetting.Address = source.PublicUserSetting.Address;
			publicUserSetting.UserName = source.PublicUserSetting.UserName;
			publicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
			publicUserSetting.Password = source.PublicUserSetting.Password;
			publicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
			publicUserSetting.TrackID = source.PublicUserSetting.TrackID;
			publicUserSetting.TrackName = source.PublicUserSetting.TrackName;
			// The public user's print counters and limits are copied field by field, with the
			// LimitOn and Print flags passed through ChengeBoolean.
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTotalPrint totalPrint = publicUserSetting.TotalPrint;
			totalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
			totalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CBwPrint bwPrint = publicUserSetting.BwPrint;
			bwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
			bwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
			bwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CColorPrint colorPrint = publicUserSetting.ColorPrint;
			colorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
			colorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
			colorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
			publicUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
			_CFunctionLimit = publicUserSetting.FunctionLimit;
			_CFunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
			_CFunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
			_CFunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
			_CFunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
			_CFunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
			_CFunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
			_CFunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
			_CFunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
			// For the public user, the print, print-send and copy limits depend on the colour and
			// black-and-white print flags. Colour printing gives "All", black-and-white alone
			// gives "BlackOnly", and a disabled function gives "Off". When the function is enabled
			// but neither print flag is set, the field is not assigned and keeps whatever value
			// dest already held.
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					_CFunctionLimit.EnablePrint2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					_CFunctionLimit.EnablePrint2 = "BlackOnly";
				}
			}
			else
			{
				_CFunctionLimit.EnablePrint2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					_CFunctionLimit.EnablePrintSend2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					_CFunctionLimit.EnablePrintSend2 = "BlackOnly";
				}
			}
			else
			{
				_CFunctionLimit.EnablePrintSend2 = "Off";
			}
			// Scan and fax-send use the colour send flag instead. An enabled function therefore
			// always gets "All" or "BlackOnly", never an unassigned value.
			if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
			{
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					_CFunctionLimit.EnableScan2 = "All";
				}
				else
				{
					_CFunctionLimit.EnableScan2 = "BlackOnly";
				}
			}
			else
			{
				_CFunctionLimit.EnableScan2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					_CFunctionLimit.EnableCopy2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					_CFunctionLimit.EnableCopy2 = "BlackOnly";
				}
			}
			else
			{
				_CFunctionLimit.EnableCopy2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
			{
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					_CFunctionLimit.EnableFaxSend2 = "All";
				}
				else
				{
					_CFunctionLimit.EnableFaxSend2 = "BlackOnly";
				}
			}
			else
			{
				_CFunctionLimit.EnableFaxSend2 = "Off";
			}
			// By this point the domain list matches the source count, and the server list holds
			// exactly 20 entries.
			return dest;
		}

		/// <summary>
		/// Copies the index, entry and domain name of one domain into dest, creating dest when it
		/// is null. It returns the same object it leaves in dest.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
		{
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
			}
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _CActiveDirectoryDomainInfo = dest;
			_CActiveDirectoryDomainInfo.Index = source.Index;
			_CActiveDirectoryDomainInfo.Entry = source.Entry;
			_CActiveDirectoryDomainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
			return dest;
		}

		/// <summary>
		/// Builds the first authentication server entry from the server setting itself.
		/// ActiveDirectory and Ntlm entries get Index "1", are marked as entries, and take their
		/// server name from the matching domain field. Nds sets only IsEntryInfo to false and
		/// leaves Index unset. Any other server type returns an object with constructor defaults
		/// and an unchanged edit flag.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo cAuthenticationServerInfo = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo();
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo cAuthenticationServerInfo2 = cAuthenticationServerInfo;
			string serverType = source.ServerType;
			if (serverType == "ActiveDirectory")
			{
				cAuthenticationServerInfo2.Index = "1";
				cAuthenticationServerInfo2.IsEntryInfo = true;
				cAuthenticationServerInfo2.ServerName = source.ActiveDirectoryDomain;
				cAuthenticationServerInfo2.ServerType = "ActiveDirectory";
				cAuthenticationServerInfo2.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
				{ var refEditFlag = cAuthenticationServerInfo2.EditFlag; UserAuth.CAuthSetting.SetEditFlag(ref refEditFlag); cAuthenticationServerInfo2.EditFlag = refEditFlag; }
			}
			else if (serverType != "Nds")
			{
				if (serverType == "Ntlm")
				{
					cAuthenticationServerInfo2.Index = "1";
					cAuthenticationServerInfo2.IsEntryInfo = true;
					cAuthenticationServerInfo2.ServerType = "Ntlm";
					cAuthenticationServerInfo2.ServerName = source.NtlmDomain;
					cAuthenticationServerInfo2.NtlmInfo.NtlmDomain = source.NtlmDomain;
					{ var refEditFlag = cAuthenticationServerInfo2.EditFlag; UserAuth.CAuthSetting.SetEditFlag(ref refEditFlag); cAuthenticationServerInfo2.EditFlag = refEditFlag; }
				}
			}
			else
			{
				cAuthenticationServerInfo2.IsEntryInfo = false;
				{ var refEditFlag = cAuthenticationServerInfo2.EditFlag; UserAuth.CAuthSetting.SetEditFlag(ref refEditFlag); cAuthenticationServerInfo2.EditFlag = refEditFlag; }
			}
			return cAuthenticationServerInfo;
		}

		/// <summary>
		/// Turns one Active Directory domain into a server entry. It keeps the domain's own Index
		/// rather than its position in the list. Entry goes through Convert.ToBoolean, so a value
		/// that method cannot convert makes this throw.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo _CAuthenticationServerInfo = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo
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
			{ var refEditFlag = _CAuthenticationServerInfo.EditFlag; UserAuth.CAuthSetting.SetEditFlag(ref refEditFlag); _CAuthenticationServerInfo.EditFlag = refEditFlag; }
			return _CAuthenticationServerInfo;
		}

		/// <summary>
		/// Changes Appended to Modified and leaves every other flag as it is. Callers copy EditFlag
		/// into a local, pass that local by ref, then write it back to the new server entry.
		/// </summary>
		private static void SetEditFlag(ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
		{
			if (enmEditFlag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended)
			{
				enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
			}
		}
	}
}
