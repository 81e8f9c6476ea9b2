// Written from the V79toV55 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV55.UserAuth
{
	/// <summary>
	/// Converts user-authentication records from the V719 objects to the V55 objects. It can either
	/// build a new collection or write over records already held in a destination collection.
	/// </summary>
	public class CUser
	{


		/// <summary>
		/// Builds a new V55 collection with one entry per source item, in source order. Each item
		/// goes to ConvertItem with a null destination, so every result is a newly created record.
		/// A null source item adds a null entry, because ConvertItem returns null for it. An empty
		/// source gives an empty collection.
		/// </summary>
		public static DataObjectV55.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
		{
			// 変換先のコレクションを生成
			DataObjectV55.Device.UserAuth.CUserInfoCollection destinationList = new DataObjectV55.Device.UserAuth.CUserInfoCollection();
			// 変換元の要素を列挙する
			foreach (DataObjectV719.Device.UserAuth.CUserInfo sourceItem in sourceList)
			{
				//  要素を変換する
				// コレクションに要素を追加する。
				destinationList.Add(UserAuth.CUser.ConvertItem(sourceItem, null, oAppOption));
			}
			return destinationList;
		}

		/// <summary>
		/// Updates existing destination records in place and returns the number of source items
		/// converted. The n-th source item flagged Upload, Edit or Delete is written into the n-th
		/// destination record flagged Upload or Edit. Both lists must therefore keep the same
		/// order; such source items beyond the collected slots are not written.
		/// </summary>
		public static int MoveCollection(DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV55.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
		{
			// Holds the destination indexes that can receive data, in ascending order. It grows by
			// one element per match and stays null while nothing has matched.
			int[] arrIntIndex = null;
			int intCntConvert = 0;
			// Counts the source items written so far. It is also the position of the next slot in
			// arrIntIndex and the value returned.
			int intCntSrc = 0;
			int intDestIndex = default(int);
			// Refers to the same collection as destList. The ref parameter is never reassigned, so
			// the caller keeps its own reference.
			DataObjectV55.Device.UserAuth.CUserInfoCollection destinationList = destList;
			// Nothing is converted when intStartIndex is past the last destination index. In
			// that case 0 is returned.
			if (intStartIndex <= destinationList.Count - 1)
			{
				// 処理単位の開始位置から要素数分のループ
				for (intDestIndex = intStartIndex; intDestIndex <= destinationList.Count - 1; intDestIndex++)
				{
					// Only records from intStartIndex to the end are looked at, so earlier records
					// are never changed. Example: with flags [Registered, Other, Registered,
					// Modified, Registered] and intStartIndex 2, the slots are 2, 3 and 4.
					switch (destinationList[intDestIndex].EditFlag)
					{
						case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered:
							System.Array.Resize(ref arrIntIndex, intCntConvert + 1);
							arrIntIndex[intCntConvert] = intDestIndex;
							intCntConvert += 1;
						    break;
						case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified:
							System.Array.Resize(ref arrIntIndex, intCntConvert + 1);
							arrIntIndex[intCntConvert] = intDestIndex;
							intCntConvert += 1;
						    break;
						// A destination record with any other flag is not a target and takes no
						// slot.
						default:
					    break;
					}
				}

				// 処理対象が存在する場合（変換対象が存在する場合に実行）
				if (intCntConvert > 0)
				{
					// 処理単位のインデックスを取得して、変換処理を実行する
					foreach (DataObjectV719.Device.UserAuth.CUserInfo sourceItem in sourceList)
					{
						// Source items flagged Registered, Modified or Deleted each claim the next
						// slot in turn. Items with any other flag are skipped and use no slot.
						// Example: source [Modified, Other, Deleted, Registered] with slots 2, 3,
						// 4 writes into 2, 3 and 4 and returns 3.
						switch (sourceItem.EditFlag)
						{
							case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
							case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
							case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
								// This break leaves only the switch. The loop keeps enumerating,
								// but nothing more is written once every slot is used.
								if (intCntSrc >= intCntConvert) break;
								// The record at the slot is passed as the destination, so its
								// fields are overwritten in place. The return value is not needed.
								ConvertItem(sourceItem, destinationList[arrIntIndex[intCntSrc]], oAppOption);
								intCntSrc += 1;
							    break;
							default:
						    break;
						}
					}

				}
			}
			// This clears only the local alias. The collection and the caller's reference stay as
			// they were.
			destinationList = null;

			// The result is the number of records written, at most the number of slots. It is 0
			// when intStartIndex is past the end, when no destination record qualifies, or when no
			// source item qualifies.
			return intCntSrc;
		}

		/// <summary>
		/// Converts one record. A null source returns null and leaves dest untouched. A null dest
		/// is replaced by a new record; otherwise the given record is updated and returned.
		/// </summary>
		public static DataObjectV55.Device.UserAuth.CUserInfo ConvertItem(DataObjectV719.Device.UserAuth.CUserInfo source, DataObjectV55.Device.UserAuth.CUserInfo dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
		{
			if (source == null)
			{
				return null;
			}

			if (dest == null)
			{
				dest = new DataObjectV55.Device.UserAuth.CUserInfo();
			}

				DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
				// refNull1 is null, so ConvertAuthUserSetting creates a new setting object on
				// every call. dest.AuthUserSetting is therefore replaced even when an existing
				// record is passed in. This step must come first, because the card data and refer
				// settings below are written into that new object.
				dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

				if (source.UserAuthData != null)
				{
						// Card data is copied only when DeviceAuthMethod is exactly "CardAuth", a
						// case-sensitive comparison. Otherwise dest.UserAuthData is left
						// unchanged. The values go into the UserAuthData object dest already
						// holds.
						if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
						{
							dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
							dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
							dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
							dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
							dest.UserAuthData.CardType = source.UserAuthData.CardType;
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
						}
				}

				if (source.AuthCounter != null)
				{
					// A new counter object replaces any counter dest held. When source.AuthCounter
					// is null, dest.AuthCounter is left as it was, and the refer settings and
					// group list below are skipped too.
					dest.AuthCounter = new DataObjectV55.Device.UserAuth.Parameter.CAuthCounter();
						dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
						dest.AuthCounter.UserType = source.AuthCounter.UserType;
						int intCntCnt = 0;

						// CounterList
						dest.AuthCounter.TotalCounterList = new DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection();
						// Each counter list is rebuilt in source order with one new counter per
						// entry. Each source list must be non-null.
						for (intCntCnt = 0; intCntCnt <= source.AuthCounter.TotalCounterList.Count - 1; intCntCnt++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[intCntCnt], ref refNull2));
						}

						// CopyCounterList
						dest.AuthCounter.CopyCounterList = new DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (intCntCnt = 0; intCntCnt <= source.AuthCounter.CopyCounterList.Count - 1; intCntCnt++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[intCntCnt], ref refNull3));
						}

						// PrintCounterList
						dest.AuthCounter.PrintCounterList = new DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (intCntCnt = 0; intCntCnt <= source.AuthCounter.PrintCounterList.Count - 1; intCntCnt++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[intCntCnt], ref refNull4));
						}

						// ScanFaxCounterList
						dest.AuthCounter.ScanFaxCounterList = new DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (intCntCnt = 0; intCntCnt <= source.AuthCounter.ScanFaxCounterList.Count - 1; intCntCnt++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[intCntCnt], ref refNull5));
						}

						// TotalSize
						dest.AuthCounter.TotalSizeCounterList = new DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection();
						for (intCntCnt = 0; intCntCnt <= source.AuthCounter.TotalSizeCounterList.Count - 1; intCntCnt++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[intCntCnt], ref refNull6));
						}
					//IsEnableReferLevel
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
						// The refer level values are copied only inside this AuthCounter branch.
						// Without a source counter they keep whatever the new setting object from
						// ConvertAuthUserSetting holds.
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

					//ReferGroupSetting
						DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup refLic = default(DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup);
						// Appends 20 group entries numbered "1" to "20" as strings, with their
						// other fields left at their defaults. The source's own group settings are
						// not read.
						for (int count_i = 1; count_i <= 20; count_i += +1)
						{
							refLic = new DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup();
							refLic.ReferGroupNo = count_i.ToString();
							dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(refLic);
						}

				}
				// The edit flag is mapped through the V719toV55 GetEditFlag, not cast.
				dest.EditFlag = UnityToUnity.V719toV55.Common.CCommon.GetEditFlag(source.EditFlag);
				// This is copied for every non-null source, whether or not it has a counter.
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

			return dest;
		}

		/// <summary>
		/// A null dest is replaced by a new object, which is stored back through ref and returned.
		/// source is not checked for null, so it and every sub-object read here must exist. Scalar
		/// fields are copied one to one.
		/// </summary>
		public static DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting dest, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
		{

			if (dest == null)
			{
				dest = new DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting();
			}
				dest.AuthNo = source.AuthNo;
				dest.UserType = source.UserType;
				dest.Address = source.Address;

				dest.UserName = source.UserName;

				dest.OverWritePassword = source.OverWritePassword;
				dest.Password = source.Password;

				dest.TargetTrackType = source.TargetTrackType;
				dest.TrackID = source.TrackID;
				dest.TrackName = source.TrackName;

				dest.IconID = source.IconID;

				dest.AccountStop = source.AccountStop;

				// TotalPrint
					// The limit groups below are written into the sub-objects dest already holds,
					// not replaced.
					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

				// BwPrint
					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;

				// ColorPrint
					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;

				// ColorSend
				dest.ColorSend.IsSend = source.ColorSend.IsSend;

				// FunctionLimit
				// >>構造体へ代入
					dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
					dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
					dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
					dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
					dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
					dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
					dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
					dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
					dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
					dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
					dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
					dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
					// Copy, print and print-send limits are passed through
					// ConvertFunctionLimitV719toV55forPrint together with oAppOption. The scan and
					// fax values just below are copied unchanged.
					dest.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitV719toV55forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
					dest.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitV719toV55forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
					dest.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV719toV55forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
					dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
					dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

				// UserBoxLimit
					dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
					dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
					dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
					dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

			// Returns the same object that dest refers to.
			return dest;
		}

		/// <summary>
		/// Copies the counter type and count. A null dest is replaced by a new counter, which is
		/// stored back through ref and also returned.
		/// </summary>
		public static DataObjectV55.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV55.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			if (dest == null)
			{
				dest = new DataObjectV55.Device.UserAuth.Parameter.CTypeCounter();
			}
				dest.CounterType = source.CounterType;
				dest.Count = source.Count;

			return dest;
		}

		/// <summary>
		/// Copies the size code and count into dest, creating dest first when it is null. The
		/// result is stored back through ref and returned.
		/// </summary>
		public static DataObjectV55.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV55.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			if (dest == null)
			{
				dest = new DataObjectV55.Device.UserAuth.Parameter.CSizeCounter();
			}
				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;

			return dest;
		}

	}

}
