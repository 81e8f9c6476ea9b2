/*
 * Converts a V3.2 user authentication setting into the V7.9 form, filling a destination the caller
 * supplies or a new one. ConvertItem copies the common, authentication-mode, track-mode and
 * public-user sections field by field, turning source flags into booleans through CCommon. It also
 * derives the three-state function-limit strings (All, BlackOnly, Off) from the source's booleans.
 * It calls the ConvertList overloads to rebuild the Active Directory domain list and to build the
 * authentication server list. The first slot of that list comes from the server setting, and later
 * slots come from domain entries and blank padding. Every server entry built by ConvertList goes
 * through SetEditFlag, so none of them is left marked Deleted.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V32toV79.Common;
using SourceUserAuth = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth;
using DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V32toV79.UserAuth
{
	/// <summary>
	/// S640D05_ユーザー認証情報設定_認証設定
	/// </summary>
	public class CAuthSetting
	{
		/// <summary>
		/// ユーザー認証情報を変換します。
		/// </summary>
		/// <param name="source">移行元</param>
		/// <param name="dest">移行先</param>
		/// <returns>変換済みユーザー認証情報</returns>
		public static DestUserAuth.CAuthSetting ConvertItem(SourceUserAuth.CAuthSetting source, ref DestUserAuth.CAuthSetting dest)
		{
			//一覧Index
			int intListIndex = 0;
			//サーバー設定情報
			CActiveDirectoryDomainInfo objActiveDirectoryDomainInfoDest;
			//追加しなくてはならない認証サーバー数
			int intAdd = 0;

			// A null destination is replaced by a new object, and because dest is passed by ref
			// the caller's variable then refers to it too, as well as the returned value.
			if (dest == null)
			{
				//V4.0新規作成
				dest = new DestUserAuth.CAuthSetting();
			}

			//MB1010または、この機能のL3対応版以降の機器で、認証オフの機器のデータを利用すると思われるため、
			//V3.2以前のモデルがユーザー認証機能有効機器に対してリストア実行した場合に備認証オフで
			//ユーザー認証情報を作っておく
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
			dest.CommonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
			dest.CommonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
			//この2つは認証オフの場合に備え設定しておく
			dest.AuthMode.AuthType = source.AuthMode.AuthType;
			// The source auth type is kept aside because it alone decides, further down, whether a
			// primary authentication server entry is built; that test is an exact, case-sensitive
			// match on "Server".
			String strAuthType = source.AuthMode.AuthType;

			dest.AuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
			dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
			dest.AuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
			dest.AuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

			dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;

			// FunctionLimit
			//Copy
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
			{
				// These strings come from the source's IsEnable booleans, not from the Is-flags
				// converted just above; an enabled function maps to All and a disabled one to Off,
				// so BlackOnly never occurs in this section.
				dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
			}
			else
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
			}
			//Scan
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
			}
			else
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
			}
			//Print/Send
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
			}
			else
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
			}
			//Fax/Send
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
			}
			else
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
			}
			//Print
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
			}
			else
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
			}

			//ACTIVE情報設定
			objActiveDirectoryDomainInfoDest = null;

			// Server type and domain values are copied unchanged, and the primary server entry
			// built below reads the same source values again.
			dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
			dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
			dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
			dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
			dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
			dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
			dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

			//ActiveDirectoryDomainInfoList
			dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
			// Runs from index 0 to Count - 1, so an empty source list leaves the new destination
			// list empty.
			for (intListIndex = 0; intListIndex <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intListIndex++)
			{
				// The local is reset to null before every call so ConvertList allocates a fresh
				// object instead of overwriting the previous domain entry.
				objActiveDirectoryDomainInfoDest = null;
				dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(
					CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intListIndex], ref objActiveDirectoryDomainInfoDest));
			}

			//認証サーバー情報追加
			// V3.2 認証サーバー情報作成
			//追加開始INDEX
			intAdd = 1;
			//初期化
			dest.AuthMode.ServerSetting.AuthenticationServerInfoList = new CAuthenticationServerInfoList();

			//AuthTypeが認証サーバの場合
			if (strAuthType == "Server")
			{
				// Each known server type puts a primary entry in the first slot and moves intAdd
				// to 2; an unknown type adds nothing and leaves intAdd at 1, so padding starts at
				// 1.
				switch (source.AuthMode.ServerSetting.ServerType)
				{
					case "ActiveDirectory":
						//認証サーバー情報をAdd
						dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(
							CAuthSetting.ConvertList(source.AuthMode.ServerSetting));
						//1はADで利用しているので2からにする
						intAdd = 2;
						//20を超えないように対応を行う
						for (intListIndex = 0; intListIndex <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intListIndex++)
						{
							// At most 19 domain entries follow the primary one, and each keeps its
							// source Index rather than its list position. Example: 3 domains give
							// intAdd = 2 + 3 = 5, the padding below adds entries 5 to 20, and the
							// list holds 1 + 3 + 16 = 20; with 19 or more domains intAdd reaches
							// 21 and no padding is added.
							if (intListIndex < 19)
							{
								//認証サーバー情報をAdd
								dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(
									CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intListIndex]));
								//追加index更新
								intAdd++;
							}
						}
						break;
					// The Nds entry gets no Index assignment from ConvertList and has its entry
					// flag cleared, but it still occupies the first slot.
					case "Nds":
						//認証サーバー情報をAdd
						dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(
							CAuthSetting.ConvertList(source.AuthMode.ServerSetting));
						//1を利用しているので2からにする
						intAdd = 2;
						break;
					case "Ntlm":
						//認証サーバー情報をAdd
						dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(
							CAuthSetting.ConvertList(source.AuthMode.ServerSetting));
						//1を利用しているので2からにする
						intAdd = 2;
						break;
					default:
						break;
				}
			}
			//20未満は20までつくる
			if (intAdd <= 20)
			{
				// Pads with blank entries whose Index is the loop value as a string, so every path
				// above ends with exactly 20 server entries: 20 blanks when no primary entry was
				// added, or 1 plus 19 blanks for Nds and Ntlm.
				for (int i = intAdd; i <= 20; i++)
				{
					CAuthenticationServerInfo objNew = new CAuthenticationServerInfo();
					objNew.Index = i.ToString();
					dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(objNew);
				}
			}

			//追跡モード情報設定
			dest.TrackMode.TrackType = source.TrackMode.TrackType;

			//公開ユーザ情報設定
			dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
			dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
			dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
			dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
			dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
			dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
			dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
			dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
			dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;


			dest.PublicUserSetting.FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
			dest.PublicUserSetting.FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
			dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
			dest.PublicUserSetting.FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
			dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
			dest.PublicUserSetting.FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
			dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

			//Print
			//Full 
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
			{
				// Print, Print/Send and Copy take their level from the source's colour and
				// black-and-white print flags: colour wins with All, otherwise black-and-white
				// gives BlackOnly. When the function is enabled but neither print flag is true,
				// the value is not assigned and keeps whatever the destination already held.
				if (source.PublicUserSetting.ColorPrint.IsPrint == true)
				{
					dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint == true)
				{
					dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
				}
			}
			else
			{
				dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
			}
			//Send
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint == true)
				{
					dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint == true)
				{
					dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
				}
			}
			else
			{
				dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
			}

			//Scan/Send 
			if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
			{
				// Scan and Fax/Send depend only on the colour send flag, so an enabled function
				// becomes All or BlackOnly and is never left unassigned.
				if (source.PublicUserSetting.ColorSend.IsSend == true)
				{
					dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
				}
				else
				{
					dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
				}
			}
			else
			{
				dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
			}

			//Copy
			if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint == true)
				{
					dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint == true)
				{
					dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
				}
			}
			else
			{
				dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
			}
			//Fax/Send 
			if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
			{
				if (source.PublicUserSetting.ColorSend.IsSend == true)
				{
					dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
				}
				else
				{
					dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
				}
			}
			else
			{
				dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
			}


			//TotalPrint
			dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
			dest.PublicUserSetting.TotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

			//BwPrint
			dest.PublicUserSetting.BwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
			// These converted print flags are written after the strings above, which read the
			// source flags directly, so moving this block does not change those strings.
			dest.PublicUserSetting.BwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
			dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

			//ColorPrint
			dest.PublicUserSetting.ColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
			dest.PublicUserSetting.ColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
			dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

			//ColorSend
			dest.PublicUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

			// The same object the caller's ref variable now holds.
			return dest;
		}

		/// <summary>
		/// アクティブディレクトリの一覧情報リストを変換
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static CActiveDirectoryDomainInfo ConvertList(SourceUserAuth.Parameter.CActiveDirectoryDomainInfo source, ref CActiveDirectoryDomainInfo dest)
		{
			//指定された移行先オブジェクトが存在しない場合は作成
			if (dest == null)
			{
				// ConvertItem always passes null here, so each domain entry gets its own new
				// object; a supplied object would be overwritten in place.
				dest = new CActiveDirectoryDomainInfo();
			}

			//一覧Index
			dest.Index = source.Index;
			//表示対象フラグ
			dest.Entry = source.Entry;
			//Active Directory ドメイン名
			dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

			return dest;
		}

		/// <summary>
		/// 認証情報作成
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static CAuthenticationServerInfo ConvertList(SourceUserAuth.Parameter.CServerSetting source)
		{
			CAuthenticationServerInfo objNew = new CAuthenticationServerInfo();
			// Builds the first-slot entry from the server type. Active Directory and Ntlm entries
			// get Index "1", an enabled entry flag and their domain as server name, while an Nds
			// entry only has its entry flag cleared. An unrecognised type returns a bare new
			// entry, but ConvertItem calls this only for the three listed types. Each built
			// entry's EditFlag is copied to a local, rewritten by SetEditFlag through ref, and
			// written back.
			switch (source.ServerType)
			{
				case "ActiveDirectory":
					objNew.Index = "1";
					objNew.IsEntryInfo = true;
					objNew.ServerName = source.ActiveDirectoryDomain;
					objNew.ServerType = "ActiveDirectory";
					objNew.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
					{ var refEditFlag = objNew.EditFlag; SetEditFlag(ref refEditFlag); objNew.EditFlag = refEditFlag; }
					break;
				case "Nds":
					objNew.IsEntryInfo = false;
					{ var refEditFlag = objNew.EditFlag; SetEditFlag(ref refEditFlag); objNew.EditFlag = refEditFlag; }
					break;
				case "Ntlm":
					objNew.Index = "1";
					objNew.IsEntryInfo = true;
					objNew.ServerType = "Ntlm";
					objNew.ServerName = source.NtlmDomain;
					objNew.NtlmInfo.NtlmDomain = source.NtlmDomain;
					{ var refEditFlag = objNew.EditFlag; SetEditFlag(ref refEditFlag); objNew.EditFlag = refEditFlag; }
					break;
				default:
					break;
			}
			return objNew;
		}

		/// <summary>
		/// 認証情報サーバー作成
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static CAuthenticationServerInfo ConvertList(SourceUserAuth.Parameter.CActiveDirectoryDomainInfo source)
		{
			CAuthenticationServerInfo objNew = new CAuthenticationServerInfo();
			// Index comes from the source domain entry, not from the entry's position in the
			// server list.
			objNew.Index = source.Index;
			// Convert.ToBoolean reads the source Entry value; a value it cannot convert throws,
			// which aborts the whole ConvertItem call.
			objNew.IsEntryInfo = Convert.ToBoolean(source.Entry);
			objNew.ServerType = "ActiveDirectory";
			objNew.ServerName = source.ActiveDirectoryDomain;
			objNew.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

			{ var refEditFlag = objNew.EditFlag; SetEditFlag(ref refEditFlag); objNew.EditFlag = refEditFlag; }

			return objNew;
		}

		/// <summary>
		/// EditFlagをNomalに変更
		/// </summary>
		/// <param name="enmEditFlag"></param>
		private static void SetEditFlag(ref CEnumDefine.EEditFlag enmEditFlag)
		{
			// Only Deleted is rewritten, to Registered; every other flag, including Modified,
			// passes through unchanged.
			if (enmEditFlag == CEnumDefine.EEditFlag.Deleted)
			{
				enmEditFlag = CEnumDefine.EEditFlag.Registered;
			}
		}
	}
}
