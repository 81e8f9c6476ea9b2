/*
 * Converts user records from V322 data objects into V716 ones, using the same CreateCollection and
 * MoveCollection pattern as the track converter. ConvertItem builds the auth settings through
 * ConvertAuthUserSetting, which uses the app option to decide whether an enabled function becomes
 * "All" or "BlackOnly". It then copies card authentication data except for biometric users,
 * rebuilds the counter lists, and fills the refer level and twenty numbered refer groups. The
 * refer steps read and write dest.AuthUserSetting, so they depend on that setting being present by
 * the time they run.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V322toV716.UserAuth
{
	/// <summary>
	///     CUserInfoをCUserInfoV716に変換
	/// </summary>
	public class CUser
	{
		/// <summary>
		/// CUserListを指定した場合のみ使用
		///		CUserListのCUserにはCUserInfoV322のみしか保持していないため、CUserListを作成して戻す
		/// </summary>
		/// <param name="sourceList"></param>
		/// <param name="oAppOption"></param>
		/// <returns>作成したCUserList</returns>
		public static DataObjectV716.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV322.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
		{
			// One converted entry is added per source entry, in order. A null source entry adds a
			// null.
			DataObjectV716.Device.UserAuth.CUserInfoCollection oCollection = new DataObjectV716.Device.UserAuth.CUserInfoCollection();

			foreach (DataObjectV322.Device.UserAuth.CUserInfo oSource in sourceList)
			{
				// The same oAppOption is handed to every conversion, so all users get the same
				// colour-or-black rule for enabled functions.
				oCollection.Add(CUser.ConvertItem(oSource, null, oAppOption));
			}

			return oCollection;
		}

		/// <summary>
		/// 指定ぶんのみ移動を行う
		/// </summary>
		/// <param name="sourceList"></param>
		/// <param name="destList"></param>
		/// <param name="intStartIndex"></param>
		/// <param name="oAppOption"></param>
		/// <returns>現在のインデックス</returns>
		public static int MoveCollection(DataObjectV322.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV716.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
		{
			// This works the same way as the track version. arrIndex holds the Modified dest
			// indices from intStartIndex onward, intAdd counts them, and intSourceIndex counts
			// converted users and is returned.
			int[] arrIndex = null;
			int intAdd = 0;
			int intSourceIndex = 0;

			do
			{
				// A start past the last dest entry returns 0 without converting.
				if (intStartIndex > (destList.Count - 1))
				{
					// スタートより大きかったら終了
					break;
				}

				// まずDestの中から指定ぶんのIndexを探す
					for (int i = intStartIndex; i <= (destList.Count - 1); i++)
				{
					// Only dest entries flagged Modified are refilled. Every other dest entry
					// keeps its contents.
					switch (destList[i].EditFlag)
					{
						case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified:
							// このIndexを指定ぶんだけ探す
							int[] arrOld = arrIndex;
							// Each match grows the array by one and copies all earlier indices.
							// Example: Modified entries at 1, 3 and 4 give arrIndex {1, 3, 4}.
							arrIndex = new int[intAdd + 1];
							if (arrOld != null)
							{
								Array.Copy(arrOld, arrIndex, Math.Min(intAdd + 1, arrOld.Length));
							}
							arrIndex[intAdd] = i;

							intAdd += 1;
							break;
					}
				}

				// If there are no Modified dest entries from the start index onward, 0 is returned
				// and nothing changes.
				if (intAdd <= 0)
				{
					// 指定分ない
					break;
				}

				// 変換
				foreach (DataObjectV322.Device.UserAuth.CUserInfo oSource in sourceList)
				{
					// Conversion stops as soon as every collected slot has been filled.
					if (intSourceIndex >= intAdd)
					{
						break;
					}
					// Source users with any other flag are skipped without taking a slot.
					switch (oSource.EditFlag)
					{
						case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered:
						case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended:
						case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified:
							// Qualifying source entries fill the modified dest entries in the
							// order they were found; once every modified slot is filled, the
							// move stops.
							CUser.ConvertItem(oSource, destList[arrIndex[intSourceIndex]], oAppOption);
							// If there are fewer qualifying sources than slots, the result is
							// below intAdd and the trailing slots keep their old data.
							intSourceIndex += 1;
							break;
					}
				}
			} while (false);

			return intSourceIndex;
		}

		/// <summary>
		///     CUserInfoをCUserInfoV716に変換を行う
		/// </summary>
		/// <param name="source">変換元</param>
		/// <param name="dest">変換先</param>
		/// <remarks>変換先に値がある場合はその値は破棄される</remarks>
		/// <returns>変換されたCUserInfoV716</returns>
		public static DataObjectV716.Device.UserAuth.CUserInfo ConvertItem(DataObjectV322.Device.UserAuth.CUserInfo source, DataObjectV716.Device.UserAuth.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
		{
			// Null対策
			if (source == null)
			{
				// A null source yields null and leaves any passed dest untouched.
				return null;
			}

			// 変換先のインスタンスの作成と、設定前値の保存
			if (dest == null)
			{
				// A passed-in dest is overwritten in place and is the object returned.
				dest = new DataObjectV716.Device.UserAuth.CUserInfo();
			}

			// 変換
			if (source.AuthUserSetting != null)
			{
				DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting oAuthUserSetting = null;
				// oAuthUserSetting starts null, so ConvertAuthUserSetting builds a new setting
				// that replaces dest's earlier one. If source has no setting, dest keeps whatever
				// it had.
				dest.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref oAuthUserSetting, oAppOption);
			}
			if (source.UserAuthData != null)
			{
				// UserAuthData is taken from dest, not created here, so dest must already hold
				// one; only its fields are overwritten.
				DataObjectV716.Device.UserAuth.Parameter.CUserAuthData UserAuthData = dest.UserAuthData;
				//Biometricの場合、カードを登録されてもカード登録しない
				if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
				{
					// These copies are skipped when the method is "BiometricAuth". In that case
					// dest's auth data and CardAuthData keep whatever they held.
					// dest.AuthUserSetting and source.AuthUserSetting must both be present here.
					UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
					UserAuthData.AuthNo = source.UserAuthData.AuthNo;
					UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
					UserAuthData.AuthData = source.UserAuthData.AuthData;
					UserAuthData.CardType = source.UserAuthData.CardType;
					dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
				}
			}

			if (source.AuthCounter != null)
			{
				// Not null
				dest.AuthCounter = new DataObjectV716.Device.UserAuth.Parameter.CAuthCounter();
				// The counter is always a new object, so counters on a reused dest are replaced.
				// If source has no counter, dest's counter is left as it was.
				DataObjectV716.Device.UserAuth.Parameter.CAuthCounter oCounter = dest.AuthCounter;
				oCounter.AuthNo = source.AuthCounter.AuthNo;
				oCounter.UserType = source.AuthCounter.UserType;

				// TotalCounterList
				int intIndex = 0;
				// Each counter list starts empty and gets one new converted element per source
				// element. The source lists are read without null checks, so each must exist
				// whenever AuthCounter does.
				oCounter.TotalCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (intIndex = 0; intIndex <= (source.AuthCounter.TotalCounterList.Count - 1); intIndex++)
				{
					DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oTypeCounter = null;
					oCounter.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[intIndex], ref oTypeCounter));
				}

				// CopyCounterList
				oCounter.CopyCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
				// An empty source list gives an empty collection, because the bound "<= Count - 1"
				// is the same as "< Count".
				for (intIndex = 0; intIndex <= (source.AuthCounter.CopyCounterList.Count - 1); intIndex++)
				{
					DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oTypeCounter = null;
					oCounter.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[intIndex], ref oTypeCounter));
				}

				// PrintCounterList
				oCounter.PrintCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (intIndex = 0; intIndex <= (source.AuthCounter.PrintCounterList.Count - 1); intIndex++)
				{
					DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oTypeCounter = null;
					oCounter.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[intIndex], ref oTypeCounter));
				}

				// ScanFaxCounterList
				oCounter.ScanFaxCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (intIndex = 0; intIndex <= (source.AuthCounter.ScanFaxCounterList.Count - 1); intIndex++)
				{
					DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oTypeCounter = null;
					oCounter.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intIndex], ref oTypeCounter));
				}

				// TotalSizeCounterList
				oCounter.TotalSizeCounterList = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounterCollection();
				for (intIndex = 0; intIndex <= (source.AuthCounter.TotalSizeCounterList.Count - 1); intIndex++)
				{
					DataObjectV716.Device.UserAuth.Parameter.CSizeCounter oSizeCounter = null;
					// Size counters carry a SizeCode and go through ConvertSizeCounter instead of
					// ConvertTypeCounter.
					oCounter.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intIndex], ref oSizeCounter));
				}
			}

			/// 追加
			/// ReferLevel情報は新規作成
			// ・ReferLevel
			DataObjectV716.Device.UserAuth.Parameter.CUserReferLevelSetting oReferLevel = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
			// Unlike the step above, these lines read source.AuthUserSetting and
			// dest.AuthUserSetting without a null check, so both must be present, along with their
			// refer licence sub-objects.
			oReferLevel.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
			oReferLevel.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
			/// 追加
			/// 権限グループのデフォルト列作成
			DataObjectV716.Device.UserAuth.Parameter.CUserReferGroupSetting oRefer = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
			// This appends twenty groups to ReferGroupList rather than replacing it. A reused dest
			// that already has groups ends up with twenty more.
			for (int i = 1; i <= 20; i++)
			{
				DataObjectV716.Device.UserAuth.Parameter.CUserReferLicenceGroup LicenceGroup = new DataObjectV716.Device.UserAuth.Parameter.CUserReferLicenceGroup();
				// Group numbers are decimal strings: the loop gives "1" up to "20".
				LicenceGroup.ReferGroupNo = i.ToString();
				oRefer.ReferGroupList.Add(LicenceGroup);
			}

			// 個々に変換
			// ・EditFlag
			dest.EditFlag = DataConvertV716.UnityToUnity.V322toV716.Common.CCommon.GetEditFlag(source.EditFlag);

			// ・IsExecuteCounterClear
			dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

			// 変換された値を返す
			return dest;
		}

		/// <summary>
		///     CAuthUserSettingをCAuthUserSettingV716に変換する
		/// </summary>
		/// <param name="source">変換元</param>
		/// <param name="dest">変換先</param>
		/// <returns>変換されたCAuthUserSettingV716</returns>
		public static DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
		{
			// 変換先のインスタンスの作成
			if (dest == null)
			{
				// dest is passed by ref, so a setting created here also reaches the caller's
				// variable.
				dest = new DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting();
			}

			// 個々の変換
			DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting oDest = dest;

			// These fields are copied unchanged. source and each sub-object read below must be
			// non-null.
			oDest.AuthNo = source.AuthNo;
			oDest.UserType = source.UserType;
			oDest.Address = source.Address;
			oDest.UserName = source.UserName;
			oDest.OverWritePassword = source.OverWritePassword;
			oDest.Password = source.Password;
			oDest.TargetTrackType = source.TargetTrackType;
			oDest.TrackID = source.TrackID;
			oDest.TrackName = source.TrackName;

			// The test reads the TrackName just copied, so SynchronizedTrack is "On" exactly when
			// source.TrackName is neither null nor empty.
			if (!System.String.IsNullOrEmpty(oDest.TrackName))
			{
				oDest.SynchronizedTrack = "On";
			}
			else
			{
				oDest.SynchronizedTrack = "Off";
			}

			// ・FunctionLimit
			DataObjectV716.Device.UserAuth.Parameter.CFunctionLimit oFunction = oDest.FunctionLimit;
			// The boolean flags are copied as they are, and the string forms derived below sit
			// beside them.
			oFunction.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
			oFunction.IsEnableScan = source.FunctionLimit.IsEnableScan;
			oFunction.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
			oFunction.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
			oFunction.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
			oFunction.IsEnableBox = source.FunctionLimit.IsEnableBox;
			oFunction.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
			oFunction.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

			// Bulk拡に変更するため
			if (source.FunctionLimit.IsEnablePrint == true)
			{
				// Each enabled function becomes "All" when BulkFunctionConvertTrueIsColor is true
				// and "BlackOnly" otherwise; a disabled one becomes "Off". Example: IsEnablePrint
				// true with the option false gives "BlackOnly". oAppOption is only read inside the
				// enabled branches.
				if (oAppOption.BulkFunctionConvertTrueIsColor == true)
				{
					oFunction.EnablePrint2 = "All";
				}
				else
				{
					oFunction.EnablePrint2 = "BlackOnly";
				}
			}
			else
			{
				oFunction.EnablePrint2 = "Off";
			}

			// PrintSend follows the same three-way rule as Print.
			if (source.FunctionLimit.IsEnablePrintSend == true)
			{
				if (oAppOption.BulkFunctionConvertTrueIsColor == true)
				{
					oFunction.EnablePrintSend2 = "All";
				}
				else
				{
					oFunction.EnablePrintSend2 = "BlackOnly";
				}
			}
			else
			{
				oFunction.EnablePrintSend2 = "Off";
			}

			// Scan follows the same three-way rule.
			if (source.FunctionLimit.IsEnableScan == true)
			{
				if (oAppOption.BulkFunctionConvertTrueIsColor == true)
				{
					oFunction.EnableScan2 = "All";
				}
				else
				{
					oFunction.EnableScan2 = "BlackOnly";
				}
			}
			else
			{
				oFunction.EnableScan2 = "Off";
			}

			// Copy follows the same three-way rule.
			if (source.FunctionLimit.IsEnableCopy == true)
			{
				if (oAppOption.BulkFunctionConvertTrueIsColor == true)
				{
					oFunction.EnableCopy2 = "All";
				}
				else
				{
					oFunction.EnableCopy2 = "BlackOnly";
				}
			}
			else
			{
				oFunction.EnableCopy2 = "Off";
			}

			// FaxSend follows the same three-way rule. Box, manual address input and scan-to-USB
			// only keep their boolean flags.
			if (source.FunctionLimit.IsEnableFaxSend == true)
			{
				if (oAppOption.BulkFunctionConvertTrueIsColor == true)
				{
					oFunction.EnableFaxSend2 = "All";
				}
				else
				{
					oFunction.EnableFaxSend2 = "BlackOnly";
				}
			}
			else
			{
				oFunction.EnableFaxSend2 = "Off";
			}

			// Limitは変換
			// ・TotalPrintLimit
			DataObjectV716.Device.UserAuth.Parameter.CTotalPrint oTotal = oDest.TotalPrint;
			// The limit objects are taken from dest and must already exist; only their values are
			// overwritten.
			oTotal.Limit = source.TotalPrint.Limit;
			oTotal.IsLimitOn = source.TotalPrint.IsLimitOn;

			// ・BwPrint
			DataObjectV716.Device.UserAuth.Parameter.CBwPrint oBw = oDest.BwPrint;
			oBw.IsLimitOn = source.BwPrint.IsLimitOn;
			oBw.IsPrint = source.BwPrint.IsPrint;
			oBw.Limit = source.BwPrint.Limit;

			// ・ColorPrint
			DataObjectV716.Device.UserAuth.Parameter.CColorPrint oColor = oDest.ColorPrint;
			oColor.IsLimitOn = source.ColorPrint.IsLimitOn;
			oColor.IsPrint = source.ColorPrint.IsPrint;
			oColor.Limit = source.ColorPrint.Limit;

			// ・ColorSend
			oDest.ColorSend.IsSend = source.ColorSend.IsSend;

			// ・BoxNumberLimit
			DataObjectV716.Device.UserAuth.Parameter.CUserBoxLimit oBoxLimit = oDest.BoxNumberLimit;
			// The user box limit copies the same four values as the track box limit, but into a
			// CUserBoxLimit.
			oBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
			oBoxLimit.Limit = source.BoxNumberLimit.Limit;
			oBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
			oBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

			// 変換された値を返す
			return dest;
		}

		/// <summary>
		/// CTypeCounterをCTypeCounterV716に変換する
		/// </summary>
		/// <param name="source">転換元</param>
		/// <param name="dest">転換先</param>
		/// <returns>変換結果</returns>
		public static DataObjectV716.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV322.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			// 変換先のインスタンスの作成
			if (dest == null)
			{
				// source must not be null. Only the counter type and count are copied.
				dest = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounter();
			}

			DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oOut = dest;
			oOut.CounterType = source.CounterType;
			oOut.Count = source.Count;

			// The returned object is the same instance the ref parameter now holds.
			return dest;
		}

		/// <summary>
		/// CSizeCounterをCSizeCounterV716に変換する
		/// </summary>
		/// <param name="source">転換元</param>
		/// <param name="dest">転換先</param>
		/// <returns>変換結果</returns>
		public static DataObjectV716.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV322.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			// 変換先のインスタンスの作成
			if (dest == null)
			{
				// source must not be null. Only the size code and count are copied.
				dest = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounter();
			}

			DataObjectV716.Device.UserAuth.Parameter.CSizeCounter oOut = dest;
			oOut.SizeCode = source.SizeCode;
			oOut.Count = source.Count;

			// The returned object is the same instance the ref parameter now holds.
			return dest;
		}
	}
}
