/*
 * Converts a V40 user-authentication settings object into its V711 form by copying the common
 * mode, auth mode, server settings, tracking mode and public-user settings field by field.
 * ConvertItem drives the conversion. It fills an existing or newly created destination and turns
 * old flag values into booleans through CCommon.ChengeBoolean. It also derives the V711 "…2"
 * function-limit strings from the old boolean flags. The ConvertList overloads build the AD domain
 * entries and the authentication-server entries, and SetEditFlag turns Modified into Registered on
 * each server entry they build. In every branch the resulting authentication-server list holds
 * exactly 20 entries, with blank entries filling the unused slots.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V40toV711.Common;
//================================================================================
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V40toV711.UserAuth
{
	/// <summary>
	/// ユーザ認証クラス
	/// </summary>
	public class CAuthSetting
	{
		/// <summary>
		/// ユーザ認証情報取得
		/// </summary>
		/// <param name="source">コピー元</param>
		/// <param name="dest">コピー先</param>
		/// <returns>コピー先</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting dest)
		{
			// Shared counter, reused by the domain copy loop, the AD server loop and the padding
			// loop.
			int i = 0;

			// When the caller passes null, a new object is created and handed back through the ref
			// parameter as well as the return value.
			if (dest is null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting();
			}

			string authType;

			// CAuthSetting
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			// CAuthSetting.CommonMode
			var dest_CommonMode = dest.CommonMode;
			dest_CommonMode.LimitAction = source.CommonMode.LimitAction;
			dest_CommonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
			dest_CommonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

			// CAuthSetting.AuthMode
			var dest_AuthMode = dest.AuthMode;
			// The auth type is kept so the server-list step below can decide whether to build real
			// server entries.
			authType = source.AuthMode.AuthType;
			dest_AuthMode.AuthType = source.AuthMode.AuthType;
			dest_AuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
			dest_AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
			dest_AuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
			dest_AuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

			// CAuthSetting.AuthMode.ServerSetting
			var dest_ServerSetting = dest_AuthMode.ServerSetting;
			// CAuthSetting.AuthMode.ServerSetting.FunctionLimit
			var dest_FunctionLimit = dest_ServerSetting.FunctionLimit;
			// Old flag values pass through CCommon.ChengeBoolean, while IsEnableScanToUsb and
			// IsEnableAddressManualInput are already booleans in the source and are copied
			// directly.
			dest_FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
			dest_FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
			dest_FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
			dest_FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
			dest_FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
			dest_FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
			dest_FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
			dest_FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
			// Each "…2" string comes from the source's own boolean Is* property, not from the
			// value just converted: true gives "All" and false gives "Off". The server function
			// limit never gets "BlackOnly".
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
			{
				dest_FunctionLimit.EnableCopy2 = "All";
			}
			else
			{
				dest_FunctionLimit.EnableCopy2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
			{
				dest_FunctionLimit.EnableScan2 = "All";
			}
			else
			{
				dest_FunctionLimit.EnableScan2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
			{
				dest_FunctionLimit.EnablePrintSend2 = "All";
			}
			else
			{
				dest_FunctionLimit.EnablePrintSend2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
			{
				dest_FunctionLimit.EnableFaxSend2 = "All";
			}
			else
			{
				dest_FunctionLimit.EnableFaxSend2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
			{
				dest_FunctionLimit.EnablePrint2 = "All";
			}
			else
			{
				dest_FunctionLimit.EnablePrint2 = "Off";
			}

			CActiveDirectoryDomainInfo dest_ADDomainInfo = null;

			// CAuthSetting.AuthMode.ServerSetting
			dest_ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
			dest_ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
			dest_ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
			dest_ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
			dest_ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
			dest_ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
			dest_ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
			// A fresh list replaces whatever dest held, so domains are never appended twice when
			// dest is reused.
			dest_ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
			// With an empty source list cnt is -1 and the loop body never runs.
			int cnt = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
			for (i = 0; i <= cnt; i++)
			{
				// dest_ADDomainInfo is reset to null on each pass, so every call creates a new
				// object for its domain.
				dest_ADDomainInfo = null;
				dest_ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref dest_ADDomainInfo));
			}

			// 認証サーバ情報
			int i_Server_cnt = 1;
			dest_ServerSetting.AuthenticationServerInfoList = new CAuthenticationServerInfoList();
			// Real server entries are built only for the "Server" auth type; for any other type
			// the list becomes 20 blank entries indexed 1 to 20.
			if (authType == "Server")
			{
				switch (source.AuthMode.ServerSetting.ServerType)
				{
					// Entry one comes from the server setting itself, followed by at most 19
					// domain entries. Example: with 25 domains, 19 are added, i_Server_cnt ends at
					// 21, padding is skipped, and the list holds 20 entries.
					case "ActiveDirectory":
						dest_ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
						i_Server_cnt = 2;
						for (i = 0; i <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1); i++)
						{
							// Caps the domain entries at 19 so the list never exceeds 20 entries.
							if (i >= 19)
							{
								break;
							}
							else
							{
								dest_ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
								i_Server_cnt += 1;
							}
						}
						break;
					// Nds and Ntlm add a single entry, so padding starts at index 2 and fills 2 to
					// 20, giving 20 entries in total.
					case "Nds":
						dest_ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
						i_Server_cnt = 2;
						break;
					case "Ntlm":
						dest_ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
						i_Server_cnt = 2;
						break;
				}
			}

			// 認証サーバ情報 （未登録分）
			if (i_Server_cnt <= 20)
			{
				for (i = i_Server_cnt; i <= 20; i++)
				{
					CAuthenticationServerInfo index_info = new CAuthenticationServerInfo();
					// The index is stored as its decimal string, matching the "1" used for the
					// first server entry.
					index_info.Index = i.ToString();
					dest_ServerSetting.AuthenticationServerInfoList.Add(index_info);
				}
			}

			// CAuthSetting.TrackMode
			var dest_TrackMode = dest.TrackMode;
			// Tracking mode carries only its type across.
			dest_TrackMode.TrackType = source.TrackMode.TrackType;

			// Public-user identity, password and tracking fields are copied unchanged.
			var dest_PublicUserSetting = dest.PublicUserSetting;
			dest_PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
			dest_PublicUserSetting.UserType = source.PublicUserSetting.UserType;
			dest_PublicUserSetting.Address = source.PublicUserSetting.Address;
			dest_PublicUserSetting.UserName = source.PublicUserSetting.UserName;
			dest_PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
			dest_PublicUserSetting.Password = source.PublicUserSetting.Password;
			dest_PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
			dest_PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
			dest_PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
			dest_PublicUserSetting.IconID = source.PublicUserSetting.IconID;

			// As in the server block, old flag values are converted and the two already-boolean
			// limits are copied directly.
			var dest_PublicUserSetting_FunctionLimit = dest_PublicUserSetting.FunctionLimit;
			dest_PublicUserSetting_FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
			dest_PublicUserSetting_FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
			dest_PublicUserSetting_FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
			dest_PublicUserSetting_FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
			dest_PublicUserSetting_FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
			dest_PublicUserSetting_FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
			dest_PublicUserSetting_FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
			dest_PublicUserSetting_FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
			// Enabled print becomes "All" when source ColorPrint.IsPrint is set, or "BlackOnly"
			// when only BwPrint.IsPrint is set. When neither is set, EnablePrint2 keeps whatever
			// value dest already had.
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					dest_PublicUserSetting_FunctionLimit.EnablePrint2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					dest_PublicUserSetting_FunctionLimit.EnablePrint2 = "BlackOnly";
				}
			}
			else
			{
				dest_PublicUserSetting_FunctionLimit.EnablePrint2 = "Off";
			}
			// Print-send follows the same color/black-and-white rule as print, including leaving
			// the value untouched when neither print flag is set.
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					dest_PublicUserSetting_FunctionLimit.EnablePrintSend2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					dest_PublicUserSetting_FunctionLimit.EnablePrintSend2 = "BlackOnly";
				}
			}
			else
			{
				dest_PublicUserSetting_FunctionLimit.EnablePrintSend2 = "Off";
			}
			// Scan depends on ColorSend.IsSend with a plain else, so enabled scan always gets
			// "All" or "BlackOnly".
			if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
			{
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					dest_PublicUserSetting_FunctionLimit.EnableScan2 = "All";
				}
				else
				{
					dest_PublicUserSetting_FunctionLimit.EnableScan2 = "BlackOnly";
				}
			}
			else
			{
				dest_PublicUserSetting_FunctionLimit.EnableScan2 = "Off";
			}
			// Copy follows the print rule and reads the same ColorPrint and BwPrint flags.
			if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					dest_PublicUserSetting_FunctionLimit.EnableCopy2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					dest_PublicUserSetting_FunctionLimit.EnableCopy2 = "BlackOnly";
				}
			}
			else
			{
				dest_PublicUserSetting_FunctionLimit.EnableCopy2 = "Off";
			}
			// Fax send follows the scan rule, so enabled fax always gets "All" or "BlackOnly".
			if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
			{
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					dest_PublicUserSetting_FunctionLimit.EnableFaxSend2 = "All";
				}
				else
				{
					dest_PublicUserSetting_FunctionLimit.EnableFaxSend2 = "BlackOnly";
				}
			}
			else
			{
				dest_PublicUserSetting_FunctionLimit.EnableFaxSend2 = "Off";
			}

			// Page-count limits are copied as they are, and only the on/off flags are converted.
			var dest_PublicUserSetting_TotalPrint = dest_PublicUserSetting.TotalPrint;
			dest_PublicUserSetting_TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
			dest_PublicUserSetting_TotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

			var dest_PublicUserSetting_BwPrint = dest_PublicUserSetting.BwPrint;
			dest_PublicUserSetting_BwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
			dest_PublicUserSetting_BwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
			dest_PublicUserSetting_BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

			var dest_PublicUserSetting_ColorPrint = dest_PublicUserSetting.ColorPrint;
			dest_PublicUserSetting_ColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
			dest_PublicUserSetting_ColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
			dest_PublicUserSetting_ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

			var dest_PublicUserSetting_ColorSend = dest_PublicUserSetting.ColorSend;
			dest_PublicUserSetting_ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

			return dest;
		}

		/// <summary>
		/// ADドメイン設定情報取得
		/// </summary>
		/// <param name="source">コピー元</param>
		/// <param name="dest">コピー先</param>
		public static CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref CActiveDirectoryDomainInfo dest)
		{
			// A given dest is overwritten in place. ConvertItem always passes null, so each call
			// there returns a new object.
			if (dest is null)
			{
				dest = new CActiveDirectoryDomainInfo();
			}

			var dest_BPPrint_21 = dest;
			// Index, Entry and domain are copied unchanged; unlike the server-info overload, Entry
			// is not converted to a boolean here.
			dest_BPPrint_21.Index = source.Index;
			dest_BPPrint_21.Entry = source.Entry;
			dest_BPPrint_21.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

			return dest;
		}

		/// <summary>
		/// 認証サーバ情報取得
		/// </summary>
		/// <param name="source">コピー元</param>
		/// <returns>コピー先</returns>
		public static CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting source)
		{
			// Builds the first authentication-server entry from the server setting. A server type
			// outside the three cases returns an entry with default values and an unchanged edit
			// flag.
			CAuthenticationServerInfo res = new CAuthenticationServerInfo();
			var dest_AuthenticationServerInfo = res;
			// EditFlag is a property, so each case copies it into a local, passes that by ref to
			// SetEditFlag, and writes it back.
			switch (source.ServerType)
			{
				case "ActiveDirectory":
					// AD and Ntlm entries take index "1" and use the domain as the server name.
					dest_AuthenticationServerInfo.Index = "1";
					dest_AuthenticationServerInfo.IsEntryInfo = true;
					dest_AuthenticationServerInfo.ServerName = source.ActiveDirectoryDomain;
					dest_AuthenticationServerInfo.ServerType = "ActiveDirectory";
					dest_AuthenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
					{ var refEditFlag = dest_AuthenticationServerInfo.EditFlag; SetEditFlag(ref refEditFlag); dest_AuthenticationServerInfo.EditFlag = refEditFlag; }
					break;
				case "Nds":
					// The Nds entry is marked as not registered and gets no index, name or type
					// here.
					dest_AuthenticationServerInfo.IsEntryInfo = false;
					{ var refEditFlag = dest_AuthenticationServerInfo.EditFlag; SetEditFlag(ref refEditFlag); dest_AuthenticationServerInfo.EditFlag = refEditFlag; }
					break;
				case "Ntlm":
					dest_AuthenticationServerInfo.Index = "1";
					dest_AuthenticationServerInfo.IsEntryInfo = true;
					dest_AuthenticationServerInfo.ServerType = "Ntlm";
					dest_AuthenticationServerInfo.ServerName = source.NtlmDomain;
					dest_AuthenticationServerInfo.NtlmInfo.NtlmDomain = source.NtlmDomain;
					{ var refEditFlag = dest_AuthenticationServerInfo.EditFlag; SetEditFlag(ref refEditFlag); dest_AuthenticationServerInfo.EditFlag = refEditFlag; }
					break;
			}
			return res;
		}

		/// <summary>
		/// 認証サーバ情報取得
		/// </summary>
		/// <param name="source">コピー元</param>
		/// <returns>コピー先</returns>
		public static CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
		{
			// Index comes from the source domain entry, not from its position in the list. Entry
			// goes through Convert.ToBoolean, so it must hold a value that method accepts, or the
			// call throws.
			CAuthenticationServerInfo res = new CAuthenticationServerInfo()
			{
				Index = source.Index,
				IsEntryInfo = Convert.ToBoolean(source.Entry),
				ServerType = "ActiveDirectory",
				ServerName = source.ActiveDirectoryDomain,
				ActiveDirectoryInfo = {
				ActiveDirectoryDomain = source.ActiveDirectoryDomain }
			};
			{ var refEditFlag = res.EditFlag; SetEditFlag(ref refEditFlag); res.EditFlag = refEditFlag; }
			return res;
		}

		/// <summary>
		/// 修正フラグ変換
		/// </summary>
		/// <param name="enmEditFlag">修正フラグ</param>
		private static void SetEditFlag(ref CEnumDefine.EEditFlag enmEditFlag)
		{
			// Only Modified is changed, to Registered; every other edit-flag value passes through
			// unchanged.
			if (enmEditFlag == CEnumDefine.EEditFlag.Modified)
			{
				enmEditFlag = CEnumDefine.EEditFlag.Registered;
			}
		}
	}
}
