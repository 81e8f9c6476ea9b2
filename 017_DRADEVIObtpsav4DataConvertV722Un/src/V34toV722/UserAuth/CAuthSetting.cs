/*
 * Converts a V34 user-authentication settings object into the V722 model by filling either the
 * destination the caller passes in or a newly created one. ConvertItem copies the common,
 * authentication, server and public-user settings. It also derives the V722 three-valued
 * "All"/"BlackOnly"/"Off" function limits from the V34 booleans. It builds the authentication
 * server list through the two ConvertList overloads that return CAuthenticationServerInfo, then
 * pads the list with indexed empty entries so it always ends with 20 entries. SetEditFlag turns a
 * Deleted edit flag on each new server entry into Appended.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V34toV722.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V34toV722.UserAuth
{
	public class CAuthSetting
	{
		/// <summary>
		/// Returns the same object it stores in dest, so callers may use either one; when dest is
		/// null a new V722 object is created and written back through the ref. Nested objects such
		/// as CommonMode, AuthMode and PublicUserSetting are filled in place on the destination
		/// rather than replaced, while the domain list and the server list are rebuilt from
		/// scratch.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CAuthSetting dest)
		{
			string strAuthType;
			int intCounter = 0;

			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CAuthSetting();
			}

			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CAuthSetting objDest = dest;
			objDest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			//共通情報
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CCommonMode objCommonMode = objDest.CommonMode;
			objCommonMode.LimitAction = source.CommonMode.LimitAction;
			objCommonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
			objCommonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

			//認証情報
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthMode objAuthMode = objDest.AuthMode;
			// The authentication type is kept in a local because the server-list step below adds
			// real server entries only when it equals "Server".
			strAuthType = source.AuthMode.AuthType;
			objAuthMode.AuthType = source.AuthMode.AuthType;
			objAuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
			objAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
			objAuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
			objAuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

			//サーバ情報
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CServerSetting objServerSetting = objAuthMode.ServerSetting;

			//サーバの制限設定
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CFunctionLimit objFunctionLimit = objServerSetting.FunctionLimit;
			// The Is* booleans are taken from the V34 Enable* fields through
			// CCommon.ChengeBoolean, while the two lines after this block copy the V34 booleans as
			// they are.
			objFunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
			objFunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
			objFunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
			objFunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
			objFunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
			objFunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
			objFunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
			objFunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;


			//コピー
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
			{
				// For the server function limit, each V722 three-valued field is taken from the
				// matching V34 IsEnable* boolean rather than from the converted value above. These
				// fields can only be "All" or "Off"; "BlackOnly" is never produced here.
				objFunctionLimit.EnableCopy2 = "All";
			}
			else
			{
				objFunctionLimit.EnableCopy2 = "Off";
			}

			//スキャン
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
			{
				objFunctionLimit.EnableScan2 = "All";
			}
			else
			{
				objFunctionLimit.EnableScan2 = "Off";
			}

			//印刷送信
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
			{
				objFunctionLimit.EnablePrintSend2 = "All";
			}
			else
			{
				objFunctionLimit.EnablePrintSend2 = "Off";
			}
			//Fax送信
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
			{
				objFunctionLimit.EnableFaxSend2 = "All";
			}
			else
			{
				objFunctionLimit.EnableFaxSend2 = "Off";
			}

			//印刷
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
			{
				objFunctionLimit.EnablePrint2 = "All";
			}
			else
			{
				objFunctionLimit.EnablePrint2 = "Off";
			}

			//AD情報
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo objVD = null;

			//サーバの設定
			objServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
			objServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
			objServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
			objServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
			objServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
			objServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
			objServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

			//リストの設定
			objServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

			// The domain list was just replaced by a new collection, so entries already on a
			// reused destination are dropped; every V34 domain entry is copied, with no cap.
			for (intCounter = 0; intCounter <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intCounter++)
			{
				// Resetting the ref variable on each pass makes ConvertList allocate a fresh
				// object; without it the same instance would be refilled and added again, leaving
				// every slot pointing to the last domain.
				objVD = null;
				objServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intCounter], ref objVD));
			}

			//サーバ設定
			int intCurrentListNumber = 1;
			// Together with the padding below, this list always ends with 20 entries. For example,
			// ActiveDirectory with 3 domain entries adds 1 + 3 entries, leaves the next number at
			// 5, and pads indices 5 to 20 with 16 empty entries. Nds or Ntlm pad indices 2 to 20,
			// and any other case pads 1 to 20.
			objServerSetting.AuthenticationServerInfoList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
			// When the type is not "Server", or the server type matches none of the cases, no real
			// entries are added and intCurrentListNumber stays 1.
			if (strAuthType == "Server")
			{
				switch (source.AuthMode.ServerSetting.ServerType)
				{

					case "ActiveDirectory":
						objServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
						intCurrentListNumber = 2;

						for (intCounter = 0; intCounter <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intCounter++)
						{
							// Only the first 19 domain entries become server entries, so with the
							// leading ActiveDirectory entry the list reaches at most 20. When all
							// 19 are used, intCurrentListNumber becomes 21 and the padding loop is
							// skipped; later domain entries are still iterated but ignored.
							if (intCounter < 19)
							{
								objServerSetting.AuthenticationServerInfoList.Add(
									ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intCounter]));
								intCurrentListNumber++;
							}
						}
						break;

					case "Nds":
						objServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
						intCurrentListNumber = 2;
						break;

					case "Ntlm":
						objServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
						intCurrentListNumber = 2;
						break;
				}
			}

			//データをリストに設定(MFPの情報が無い場合は空データを登録)
			if (intCurrentListNumber <= 20)
			{
				for (intCounter = intCurrentListNumber; intCounter <= 20; intCounter++)
				{
					DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo objServerInfo = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo();
					// Padding entries carry only their position as Index; all other fields keep
					// the values the CAuthenticationServerInfo constructor gives them.
					objServerInfo.Index = intCounter.ToString();
					objServerSetting.AuthenticationServerInfoList.Add(objServerInfo);
				}
			}

			//トラック情報
			objDest.TrackMode.TrackType = source.TrackMode.TrackType;

			//共通トラック情報
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting objSetting = objDest.PublicUserSetting;

			// The public-user fields are copied straight across into the existing
			// PublicUserSetting object.
			objSetting.AuthNo = source.PublicUserSetting.AuthNo;

			//種別
			objSetting.UserType = source.PublicUserSetting.UserType;

			//MFP名
			objSetting.Address = source.PublicUserSetting.Address;

			//ユーザ名
			objSetting.UserName = source.PublicUserSetting.UserName;

			//上書き前パスワード
			objSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;

			//パスワード
			objSetting.Password = source.PublicUserSetting.Password;

			//トラック種別
			objSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;

			//トラックID
			objSetting.TrackID = source.PublicUserSetting.TrackID;

			//トラック名
			objSetting.TrackName = source.PublicUserSetting.TrackName;

			//アイコンID
			objSetting.IconID = source.PublicUserSetting.IconID;

			//機能制限
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CFunctionLimit objLimit = objSetting.FunctionLimit;

			objLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
			objLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
			objLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
			objLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
			objLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
			objLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
			objLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
			objLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

			//印刷
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
			{
				// Print, print-send and copy all read the source colour and black-and-white
				// IsPrint flags. Colour takes priority and gives "All", and black-and-white alone
				// gives "BlackOnly". If the function is enabled but neither flag is set, the field
				// keeps whatever value the destination already held.
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					objLimit.EnablePrint2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					objLimit.EnablePrint2 = "BlackOnly";
				}
			}
			else
			{
				objLimit.EnablePrint2 = "Off";
			}

			//印刷送信
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					objLimit.EnablePrintSend2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					objLimit.EnablePrintSend2 = "BlackOnly";
				}
			}
			else
			{
				objLimit.EnablePrintSend2 = "Off";
			}

			//スキャン
			if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
			{
				// Scan and fax depend only on ColorSend.IsSend, so an enabled function always
				// becomes "All" or "BlackOnly".
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					objLimit.EnableScan2 = "All";
				}
				else
				{
					objLimit.EnableScan2 = "BlackOnly";
				}
			}
			else
			{
				objLimit.EnableScan2 = "Off";
			}

			//コピー
			if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					objLimit.EnableCopy2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					objLimit.EnableCopy2 = "BlackOnly";
				}
			}
			else
			{
				objLimit.EnableCopy2 = "Off";
			}

			//Fax送信
			if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
			{
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					objLimit.EnableFaxSend2 = "All";
				}
				else
				{
					objLimit.EnableFaxSend2 = "BlackOnly";
				}
			}
			else
			{
				objLimit.EnableFaxSend2 = "Off";
			}

			//印刷制限
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTotalPrint objTotalPrint = objSetting.TotalPrint;
			// These limit objects are filled after the function limits above; those limits read
			// the source flags directly, so they do not depend on this order.
			objTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
			objTotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

			//モノクロ印刷
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CBwPrint objBwPrint = objSetting.BwPrint;
			objBwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
			objBwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
			objBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

			//カラー印刷
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CColorPrint objColorPrint = objSetting.ColorPrint;
			objColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
			objColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
			objColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

			//カラー送信
			objSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

			return dest;
		}

		/// <summary>
		/// Copies index, entry and domain into dest, creating it first when it is null; the object
		/// is stored back through the ref and also returned.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
		{
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
			}

			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo objDest = dest;
			objDest.Index = source.Index;								//インデックス番号
			objDest.Entry = source.Entry;							//エントリ情報
			objDest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;	//機器のActiveDirectory宛先情報
			return dest;
		}

		/// <summary>
		/// 機器の認証サーバ情報設定
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting source)
		{
			// A new object is built on every call. For a server type that matches none of the
			// cases, it is returned with its constructor values and its edit flag untouched.
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo objInfo = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo();
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo objDest = objInfo;
			switch (source.ServerType)
			{
				case "ActiveDirectory":
					// The primary server entry takes Index "1", which fits the padding numbering
					// in ConvertItem that starts at 2 after it.
					objDest.Index = "1";	//インデックス
					objDest.IsEntryInfo = true;					//エントリ情報
					objDest.ServerName = source.ActiveDirectoryDomain;
					objDest.ServerType = "ActiveDirectory";
					objDest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
					{ var refEditFlag = objDest.EditFlag; SetEditFlag(ref refEditFlag); objDest.EditFlag = refEditFlag; }
					break;

				// The Nds entry sets only IsEntryInfo to false, so its Index, ServerType and
				// ServerName stay as constructed.
				case "Nds":
					objDest.IsEntryInfo = false;
					{ var refEditFlag = objDest.EditFlag; SetEditFlag(ref refEditFlag); objDest.EditFlag = refEditFlag; }
					break;

				case "Ntlm":
					objDest.Index = "1";	//インデックス
					objDest.IsEntryInfo = true;					//エントリ情報
					objDest.ServerType = "Ntlm";
					objDest.ServerName = source.NtlmDomain;
					objDest.NtlmInfo.NtlmDomain = source.NtlmDomain;
					{ var refEditFlag = objDest.EditFlag; SetEditFlag(ref refEditFlag); objDest.EditFlag = refEditFlag; }
					break;
			}
			return objInfo;
		}

		/// <summary>
		/// 機器ADリスト情報取得設定
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
		{
			// Unlike the other overloads, this one passes Entry through System.Convert.ToBoolean
			// and takes Index from the source rather than numbering it. The nested
			// ActiveDirectoryInfo initializer sets the domain on the object the constructor
			// already created instead of assigning a new one.
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo objInfo = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo()
				{
					Index = source.Index,
					IsEntryInfo = System.Convert.ToBoolean(source.Entry),
					ServerType = "ActiveDirectory",
					ServerName = source.ActiveDirectoryDomain,
					ActiveDirectoryInfo = 
					{
						ActiveDirectoryDomain = source.ActiveDirectoryDomain,
					},
				};
			{ var refEditFlag = objInfo.EditFlag; SetEditFlag(ref refEditFlag); objInfo.EditFlag = refEditFlag; }
			return objInfo;
		}

		/// <summary>
		/// Changes only a Deleted flag to Appended and leaves every other value as it is. Callers
		/// pass the property through a local because C# cannot pass a property by ref.
		/// </summary>
		private static void SetEditFlag(ref CEnumDefine.EEditFlag enmEditFlag)
		{
			//情報の新規登録時は、編集フラグをAddにする
			if (enmEditFlag == CEnumDefine.EEditFlag.Deleted)
			{
				enmEditFlag = CEnumDefine.EEditFlag.Appended;
			}
		}
	}
}
