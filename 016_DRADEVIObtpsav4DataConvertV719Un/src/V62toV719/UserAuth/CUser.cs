// Written from the V62toV77 copy of this class in DataConvertV77 (019), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719.UserAuth
{
	/// <summary>
	/// Converts V62 UserAuth user records into V719 objects, with their auth settings, card data,
	/// counters and refer-licence groups. CreateCollection builds new items, while MoveCollection
	/// overwrites existing ones. Both pass oAppOption and IsMonochrome through to ConvertItem.
	/// </summary>
	public class CUser
	{
		/////////////////////////////////////////////////////////////////////////
		// 機能：Collectionの生成（新規）
		//
		/////////////////////////////////////////////////////////////////////////
		public static DataObjectV719.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV62.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			// Each source user yields one new V719 item in source order. A null entry becomes a
			// null item, because ConvertItem returns null for it.
			DataObjectV719.Device.UserAuth.CUserInfoCollection oColl = new DataObjectV719.Device.UserAuth.CUserInfoCollection();

			foreach (DataObjectV62.Device.UserAuth.CUserInfo itemV62 in sourceList)
			{
				oColl.Add(ConvertItem(itemV62,  null, oAppOption,  IsMonochrome));
			}

			return oColl;
		}

		///////////////////////////////////////////////////////////////////////////////
		// 機能：Collectionの移動
		//
		///////////////////////////////////////////////////////////////////////////////
		public static int MoveCollection(DataObjectV62.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			// intList holds the indexes of overwritable destination slots. It is grown one element
			// at a time and stays null when none qualify.
			int[] intList = null;
			var intListCount = 0;
			int intResultCount = 0;
			int i = default(int);

				// Nothing is converted and 0 is returned when intStartIndex is past the last
				// index of destList.
				if (intStartIndex <= destList.Count - 1)
				{
					//既存分のコンバート
					for (i = intStartIndex; i <= destList.Count - 1; i++)
					{
						// new item
						switch (destList[i].EditFlag)
						{
							// Only Appended or Modified destination slots are collected. For
							// example, with flags [Modified, Registered, Appended] and start index
							// 1, intList becomes {2}.
							case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
							case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
								System.Array.Resize(ref intList, intListCount + 1);
								intList[intListCount] = i;
								intListCount += 1;
						    break;
						}
					}

					// With no slot to fill, nothing is converted and the result stays 0.
					if (intListCount > 0)
					{
						foreach (DataObjectV62.Device.UserAuth.CUserInfo itemV62 in sourceList)
						{
							switch (itemV62.EditFlag)
							{
								// Registered, Appended and Modified source users are assigned to
								// slots in order. Users with any other flag are skipped and use up
								// no slot.
								case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered:
								case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended:
								case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified:
									// This break exits only the switch, so extra eligible users
									// are passed over and never converted. For example, 1 slot
									// with 3 eligible users still returns 1.
									if (intResultCount >= intListCount) break;
									// The slot's existing object is filled in place, so the return
									// value is not needed.
									ConvertItem(itemV62,  destList[intList[intResultCount]],  oAppOption,  IsMonochrome);
									intResultCount += 1;
							    break;
							}
						}
					}
				}

			// Returns how many destination users were overwritten.
			return intResultCount;
		}

		///////////////////////////////////////////////////////////////////////////////
		// Refer:default
		// 機能：セット
		//
		///////////////////////////////////////////////////////////////////////////////
		public static DataObjectV719.Device.UserAuth.CUserInfo ConvertItem(DataObjectV62.Device.UserAuth.CUserInfo source, DataObjectV719.Device.UserAuth.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{

			// A null source yields null and leaves dest unchanged.
			if (source == null)
			{
				return null;
			}

			if (dest == null)
			{
				dest = new DataObjectV719.Device.UserAuth.CUserInfo();
			}

				// The null ref makes ConvertAuthUserSetting always create a new setting, which
				// replaces dest.AuthUserSetting. The card data written below goes onto this new
				// object.
				DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
				dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting,  ref refNull1, oAppOption,  IsMonochrome);

				if (source.UserAuthData != null)
				{
						// Card data is copied only when DeviceAuthMethod is exactly "CardAuth",
						// compared case-sensitively. Otherwise dest.UserAuthData is left as it
						// was. The write goes into dest.UserAuthData, so that object must already
						// exist on dest.
						if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
						{
							dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
							dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
							dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
							dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
							dest.UserAuthData.CardType = source.UserAuthData.CardType;
							// CardAuthData is taken from source.AuthUserSetting, not from
							// UserAuthData. It is set here because the setting was converted
							// first, one step above.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
						}
				}

				if (source.AuthCounter != null)
				{
					// The counter is rebuilt: each of its five lists gets a new collection holding
					// one freshly allocated converted entry per source entry, in source order.
					dest.AuthCounter = new DataObjectV719.Device.UserAuth.Parameter.CAuthCounter();
						dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
						dest.AuthCounter.UserType = source.AuthCounter.UserType;

						int i = 0;

						dest.AuthCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i],  ref refNull2));
						}

						dest.AuthCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i],  ref refNull3));
						}

						dest.AuthCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i],  ref refNull4));
						}

						dest.AuthCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i],  ref refNull5));
						}

						dest.AuthCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
						for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i],  ref refNull6));
						}
						// The refer level is copied only when source.AuthCounter is non-null,
						// because these lines sit inside that block.
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

						DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup referLicenceGroup = default(DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup);
						// Appends twenty refer groups, numbered "1" through "20", to the group
						// list of the new AuthUserSetting. Only ReferGroupNo is set on each group.
						for (int index = 1; index <= 20; index++)
						{
							referLicenceGroup = new DataObjectV719.Device.UserAuth.Parameter.CUserReferLicenceGroup();
							referLicenceGroup.ReferGroupNo = index.ToString();
							dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referLicenceGroup);
						}
				}

				// The V62 edit flag is mapped to its V719 counterpart.
				dest.EditFlag = DataConvertV719.UnityToUnity.V62toV719.Common.CCommon.GetEditFlag(source.EditFlag);
				// The counter-clear flag is copied as is, whether or not source carried a counter.
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

			return dest;
		}
		/// <summary>
		/// Copies every auth user setting field into dest, creating dest when the ref is null.
		/// Nested objects such as TotalPrint, FunctionLimit and BoxNumberLimit are written into, so
		/// they must already exist on dest, and source must be non-null.
		/// </summary>
		public static DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			if (dest == null)
			{
				dest = new DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting();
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
				//Total Print
					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
				//Bw Print
					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;
				//Color Print
					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;
				//Color Send
				dest.ColorSend.IsSend = source.ColorSend.IsSend;
				//Function Limit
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
					dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
					dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
					// For a color target, the three "2" settings pass through unchanged.
					if (!IsMonochrome)
					{
						dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
					}
					else
					{
						// On a monochrome target, each "BlackOnly" value becomes "All". For
						// example, an EnablePrint2 of "BlackOnly" is stored as "All". Any other
						// value, null included, is copied unchanged.
						if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
						{
							dest.FunctionLimit.EnableCopy2 = "All";
						}
						else
						{
							dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						}
						if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
						{
							dest.FunctionLimit.EnablePrint2 = "All";
						}
						else
						{
							dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						}
						if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
						{
							dest.FunctionLimit.EnablePrintSend2 = "All";
						}
						else
						{
							dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
						}
					}
					// Scan and fax settings are copied without regard to IsMonochrome.
					dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
					dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
				//Box Number Limit
					dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
					dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
					dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
					dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

			return dest;
		}

		/// <summary>
		/// Copies the counter type and count, creating dest when the ref is null. A null source
		/// throws on the first read.
		/// </summary>
		public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV62.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
		{

			if (dest == null)
			{
				dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
			}

				dest.CounterType = source.CounterType;
				dest.Count = source.Count;

			return dest;
		}
		/// <summary>
		/// Copies the size code and count, creating dest when the ref is null. An existing dest is
		/// overwritten in place.
		/// </summary>
		public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV62.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
		{

			if (dest == null)
			{
				dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
			}

				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;

			return dest;
		}


	}
}
