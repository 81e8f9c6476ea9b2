/*
 * Converts V40 user authentication records into V727 ones. CreateCollection builds a new
 * collection by converting every source record. MoveCollection instead overwrites existing
 * destination records in place: it pairs destination entries flagged Appended or Modified with
 * source entries flagged Registered or Deleted, in order. ConvertItem does the per-record work. It
 * calls ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter, and it uses the
 * application option's color flag to derive the string-valued function limits.
 */
using System;
using System.Linq;

using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV727.UserAuth
{
	/// <summary>
	/// ユーザー認証管理設定の、V40からV4へのデータコンバートを実施するクラスです。
	/// </summary>
	public class CUser
	{
		/// <summary>
		/// ユーザー認証管理設定に対し、V40からV4へのデータコンバートを実施します。
		/// </summary>
		/// <param name="sourceList">元データ</param>
		/// <param name="oAppOption">アプリケーション依存フラグ</param>
		/// <returns>V4で使用するユーザー認証管理設定コレクション</returns>
		public static CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption )
		{
			// Create the new typed collection.
			CUserInfoCollection newTypedCollection = new CUserInfoCollection();

			// Perform translation from the source collection to the new collection.
			foreach (DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo item in sourceList)
			{
				// A null dest makes ConvertItem create a new record. A null source item returns
				// null, and that null is added as an entry.
				newTypedCollection.Add(CUser.ConvertItem(item, null , oAppOption));
			}
			return newTypedCollection;
		}

		/// <summary>
		/// ユーザー認証管理設定に対し、V40からV4へのデータコンバートを実施します。
		/// </summary>
		/// <param name="sourceList">元データ</param>
		/// <param name="destList">先データ</param>
		/// <param name="intStartIndex">入替対象位置</param>
		/// <param name="oAppOption">アプリケーション依存フラグ</param>
		/// <returns>入替件数</returns>
		/// <remarks>対象データは、編集フラグが変更と追加</remarks>
		public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, 
			CAppOption oAppOption)
		{
			// Holds the destination positions to overwrite. The array grows by one for each match.
			int[] arrIndex = null;

			int intCount = 0;
			int intLoopCount = 0;

			int i;

			CUserInfoCollection uiDestList = destList;

			// 入替開始位置が入替対象データより内側にあるかチェック。
			if (intStartIndex <= uiDestList.Count - 1)
			{
				// 入替対象位置を取得する
				for (i = intStartIndex; i <= uiDestList.Count - 1; i++)
				{
					// Only entries flagged Appended or Modified are collected; all others are
					// skipped. For example, with a start index of 0 and matches at positions 2 and
					// 5, arrIndex becomes {2,5} and intCount becomes 2.
					switch (uiDestList[i].EditFlag)
					{
						case DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended:
						case DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified:
							// The array is copied into a new one that is one element longer before
							// the new position is stored.
							int[] oldArray = arrIndex;
							arrIndex = new int[intCount + 1];
							if ( oldArray != null )
							{
								Array.Copy(oldArray, arrIndex, Math.Min(intCount + 1, oldArray.Length));
							}
							arrIndex[intCount] = i;
							intCount = intCount + 1;
							break;
					}
				}

				// 入替対象が存在する場合
				if (intCount > 0)
				{
					// 入替対象件数分ループ
					foreach (DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo item in sourceList)
					{
						// The loop stops once every collected position has been filled. Extra
						// eligible source records are ignored. If there are fewer eligible source
						// records than positions, the trailing positions keep their old content.
						if (intLoopCount >= intCount) break;
						switch (item.EditFlag)
						{
							case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered:
							case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted:
								// 入替を行う
								CUser.ConvertItem(item, uiDestList[arrIndex[intLoopCount]] , oAppOption);
								intLoopCount = intLoopCount + 1;
								break;
							default:
								break;
						}
					}
				}
			}
			// Returns the number of records overwritten. It is 0 when the start index is past the
			// end or no destination entry qualifies.
			return intLoopCount;
		}

		/// <summary>
		/// ユーザー認証管理設定に対し、V40からV4へのデータコンバートを実施します。
		/// </summary>
		/// <remarks>データを1レコードだけ変換する場合は、destにnullを指定してください。
		/// （CollectionBaseから取得した後、キャストすると、Setに通知してくれないので、下記のような実装にしています）
		/// </remarks>
		/// <param name="source">V40元データ</param>
		/// <param name="dest">上記の件を参照お願いします</param>
		/// <param name="oAppOption">アプリケーション依存フラグ</param>
		/// <returns>変換後データ</returns>
		public static CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo source,
			CUserInfo dest,
			CAppOption oAppOption )
		{
			// A null source returns null and leaves dest untouched.
			if (source == null)
			{
				return null;
			}

			if (dest == null)
			{
				dest = new CUserInfo();
			}

			// authUserset starts as null, so ConvertAuthUserSetting builds a new setting and
			// dest.AuthUserSetting is replaced, even when an existing dest is reused.
			DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthUserSetting authUserset = null;

			if (source.AuthUserSetting != null)
			{
				dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref authUserset , oAppOption);
			}
			if (source.UserAuthData != null)
			{
				// The auth data is written into the UserAuthData object that dest already holds.
				CUserAuthData userAuthData = dest.UserAuthData;

				// Records whose method is "BiometricAuth" keep dest's existing auth data and card
				// data. Other methods copy them, and also copy CardAuthData, which requires both
				// AuthUserSetting objects to be non-null.
				if ( source.UserAuthData.DeviceAuthMethod != "BiometricAuth" )
				{
					userAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
					userAuthData.AuthNo = source.UserAuthData.AuthNo;
					userAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
					userAuthData.AuthData = source.UserAuthData.AuthData;
					userAuthData.CardType = source.UserAuthData.CardType;
					dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
				}
			}
			if (source.AuthCounter != null)
			{
				// A new counter object is created and each list is rebuilt, so counters previously
				// on dest are dropped. Each entry is converted into a new object by passing a null
				// ref.
				dest.AuthCounter = new CAuthCounter();

				CAuthCounter authCounter = dest.AuthCounter;
				authCounter.AuthNo = source.AuthCounter.AuthNo;
				authCounter.UserType = source.AuthCounter.UserType;

				int i = 0;

				//list conversion
				authCounter.TotalCounterList = new CTypeCounterCollection();

				for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
				{
					CTypeCounter dtlTemp = null;
					authCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref dtlTemp));
				}

				authCounter.CopyCounterList = new CTypeCounterCollection();

				for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
				{
					CTypeCounter dtlTemp = null;
					authCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref dtlTemp));
				}

				authCounter.PrintCounterList = new CTypeCounterCollection();

				for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
				{
					CTypeCounter dtlTemp = null;
					authCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref dtlTemp));
				}

				authCounter.ScanFaxCounterList = new CTypeCounterCollection();

				for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
				{
					CTypeCounter dtlTemp = null;
					authCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref dtlTemp));
				}

				authCounter.TotalSizeCounterList = new CSizeCounterCollection();

				for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
				{
					CSizeCounter dtlTemp = null;
					authCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref dtlTemp));
				}
			}

			// This code runs whatever the null checks above found, so source.AuthUserSetting and
			// its ReferLicence chain must be non-null here.
			CUserReferLevelSetting tempReferLevel = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
			tempReferLevel.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
			tempReferLevel.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

			CUserReferGroupSetting dtlReferSetting;
			dtlReferSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
			// Groups numbered "1" through "20" are appended to dest's existing list with only the
			// number set. Nothing is copied from the source groups, and each call appends another
			// twenty entries.
			for (int i = 1; i <= 20; i++)
			{
				CUserReferLicenceGroup dtlRefLicGrp = new CUserReferLicenceGroup();
				dtlRefLicGrp.ReferGroupNo = i.ToString();
				dtlReferSetting.ReferGroupList.Add(dtlRefLicGrp);
			}

			// Unknown source flags become Deleted through CCommon.GetEditFlag.
			dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV727.Common.CCommon.GetEditFlag(source.EditFlag);
			//カウンタクリア実行フラグ 
			dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

			return dest;
		}

		/// <summary>
		/// ユーザー認証管理、ユーザー認証設定に対し、V40からV4へのデータコンバートを実施します。
		/// </summary>
		/// <param name="source">V40元データ</param>
		/// <param name="dest">V4格納先</param>
		/// <param name="oAppOption">アプリケーション依存フラグ</param>
		/// <returns>変換後</returns>
		public static CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting source,
			ref CAuthUserSetting dest,
			CAppOption oAppOption )
		{
			// A null dest is created here, and it comes back to the caller through the ref
			// parameter.
			if (dest == null)
			{
				dest = new CAuthUserSetting();
			}

			CAuthUserSetting destResult = dest;

			// The identity and tracking fields are copied as they are. SynchronizedTrack is then
			// derived from whether TrackName is empty.
			destResult.AuthNo = source.AuthNo;
			destResult.UserType = source.UserType;
			destResult.Address = source.Address;
			destResult.UserName = source.UserName;
			destResult.OverWritePassword = source.OverWritePassword;
			destResult.Password = source.Password;
			destResult.TargetTrackType = source.TargetTrackType;
			destResult.TrackID = source.TrackID;
			destResult.TrackName = source.TrackName;
			destResult.IconID = source.IconID;

			//トラックネームチェック
			if (!string.IsNullOrEmpty(destResult.TrackName))
			{
				//空白じゃない場合、SynchronizedTrack=Onとなる
				destResult.SynchronizedTrack = "On";
			}
			else
			{
				//空白の場合、SynchronizedTrack=Offとなる
				destResult.SynchronizedTrack = "Off";
			}
			// The eight boolean function limits are copied into dest's existing FunctionLimit
			// object before the string-valued limits are derived from them.
			CFunctionLimit limit = destResult.FunctionLimit;
			limit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
			limit.IsEnableScan = source.FunctionLimit.IsEnableScan;
			limit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
			limit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
			limit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
			limit.IsEnableBox = source.FunctionLimit.IsEnableBox;
			limit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
			limit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

			// Print, print-send, scan, copy and fax-send share one mapping: disabled gives "Off";
			// enabled with BulkFunctionConvertTrueIsColor gives "All"; enabled otherwise gives
			// "BlackOnly". For example, copy enabled with the option false gives "BlackOnly".
			// oAppOption is read only when a flag is true.
			if (source.FunctionLimit.IsEnablePrint == true)
			{
                if (true == oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    limit.EnablePrint2 = "All";
                }
                else
                {
                    limit.EnablePrint2 = "BlackOnly";
                }
			}
			else
			{
				limit.EnablePrint2 = "Off";
			}

			if (source.FunctionLimit.IsEnablePrintSend == true)
			{
                if (true == oAppOption.BulkFunctionConvertTrueIsColor)
                {
				    limit.EnablePrintSend2 = "All";
                }
                else
                {
                    limit.EnablePrintSend2 = "BlackOnly";
                }
			}
			else
			{
				limit.EnablePrintSend2 = "Off";
			}

			if (source.FunctionLimit.IsEnableScan == true)
			{
                if (true == oAppOption.BulkFunctionConvertTrueIsColor)
                {
				    limit.EnableScan2 = "All";
                }
                else
                {
                    limit.EnableScan2 = "BlackOnly";
                }
			}
			else
			{
				limit.EnableScan2 = "Off";
			}

			if (source.FunctionLimit.IsEnableCopy == true)
			{
                if (true == oAppOption.BulkFunctionConvertTrueIsColor)
                {
				    limit.EnableCopy2 = "All";
                }
                else
                {
                    limit.EnableCopy2 = "BlackOnly";
                }
			}
			else
			{
				limit.EnableCopy2 = "Off";
			}

			if (source.FunctionLimit.IsEnableFaxSend == true)
			{
                if (true == oAppOption.BulkFunctionConvertTrueIsColor)
                {
				    limit.EnableFaxSend2 = "All";
                }
                else
                {
                    limit.EnableFaxSend2 = "BlackOnly";
                }
			}
			else
			{
				limit.EnableFaxSend2 = "Off";
			}

			// The total print limit and its on flag are copied into dest's existing TotalPrint
			// object.
			CTotalPrint tPrint = destResult.TotalPrint;
			tPrint.Limit = source.TotalPrint.Limit;
			tPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

			
            // The black-and-white and color print limits each copy the limit-on flag, the print
            // flag and the limit value.
            CBwPrint bwprintLimit = destResult.BwPrint;
            bwprintLimit.IsLimitOn = source.BwPrint.IsLimitOn;
            bwprintLimit.IsPrint = source.BwPrint.IsPrint;
            bwprintLimit.Limit = source.BwPrint.Limit;
            
            CColorPrint cprintLimit = destResult.ColorPrint;
            cprintLimit.IsLimitOn = source.ColorPrint.IsLimitOn;
            cprintLimit.IsPrint = source.ColorPrint.IsPrint;
            cprintLimit.Limit = source.ColorPrint.Limit;

            // Only the send flag is carried over for color send.
            CColorSend colorSendLimit = destResult.ColorSend;
            colorSendLimit.IsSend = source.ColorSend.IsSend;
			
			// Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied from the
			// source box limit.
			CUserBoxLimit bxLimit = destResult.BoxNumberLimit;
			bxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
			bxLimit.Limit = source.BoxNumberLimit.Limit;
			bxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
			bxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

			return dest;
		}

		/// <summary>
		/// ユーザー認証管理、印刷回数データをV40から、V4へのデータ変換を行います
		/// </summary>
		/// <param name="source">V40元データ</param>
		/// <param name="dest">V4格納先</param>
		/// <returns>変換先データ</returns>
		public static CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter source,
			ref CTypeCounter dest)
		{
			// A null dest is created here. ConvertItem always passes null, so each counter entry
			// becomes a new object.
			if (dest == null)
			{
				dest = new CTypeCounter();
			}

			CTypeCounter destResult = dest;

			// Only the counter type and the count are copied.
			destResult.CounterType = source.CounterType;
			destResult.Count = source.Count;

			return dest;
		}

		/// <summary>
		/// ユーザー認証管理、印刷枚数データをV40から、V4へのデータ変換を行います
		/// </summary>
		/// <param name="source">V40元データ</param>
		/// <param name="dest">V4格納先</param>
		/// <returns>変換先データ</returns>
		public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter source,
			ref CSizeCounter dest)
		{
			// The same create-when-null rule applies as for type counters. Only the size code and
			// the count are copied.
			if (dest == null)
			{
				dest = new DataObjectV727.Device.UserAuth.Parameter.CSizeCounter();
			}

			CSizeCounter destResult = dest;

			destResult.SizeCode = source.SizeCode;
			destResult.Count = source.Count;

			return dest;
		}

	}
}
