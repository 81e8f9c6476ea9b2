// Written from the V401toV79 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V401toV719.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using V401 = DRADEVIO.bt.psa.v4.DataObjectV401;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V401toV719.UserAuth
{
	/// <summary>
	/// [V719]ユーザ情報のデータ変換クラスです。
	/// </summary>
	public class CUser
	{

		#region 公開メソッド

		/// <summary>
		/// [V719]ユーザ情報コレクションを生成します。
		/// </summary>
		/// <param name="sourceList">[V401]ユーザ情報コレクション</param>
		/// <param name="oAppOption">AppOption</param>
		/// <returns>[V719]ユーザ情報コレクション</returns>
		public static CUserInfoCollection CreateCollection(V401.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
		{
			// Each source entry becomes a new V719 object in the same order. A null entry becomes a
			// null element.
			CUserInfoCollection rList = new CUserInfoCollection();
			// The loop gives each item the V401 user type as it is read, so the collection must
			// hold only that type or a cast fails at run time.
			foreach (V401.Device.UserAuth.CUserInfo objSource in sourceList)
			{
				// A null destination makes ConvertItem allocate a fresh V719 user. oAppOption is
				// only passed through, so ConvertAuthUserSetting can map permitted functions to
				// colour or black-only values.
				rList.Add(CUser.ConvertItem(objSource, null, oAppOption));
			}
			// An empty source gives an empty collection, not null.
			return rList;
		}

		/// <summary>
		/// [V401]ユーザ情報コレクションを[V719]ユーザ情報コレクションに差分登録します。
		/// </summary>
		/// <param name="sourceList">[V401]ユーザ情報</param>
		/// <param name="destList">[V719]ユーザ情報</param>
		/// <param name="intStartIndex">反映先の[V719]ユーザ情報の開始Index</param>
		/// <param name="oAppOption">AppOption</param>
		/// <returns>反映した件数</returns>
		public static int MoveCollection(V401.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
		{
			// These are the positions in destList that may be overwritten. The array grows by one
			// element per matching slot and stays null when no slot matches.
			int[] iIndexs = null;
			// Number of slot positions recorded so far, which is also the next free position in
			// iIndexs.
			int iLength = 0;
			// Number of source users already written into slots. It also limits the fill loop and
			// is the return value.
			int i = 0;
			// EditFlag = Add or Delete
			if (intStartIndex <= destList.Count - 1)
			{
				for (int iLoop = intStartIndex; iLoop <= (destList.Count - 1); iLoop++)
				{
					// Only slots flagged Appended or Deleted become targets, and Registered or
					// Modified slots from the start index on are left alone. Example: with flags
					// Appended, Registered, Deleted at positions 3, 4, 5 and a start index of 3,
					// iIndexs becomes {3, 5} and iLength becomes 2.
					if (destList[iLoop].EditFlag == V719.Device.Common.CEnumDefine.EEditFlag.Appended || destList[iLoop].EditFlag == V719.Device.Common.CEnumDefine.EEditFlag.Deleted)
					{
						// Array.Resize on a null array creates a new array of the requested
						// length, so the first match needs no separate allocation. Each later
						// match copies the array once more.
						Array.Resize<int>(ref iIndexs, iLength + 1);
						iIndexs[iLength] = iLoop;
						iLength++;
					}
				}
				// Without any target slot the source collection is not read at all.
				if (iLength > 0)
				{
					// Source users are used in their own order and fill target slots in ascending
					// position order.
					foreach (V401.Device.UserAuth.CUserInfo objSource in sourceList)
					{
						// Only source users flagged Registered or Modified fill a slot. Any other
						// flag is passed over without using one up.
						if (objSource.EditFlag == V401.Device.Common.CEnumDefine.EEditFlag.Registered || objSource.EditFlag == V401.Device.Common.CEnumDefine.EEditFlag.Registered || objSource.EditFlag == V401.Device.Common.CEnumDefine.EEditFlag.Modified)
						{
							// The loop stops once every target slot is filled, so extra qualifying
							// sources are dropped. With 2 target slots and 3 qualifying sources, i
							// ends at 2 and the third source is ignored.
							if (i >= iLength) break;
							// The existing slot object is updated in place, so the return value is
							// not needed because destList already holds that reference.
							CUser.ConvertItem(objSource, destList[iIndexs[i]], oAppOption);
							i++;
						}
					}
				}
			}
			// The number of slots overwritten. It is 0 when intStartIndex is past Count - 1 or
			// when no Add/Delete slot exists.
			return i;
		}

		/// <summary>
		/// [V401]ユーザ情報を[V719]ユーザ情報に変換します。
		/// </summary>
		/// <param name="source">[V401]ユーザ情報</param>
		/// <param name="dest">[V719]ユーザ情報</param>
		/// <param name="oAppOption">AppOption</param>
		/// <returns>[V719]ユーザ情報</returns>
		public static CUserInfo ConvertItem(V401.Device.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
		{
			// A null source gives null rather than an empty user, so CreateCollection adds a null
			// element for it.
			if (source == null)
			{
				return null;
			}
			// When a destination is passed, that object is updated, and any field not assigned
			// below keeps its earlier value.
			if (dest == null)
			{
				dest = new CUserInfo();
			}

			// ユーザ認証設定
			CAuthUserSetting objAuthUserSetting = null;
			// A fresh null local is passed by ref, so a new V719 setting is always built here and
			// replaces whatever dest.AuthUserSetting held before. oAppOption decides how the
			// function permissions are mapped.
			dest.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref objAuthUserSetting, oAppOption);
			// ユーザ認証データ
			if (source.UserAuthData != null)
			{
				CUserAuthData objUserInfo = dest.UserAuthData;
				// Card data is copied only when the method string is exactly "CardAuth", compared
				// by case. For any other method the destination's UserAuthData is left as it was.
				if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
				{
					// 認証方式
					objUserInfo.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
					// 認証NoまたはログインＩＤ
					objUserInfo.AuthNo = source.UserAuthData.AuthNo;
					// 認証文字情報
					objUserInfo.AuthDataSize = source.UserAuthData.AuthDataSize;
					// 認証データ情報
					objUserInfo.AuthData = source.UserAuthData.AuthData;
					// ICカードID
					objUserInfo.CardType = source.UserAuthData.CardType;
					// This overwrites the card data of the setting assigned at the start of this
					// method with the source value.
					dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
				}
			}

			// カウンタ値
			if (source.AuthCounter != null)
			{
				// A new counter object replaces any existing one, so all five lists below start
				// empty and are rebuilt from the source.
				dest.AuthCounter = new V719.Device.UserAuth.Parameter.CAuthCounter();
				V719.Device.UserAuth.Parameter.CAuthCounter objAuthCounter = dest.AuthCounter;
				// 認証No.
				objAuthCounter.AuthNo = source.AuthCounter.AuthNo;
				// ユーザ区分
				objAuthCounter.UserType = source.AuthCounter.UserType;

				int iLoop = 0;
				objAuthCounter.TotalCounterList = new V719.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (iLoop = 0; iLoop <= (source.AuthCounter.TotalCounterList.Count - 1); iLoop++)
				{
					// Each element gets its own null ref, so ConvertTypeCounter creates a separate
					// V719 counter for it. The destination list keeps the source order and length.
					V719.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
					// トータルカウンタリスト
					objAuthCounter.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[iLoop], ref objTypeCounter));
				}

				objAuthCounter.CopyCounterList = new V719.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (iLoop = 0; iLoop <= (source.AuthCounter.CopyCounterList.Count - 1); iLoop++)
				{
					// Same per-element conversion as the total counters, applied to the copy
					// counters.
					V719.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
					// コピーカウンタリスト
					objAuthCounter.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[iLoop], ref objTypeCounter));
				}

				objAuthCounter.PrintCounterList = new V719.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (iLoop = 0; iLoop <= (source.AuthCounter.PrintCounterList.Count - 1); iLoop++)
				{
					// Same per-element conversion, applied to the print counters.
					V719.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
					// プリントカウンタリスト
					objAuthCounter.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[iLoop], ref objTypeCounter));
				}

				objAuthCounter.ScanFaxCounterList = new V719.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (iLoop = 0; iLoop <= (source.AuthCounter.ScanFaxCounterList.Count - 1); iLoop++)
				{
					// Same per-element conversion, applied to the scan and fax counters.
					V719.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
					// スキャン／ＦＡＸカウンタリスト
					objAuthCounter.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[iLoop], ref objTypeCounter));
				}

				objAuthCounter.TotalSizeCounterList = new V719.Device.UserAuth.Parameter.CSizeCounterCollection();
				for (iLoop = 0; iLoop <= (source.AuthCounter.TotalSizeCounterList.Count - 1); iLoop++)
				{
					// Paper counters go through ConvertSizeCounter, which copies a size code and a
					// count instead of a counter type.
					V719.Device.UserAuth.Parameter.CSizeCounter objTypeCounter = null;
					// トータル用紙カウンタリスト
					objAuthCounter.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[iLoop], ref objTypeCounter));
				}

				// 情報レベル設定
				V719.Device.UserAuth.Parameter.CUserReferLevelSetting objReferLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
				// 情報レベル設定有効
				objReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
				// 情報レベル
				objReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

				// 情報レベルグループ設定
				V719.Device.UserAuth.Parameter.CUserReferGroupSetting objReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;

				// 情報グループを1～20の20件追加します。
				string strRefGruopNaixV719 = "";
				// The refer level and the twenty groups are written only when the source has an
				// AuthCounter. The groups are appended to the existing ReferGroupList rather than
				// replacing it.
				for (int iRgi = 1; iRgi <= 20; iRgi++)
				{
					V719.Device.UserAuth.Parameter.CUserReferLicenceGroup objReferLicenceGroup = new V719.Device.UserAuth.Parameter.CUserReferLicenceGroup();
					// Group numbers are the decimal strings "1" through "20", and no other group
					// field is set.
					strRefGruopNaixV719 = iRgi.ToString();	// 情報グループ№
					objReferLicenceGroup.ReferGroupNo = strRefGruopNaixV719;
					objReferGroupSetting.ReferGroupList.Add(objReferLicenceGroup);
				}

			}
			
			// EditFlag
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			// カウンタクリアフラグ
			dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

			// 戻り値
			return dest;
		}

		/// <summary>
		/// [V401]ユーザ認証設定を[V719]ユーザ認証設定に変換します。
		/// </summary>
		/// <param name="source">[V401]ユーザ認証設定</param>
		/// <param name="dest">[V719]ユーザ認証設定</param>
		/// <param name="oAppOption">AppOption</param>
		/// <returns>[V719]ユーザ認証設定</returns>
		public static CAuthUserSetting ConvertAuthUserSetting(V401.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
		{
			// When the caller passes null, the new object is handed back through the ref parameter
			// and is also returned.
			if (dest == null)
			{
				dest = new CAuthUserSetting();
			}

			CAuthUserSetting rAuthUserSetting = dest;
			// 認証No.
			rAuthUserSetting.AuthNo = source.AuthNo;
			// ユーザ区分
			rAuthUserSetting.UserType = source.UserType;
			// ユーザアドレス
			rAuthUserSetting.Address = source.Address;
			// ユーザ名
			rAuthUserSetting.UserName = source.UserName;
			// 暗証番号の上書きを行うか
			rAuthUserSetting.OverWritePassword = source.OverWritePassword;
			// 暗証番号
			rAuthUserSetting.Password = source.Password;
			// 対象トラック区分
			rAuthUserSetting.TargetTrackType = source.TargetTrackType;
			// トラックID
			rAuthUserSetting.TrackID = source.TrackID;
			// トラック名
			rAuthUserSetting.TrackName = source.TrackName;
			// アイコンID
			rAuthUserSetting.IconID = source.IconID;
			// 同期トラック
			if (!String.IsNullOrEmpty(rAuthUserSetting.TrackName))
			{
				// SynchronizedTrack is derived, not copied. It is "On" when the copied track name
				// has text and "Off" when that name is null or empty.
				rAuthUserSetting.SynchronizedTrack = "On";
			}
			else
			{
				rAuthUserSetting.SynchronizedTrack = "Off";
			}
			// 機能別制限
			V719.Device.UserAuth.Parameter.CFunctionLimit userFunctionLimit = rAuthUserSetting.FunctionLimit;
			// The eight boolean permissions are copied unchanged. Five of them also drive the
			// string-valued "2" properties set below.
			userFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
			userFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
			userFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
			userFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
			userFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
			userFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
			userFunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
			userFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

			//許可された機能はAppOptionに従いカラーまたはモノクロのみとする
			if(source.FunctionLimit.IsEnablePrint)
			{
				// A permitted function becomes "All" when the app option treats true as colour,
				// and "BlackOnly" otherwise. A forbidden function becomes "Off" whatever the
				// option says. The same rule repeats for print send, scan, copy and fax send. Box,
				// manual address entry and scan to USB get no derived value.
				if(oAppOption.BulkFunctionConvertTrueIsColor)
				{
					userFunctionLimit.EnablePrint2 = "All";
				}
				else
				{
					userFunctionLimit.EnablePrint2 = "BlackOnly";
				}
			}
			else
			{
				userFunctionLimit.EnablePrint2 = "Off";
			}
			if(source.FunctionLimit.IsEnablePrintSend)
			{
				if(oAppOption.BulkFunctionConvertTrueIsColor)
				{
					userFunctionLimit.EnablePrintSend2 = "All";
				}
				else
				{
					userFunctionLimit.EnablePrintSend2 = "BlackOnly";
				}
			}
			else
			{
				userFunctionLimit.EnablePrintSend2 = "Off";
			}
			if(source.FunctionLimit.IsEnableScan)
			{
				if(oAppOption.BulkFunctionConvertTrueIsColor)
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
			if(source.FunctionLimit.IsEnableCopy)
			{
				if(oAppOption.BulkFunctionConvertTrueIsColor)
				{
					userFunctionLimit.EnableCopy2 = "All";
				}
				else
				{
					userFunctionLimit.EnableCopy2 = "BlackOnly";
				}
				
			}
			else
			{
				userFunctionLimit.EnableCopy2 = "Off";
			}
			if(source.FunctionLimit.IsEnableFaxSend)
			{
				if(oAppOption.BulkFunctionConvertTrueIsColor)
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

			// トータル枚数制限
			V719.Device.UserAuth.Parameter.CTotalPrint userTotalPrint = rAuthUserSetting.TotalPrint;
			// The limit settings are copied field by field into the setting's existing
			// sub-objects, which are not replaced.
			userTotalPrint.Limit = source.TotalPrint.Limit;
			userTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

			// モノクロ印刷
			V719.Device.UserAuth.Parameter.CBwPrint userBwPrint = rAuthUserSetting.BwPrint;
			userBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
			userBwPrint.IsPrint = source.BwPrint.IsPrint;
			userBwPrint.Limit = source.BwPrint.Limit;

			// カラー印刷
			V719.Device.UserAuth.Parameter.CColorPrint userColorPrint = rAuthUserSetting.ColorPrint;
			userColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
			userColorPrint.IsPrint = source.ColorPrint.IsPrint;
			userColorPrint.Limit = source.ColorPrint.Limit;

			// カラー送信
			rAuthUserSetting.ColorSend.IsSend = source.ColorSend.IsSend;

			// ＢＯＸ作成数制限
			V719.Device.UserAuth.Parameter.CUserBoxLimit userBoxNumberLimit = rAuthUserSetting.BoxNumberLimit;
			// Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, with no
			// conversion between them.
			userBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
			userBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
			userBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
			userBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

			// 戻り値
			return dest;
		}

		/// <summary>
		/// [V401]タイプ別カウンタを[V719]タイプ別カウンタに変換します。
		/// </summary>
		/// <param name="source">[V401]タイプ別カウンタ</param>
		/// <param name="dest">[V719]タイプ別カウンタ</param>
		/// <returns>[V719]タイプ別カウンタ</returns>
		public static V719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V401.Device.UserAuth.Parameter.CTypeCounter source, ref V719.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			// This follows the same pattern as the other converters: allocate when the ref is
			// null, copy into that object, and return the same reference.
			if (dest == null)
			{
				dest = new V719.Device.UserAuth.Parameter.CTypeCounter();
			}
			V719.Device.UserAuth.Parameter.CTypeCounter rTypeCounter = dest;
			// カウンタ種別
			rTypeCounter.CounterType = source.CounterType;
			// カウンタ枚数
			rTypeCounter.Count = source.Count;
			// 戻り値
			return dest;
		}

		/// <summary>
		/// [V401]用紙別カウンタを[V719]用紙別カウンタに変換します。
		/// </summary>
		/// <param name="source">[V401]用紙別カウンタ</param>
		/// <param name="dest">[V719]用紙別カウンタ</param>
		/// <returns>[V719]用紙別カウンタ</returns>
		public static V719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V401.Device.UserAuth.Parameter.CSizeCounter source, ref V719.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			// Same allocate-or-reuse pattern as ConvertTypeCounter, for paper counters.
			if (dest == null)
			{
				dest = new V719.Device.UserAuth.Parameter.CSizeCounter();
			}
			V719.Device.UserAuth.Parameter.CSizeCounter rSizeCounter = dest;
			// コードNo.
			rSizeCounter.SizeCode = source.SizeCode;
			// カウンタ枚数
			rSizeCounter.Count = source.Count;
			// 戻り値
			return dest;
		}

		#endregion

	}
}
