/*
 * Maps a V30 user-authentication setting onto a V719 one. ConvertItem fills the destination in
 * place, section by section: common mode, auth mode with its function limits and server setting,
 * track mode, and the public user with its print and send limits. Along the way it turns pairs of
 * boolean flags into the V719 "All", "BlackOnly" and "Off" strings. It always ends up with a
 * 20-entry authentication-server list, built through the ConvertList overloads and padded with
 * blank indexed entries. Server entries made from an ActiveDirectory, NDS or NTLM setting, or from
 * a domain, pass their edit flag through SetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;

using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataObjectV30_Common = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common;
using DataObjectV30_Parameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.UserAuth
{
	public class CAuthSetting
	{
		/// <summary>
		/// ユーザー認証設定
		/// </summary>
		/// <param name="source">source</param>
		/// <param name="dest">[out]dest</param>
		/// <param name="IsMonochrome">モノクロ機かどうか</param>
		/// <returns>変換オブジェクト</returns>
		/// <remarks>enmEditFlagの判定は行っていない。</remarks>
		public static DataObjectV719.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV30.Device.UserAuth.CAuthSetting source, ref DataObjectV719.Device.UserAuth.CAuthSetting dest, bool IsMonochrome)
		{
			// intCounter is shared by the three loops below; each loop resets it in its own
			// initializer.
			int intCounter = 0;

			// A caller may pass an existing object to be filled; with null a new one is created
			// and also handed back through ref, so the return value and dest are the same
			// instance.
			if (dest == null)
			{
				dest = new DataObjectV719.Device.UserAuth.CAuthSetting();
			}
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			// Sub-objects such as CommonMode, AuthMode, ServerSetting, TrackMode and
			// PublicUserSetting are read from dest and written in place, never replaced, so they
			// must already exist; the source sections read here are not null-checked either.
			var oCommonMode = dest.CommonMode;
			oCommonMode.LimitAction = source.CommonMode.LimitAction;
			oCommonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
			oCommonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

			// AuthModeはブレークする
			var strAuthType = source.AuthMode.AuthType;       // Notesの条件はバージョン毎のため先に取得しておく

			var oAuthMode = dest.AuthMode;
			oAuthMode.AuthType = source.AuthMode.AuthType;
			oAuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
			oAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
			oAuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
			oAuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

			var oServerSetting = oAuthMode.ServerSetting;
			var oFuncitonLimit = oServerSetting.FunctionLimit;
			// The Is* flags come from the source's EnableX values through CCommon.ChengeBoolean,
			// while the *2 strings below are derived from the source's separate IsEnableX
			// booleans.
			oFuncitonLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
			oFuncitonLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
			oFuncitonLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
			oFuncitonLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
			oFuncitonLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
			oFuncitonLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
			// Server-side limits have no colour grading: an enabled function maps to "All" and a
			// disabled one to "Off", e.g. IsEnableCopy false gives EnableCopy2 "Off".
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
			{
				oFuncitonLimit.EnableCopy2 = "All";
			}
			else
			{
				oFuncitonLimit.EnableCopy2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
			{
				oFuncitonLimit.EnableScan2 = "All";
			}
			else
			{
				oFuncitonLimit.EnableScan2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
			{
				oFuncitonLimit.EnablePrintSend2 = "All";
			}
			else
			{
				oFuncitonLimit.EnablePrintSend2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
			{
				oFuncitonLimit.EnableFaxSend2 = "All";
			}
			else
			{
				oFuncitonLimit.EnableFaxSend2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
			{
				oFuncitonLimit.EnablePrint2 = "All";
			}
			else
			{
				oFuncitonLimit.EnablePrint2 = "Off";
			}

			DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo oActiveDirectoryDomainInfo = null;
			// ServerSettingはブレークする
			oServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
			oServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
			oServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
			oServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
			oServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
			oServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
			oServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

			// The domain list is copied in full with no cap, unlike the authentication-server list
			// below; with an empty source list intCnt is -1 and the loop adds nothing.
			oServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
			int intCnt = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
			for (intCounter = 0; intCounter <= intCnt; intCounter++)
			{
				// Reset so ConvertList allocates a new object on each pass; reusing the previous
				// instance would make every list slot the same object, holding the last domain.
				oActiveDirectoryDomainInfo = null;
				oServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intCounter], ref oActiveDirectoryDomainInfo));
			}

			// Holds the next 1-based index to give a blank entry; it starts at 1, so with no
			// server entry the padding covers indexes 1 to 20.
			int intAuthServerIndex = 1;
			oServerSetting.AuthenticationServerInfoList = new CAuthenticationServerInfoList();

			// Compared with the AuthType read before the AuthMode copy; any other AuthType, or a
			// ServerType outside the three cases, adds no entry here and leaves the index at 1.
			if (strAuthType == "Server")
			{
				switch (source.AuthMode.ServerSetting.ServerType)
				{
					case "ActiveDirectory":
						// The entry built from the server setting itself takes the first slot; the
						// domain entries follow it.
						oServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
						intAuthServerIndex = 2;
						intCnt = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
						for (intCounter = 0; intCounter <= intCnt; intCounter++)
						{
							// At most 19 domains are added, so together with the leading entry the
							// list tops out at 20; e.g. 25 domains add 19 and leave the index at
							// 21, which skips the padding. Domain entries keep their source Index;
							// intAuthServerIndex only counts them.
							if (intCounter < 19)
							{
								oServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intCounter]));
								intAuthServerIndex += 1;
							}
						}
						break;

					case "Nds":
						// NDS and NTLM each contribute one entry, so padding starts at index 2.
						oServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
						intAuthServerIndex = 2;
						break;

					case "Ntlm":
						oServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
						intAuthServerIndex = 2;
						break;
				}
			}

			// Example: ActiveDirectory with 3 domains leaves the index at 5, so 16 blank entries,
			// indexes 5 to 20, are added; with no server entry, 20 blanks with indexes 1 to 20 are
			// added. Padding entries set only Index and keep the constructor's edit flag.
			if (intAuthServerIndex <= 20)
			{
				// 20に満たない場合は機器側がNotesの04と同じデータを入力する前提になっているため、
				// そのための空データを 20になるまで入力を行う
				for (intCounter = intAuthServerIndex; intCounter <= 20; intCounter++)
				{
					var oAuthenticationServerInfo = new DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo();
					// The index is the loop counter as a decimal string, e.g. "7".
					oAuthenticationServerInfo.Index = intCounter.ToString();
					oServerSetting.AuthenticationServerInfoList.Add(oAuthenticationServerInfo);
				}
			}

			// TrackModeはブレークする
			dest.TrackMode.TrackType = source.TrackMode.TrackType;

			var oPublicUser_work = dest.PublicUserSetting;
			// Public-user fields, including Password, are copied verbatim with no conversion.
			oPublicUser_work.AuthNo = source.PublicUserSetting.AuthNo;
			oPublicUser_work.UserType = source.PublicUserSetting.UserType;
			oPublicUser_work.Address = source.PublicUserSetting.Address;
			oPublicUser_work.UserName = source.PublicUserSetting.UserName;
			oPublicUser_work.OverWritePassword = source.PublicUserSetting.OverWritePassword;
			oPublicUser_work.Password = source.PublicUserSetting.Password;
			oPublicUser_work.TargetTrackType = source.PublicUserSetting.TargetTrackType;
			oPublicUser_work.TrackID = source.PublicUserSetting.TrackID;
			oPublicUser_work.TrackName = source.PublicUserSetting.TrackName;

			var oFunctionLimit_work = oPublicUser_work.FunctionLimit;
			oFunctionLimit_work.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
			oFunctionLimit_work.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
			oFunctionLimit_work.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
			oFunctionLimit_work.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
			oFunctionLimit_work.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
			oFunctionLimit_work.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
			// Fax and scan for the public user take their colour grade from ColorSend.IsSend:
			// enabled with colour sending gives "All", enabled without it gives "BlackOnly", and
			// disabled gives "Off". This applies on both colour and monochrome devices.
			if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
			{
				if (source.PublicUserSetting.ColorSend.IsSend == true)
				{
					oFunctionLimit_work.EnableFaxSend2 = "All";
				}
				else
				{
					oFunctionLimit_work.EnableFaxSend2 = "BlackOnly";
				}
			}
			else
			{
				oFunctionLimit_work.EnableFaxSend2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
			{
				if (source.PublicUserSetting.ColorSend.IsSend == true)
				{
					oFunctionLimit_work.EnableScan2 = "All";
				}
				else
				{
					oFunctionLimit_work.EnableScan2 = "BlackOnly";
				}
			}
			else
			{
				oFunctionLimit_work.EnableScan2 = "Off";
			}
			// On colour devices, print, print-send and copy are graded first by ColorPrint.IsPrint
			// and then by BwPrint.IsPrint. On monochrome devices only the enable flag counts,
			// giving "All" or "Off", and the EnableFaxSend2 and EnableScan2 values set above are
			// kept.
			if (IsMonochrome == false)
			{
				// カラー機
				if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
				{
					if (source.PublicUserSetting.ColorPrint.IsPrint == true)
					{
						oFunctionLimit_work.EnablePrint2 = "All";
					}
					else
					{
						// When the function is enabled but neither colour nor black-and-white
						// printing is allowed, EnablePrint2 is not assigned and keeps the value
						// already on dest; print-send and copy below behave the same way.
						if (source.PublicUserSetting.BwPrint.IsPrint)
						{
							oFunctionLimit_work.EnablePrint2 = "BlackOnly";
						}
					}
				}
				else
				{
					oFunctionLimit_work.EnablePrint2 = "Off";
				}

				if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
				{
					if (source.PublicUserSetting.ColorPrint.IsPrint == true)
					{
						oFunctionLimit_work.EnablePrintSend2 = "All";
					}
					else
					{
						if (source.PublicUserSetting.BwPrint.IsPrint)
						{
							oFunctionLimit_work.EnablePrintSend2 = "BlackOnly";
						}
					}
				}
				else
				{
					oFunctionLimit_work.EnablePrintSend2 = "Off";
				}

				if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
				{
					if (source.PublicUserSetting.ColorPrint.IsPrint == true)
					{
						oFunctionLimit_work.EnableCopy2 = "All";
					}
					else
					{
						if (source.PublicUserSetting.BwPrint.IsPrint)
						{
							oFunctionLimit_work.EnableCopy2 = "BlackOnly";
						}
					}
				}
				else
				{
					oFunctionLimit_work.EnableCopy2 = "Off";
				}
			}
			else
			{
				// モノクロ機
				if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
				{
					oFunctionLimit_work.EnableCopy2 = "All";
				}
				else
				{
					oFunctionLimit_work.EnableCopy2 = "Off";
				}

				if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
				{
					oFunctionLimit_work.EnablePrint2 = "All";
				}
				else
				{
					oFunctionLimit_work.EnablePrint2 = "Off";
				}

				if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
				{
					oFunctionLimit_work.EnablePrintSend2 = "All";
				}
				else
				{
					oFunctionLimit_work.EnablePrintSend2 = "Off";
				}
			}

			// The counter limits are copied after the function-limit strings; those strings read
			// the source's ColorPrint, BwPrint and ColorSend flags directly, so this order does
			// not affect them.
			var oTotalPrint_work = oPublicUser_work.TotalPrint;
			oTotalPrint_work.Limit = source.PublicUserSetting.TotalPrint.Limit;
			oTotalPrint_work.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

			var oBwPrint_work = oPublicUser_work.BwPrint;
			oBwPrint_work.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
			oBwPrint_work.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
			oBwPrint_work.Limit = source.PublicUserSetting.BwPrint.Limit;

			var oColorPrint_work = oPublicUser_work.ColorPrint;
			oColorPrint_work.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
			oColorPrint_work.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
			oColorPrint_work.Limit = source.PublicUserSetting.ColorPrint.Limit;

			var oColorSend_work = oPublicUser_work.ColorSend;
			oColorSend_work.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

			return dest;
		}

		/// <summary>
		/// ドメイン情報リスト
		/// </summary>
		/// <param name="source">source</param>
		/// <param name="dest">[out]dest</param>
		/// <returns>変換オブジェクト</returns>
		/// <remarks>親要素から子要素へのリストが存在する</remarks>
		public static DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV30_Parameter.CActiveDirectoryDomainInfo source, ref DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
		{
			// Same fill-or-create contract as ConvertItem: a null dest gets a new object, and
			// Index, Entry and the domain are copied as they are.
			if (dest == null)
			{
				dest = new DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
			}

			var oActiveDirectoryDomainInfo_work = dest;
			oActiveDirectoryDomainInfo_work.Index = source.Index;
			oActiveDirectoryDomainInfo_work.Entry = source.Entry;
			oActiveDirectoryDomainInfo_work.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

			return dest;
		}

		/// <summary>
		/// 認証情報リスト
		/// </summary>
		/// <param name="source">source</param>
		/// <returns>変換オブジェクト</returns>
		/// <remarks>親要素から子要素へのリストが存在する</remarks>
		public static DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV30_Parameter.CServerSetting source)
		{
			var oAuthenticationServerInfo = new DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo();

			var oAuthenticationServerInfo_work = oAuthenticationServerInfo;
			// In each branch the edit flag is copied to a local, adjusted by SetEditFlag and
			// written back. The NDS branch sets only IsEntryInfo false and the flag, leaving index
			// and names at their defaults. A ServerType outside the three cases returns the bare
			// new object.
			switch (source.ServerType)
			{
				case "ActiveDirectory":
					// ActiveDirectory and NTLM both take index "1" and use the domain as
					// ServerName, matching the leading slot ConvertItem fills before the domain
					// entries or padding.
					oAuthenticationServerInfo_work.Index = "1";
					oAuthenticationServerInfo_work.IsEntryInfo = true;
					oAuthenticationServerInfo_work.ServerName = source.ActiveDirectoryDomain;
					oAuthenticationServerInfo_work.ServerType = "ActiveDirectory";
					oAuthenticationServerInfo_work.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
					{ var refEditFlag = oAuthenticationServerInfo_work.EditFlag; SetEditFlag(ref refEditFlag); oAuthenticationServerInfo_work.EditFlag = refEditFlag; }
					break;

				case "Nds":
					oAuthenticationServerInfo_work.IsEntryInfo = false;
					{ var refEditFlag = oAuthenticationServerInfo_work.EditFlag; SetEditFlag(ref refEditFlag); oAuthenticationServerInfo_work.EditFlag = refEditFlag; }
					break;

				case "Ntlm":
					oAuthenticationServerInfo_work.Index = "1";
					oAuthenticationServerInfo_work.IsEntryInfo = true;
					oAuthenticationServerInfo_work.ServerType = "Ntlm";
					oAuthenticationServerInfo_work.ServerName = source.NtlmDomain;
					oAuthenticationServerInfo_work.NtlmInfo.NtlmDomain = source.NtlmDomain;
					{ var refEditFlag = oAuthenticationServerInfo_work.EditFlag; SetEditFlag(ref refEditFlag); oAuthenticationServerInfo_work.EditFlag = refEditFlag; }
					break;
			}
			return oAuthenticationServerInfo;
		}

		/// <summary>
		/// 認証情報リスト
		/// </summary>
		/// <param name="source">source</param>
		/// <returns>変換オブジェクト</returns>
		/// <remarks>親要素から子要素へのリストが存在する</remarks>
		public static DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV30_Parameter.CActiveDirectoryDomainInfo source)
		{
			var oAuthenticationServerInfo = new DataObjectV719.Device.UserAuth.Parameter.CAuthenticationServerInfo()
			{
				Index = source.Index,
				IsEntryInfo = System.Convert.ToBoolean(source.Entry),
				ServerType = "ActiveDirectory",
				ServerName = source.ActiveDirectoryDomain,
				ActiveDirectoryInfo = {
					ActiveDirectoryDomain = source.ActiveDirectoryDomain
				}
			};
			{ var refEditFlag = oAuthenticationServerInfo.EditFlag; SetEditFlag(ref refEditFlag); oAuthenticationServerInfo.EditFlag = refEditFlag; }
			return oAuthenticationServerInfo;
		}

		/// <summary>
		/// EditFlagの情報を補正して設定する
		/// </summary>
		/// <param name="enmEditFlag">EditFlag</param>
		private static void SetEditFlag(ref DataObjectV719.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
		{
			// Only Deleted is changed, to Registered; every other flag value passes through
			// unchanged, so entries adjusted here never leave marked Deleted.
			if (enmEditFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted )
			{
				enmEditFlag = DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
			}
		}
	}
}
