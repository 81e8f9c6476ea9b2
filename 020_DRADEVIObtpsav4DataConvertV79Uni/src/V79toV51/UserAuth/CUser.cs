

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV51.UserAuth
{
    using plugin_interface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using device_v51 = DRADEVIO.bt.psa.v4.DataObjectV51.Device;
    using device_v79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device;

#region User
	/// <summary>
	/// Class for converting UserInfo
	/// </summary>
	/// <remarks></remarks>
	public class CUser
	{

		/// <summary>
		/// Create UserInfo collection
		/// </summary>
		/// <param name="sourceList">UserInfo collection of source</param>
		/// <param name="oAppOption">Application option</param>
		/// <returns>destination data</returns>
		/// <remarks></remarks>
		public static device_v51.UserAuth.CUserInfoCollection CreateCollection(device_v79.UserAuth.CUserInfoCollection sourceList, plugin_interface.AppOption.CAppOption oAppOption)
		{
			device_v51.UserAuth.CUserInfoCollection ret = new device_v51.UserAuth.CUserInfoCollection();

			foreach (device_v79.UserAuth.CUserInfo userV74 in sourceList)
			{
				// Each item is converted into a new destination object; no existing data is
				// reused.
				ret.Add(ConvertItem(userV74, null, oAppOption));
			}

			return ret;
		}

		/// <summary>
		/// Move changed items of sourceV74 to sourceV51
		/// currently and hereafter, only the edited items must be appeared in the response data, since &lt;Users&gt; as the txnResponseDeviceData.xsd, therefore this method is never called
		/// </summary>
		/// <param name="sourceList">source data</param>
		/// <param name="destList">destination data</param>
		/// <param name="intStartIndex">start index of source</param>
		/// <param name="oAppOption">Application option</param>
		/// <returns>Number of item. This value is equal to 0 when no value is converted.</returns>
		/// <remarks></remarks>
		public static int MoveCollection(device_v79.UserAuth.CUserInfoCollection sourceList, ref device_v51.UserAuth.CUserInfoCollection destList, int intStartIndex, plugin_interface.AppOption.CAppOption oAppOption)
		{
			int j = 0;
			int[] index = null;
			int indexIndex = 0;
			int i = 0;

			// Pairs items by order, not by key. Each destination item from intStartIndex flagged
			// update or delete is collected, then the j-th source item flagged none, add or update
			// is written into the j-th collected item. For example, flags at 2 and 5 give index
			// {2, 5}, so the first two qualifying source items go to items 2 and 5.
				//Get index of destination to be changed.
				if ((intStartIndex <= destList.Count - 1))
				{
					for (i = intStartIndex; i <= destList.Count - 1; i++)
					{
						switch (destList[i].EditFlag)
						{
							case device_v51.Common.CEnumDefine.EEditFlag.Modified:
								// The index array grows by one slot for each flagged item.
								System.Array.Resize(ref index, indexIndex + 1);
								index[indexIndex] = i;
								indexIndex += 1;
						    break;
						}
					}

					//---update/delete change the Item
					if ((indexIndex > 0))
					{
						foreach (device_v79.UserAuth.CUserInfo userV74 in sourceList)
						{
							switch (userV74.EditFlag)
							{
								case device_v79.Common.CEnumDefine.EEditFlag.Modified:
									if (j >= indexIndex) break;
									ConvertItem(userV74, destList[index[j]], oAppOption);
									j += 1;
							    break;
							}
						}

					}

				}

			// Counts the source items converted. When the range check fails or no destination item
			// is flagged, no conversion happens and this is 0.
			return (j);
		}

		/// <summary>
		/// Convert UserInfo
		/// </summary>
		/// <param name="source">source data</param>
		/// <param name="dest">destination data</param>
		/// <param name="oAppOption">application option</param>
		/// <returns>destination data</returns>
		/// <remarks></remarks>
		public static device_v51.UserAuth.CUserInfo ConvertItem(device_v79.UserAuth.CUserInfo source, device_v51.UserAuth.CUserInfo dest, plugin_interface.AppOption.CAppOption oAppOption)
		{
			// A Nothing source gives Nothing. CreateCollection adds that Nothing as an entry, so
			// the result has as many entries as the source.
			if (source == null)
			{
				return null;
			}

			if (dest == null)
			{
				dest = new device_v51.UserAuth.CUserInfo();
			}

				// A fresh setting object is built on every call (Nothing is passed), replacing any
				// setting the destination already had. The card data and refer level written below
				// go into this new object, so they must come after this line or they would be
				// lost.
				DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
				dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
				if (source.UserAuthData != null)
				{
						// Only card authentication data is carried over. For any other method,
						// UserAuthData keeps what the destination already had.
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
					dest.AuthCounter = new device_v51.UserAuth.Parameter.CAuthCounter();
						dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
						dest.AuthCounter.UserType = source.AuthCounter.UserType;
						int j = 0;

						// Each counter list is rebuilt from scratch, so an empty source list
						// yields an empty collection. The source lists must not be Nothing.
						dest.AuthCounter.TotalCounterList = new device_v51.UserAuth.Parameter.CTypeCounterCollection();
						for (j = 0; j <= (source.AuthCounter.TotalCounterList.Count - 1); j++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[j], ref refNull2));
						}

						dest.AuthCounter.CopyCounterList = new device_v51.UserAuth.Parameter.CTypeCounterCollection();
						for (j = 0; j <= (source.AuthCounter.CopyCounterList.Count - 1); j++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[j], ref refNull3));
						}

						dest.AuthCounter.PrintCounterList = new device_v51.UserAuth.Parameter.CTypeCounterCollection();
						for (j = 0; j <= (source.AuthCounter.PrintCounterList.Count - 1); j++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[j], ref refNull4));
						}

						dest.AuthCounter.ScanFaxCounterList = new device_v51.UserAuth.Parameter.CTypeCounterCollection();
						for (j = 0; j <= (source.AuthCounter.ScanFaxCounterList.Count - 1); j++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[j], ref refNull5));
						}

						dest.AuthCounter.TotalSizeCounterList = new device_v51.UserAuth.Parameter.CSizeCounterCollection();
						for (j = 0; j <= (source.AuthCounter.TotalSizeCounterList.Count - 1); j++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[j], ref refNull6));
						}

					//---set of Refer Level / Refer Group

					//---set refer level
						// Refer settings are copied only when the source has an AuthCounter.
						// Otherwise they stay as the new setting object created them.
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

					//---set refer group (20 numbers)
						// Adds groups numbered "1" to "20" as strings. Apart from the number, each
						// group keeps its defaults.
						for (int i = 1; i <= 20; i++)
						{
							device_v51.UserAuth.Parameter.CUserReferLicenceGroup refgroup = new device_v51.UserAuth.Parameter.CUserReferLicenceGroup();
							refgroup.ReferGroupNo = i.ToString();
							dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(refgroup);
						}


				}

				// Edit flags belong to different enums in each version, so they are mapped rather
				// than cast.
				dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


			return dest;
		}

		/// <summary>
		/// Convert AuthUserSetting
		/// </summary>
		/// <param name="source">source data</param>
		/// <param name="dest">destination data</param>
		/// <param name="oAppOption">application option</param>
		/// <returns>destination data</returns>
		/// <remarks></remarks>
		public static device_v51.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(device_v79.UserAuth.Parameter.CAuthUserSetting source, ref device_v51.UserAuth.Parameter.CAuthUserSetting dest, plugin_interface.AppOption.CAppOption oAppOption)
		{
			// dest is ByRef, so a setting created here is also handed back through the caller's
			// variable. Source and each of its sub-settings are read without a check and must not
			// be Nothing.
			if (dest == null)
			{
				dest = new device_v51.UserAuth.Parameter.CAuthUserSetting();
			}


				//---Basic Authentication information
				dest.AuthNo = source.AuthNo;
				dest.UserType = source.UserType;

				//---address information
				dest.Address = source.Address;

				//---user name
				dest.UserName = source.UserName;

				//---password
				dest.OverWritePassword = source.OverWritePassword;
				dest.Password = source.Password;

				//---Target Track ID / Track Name
				dest.TargetTrackType = source.TargetTrackType;
				dest.TrackID = source.TrackID;
				dest.TrackName = source.TrackName;

				dest.IconID = source.IconID;
				dest.AccountStop = source.AccountStop;

					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

				//---set Black Print
					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;

				//---set Full Color Print
					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;

				//---set Full Color Send
				dest.ColorSend.IsSend = source.ColorSend.IsSend;

				//---set Function Limit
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

					// Only the print-related limits are converted using the application option.
					// Scan2 and FaxSend2 are copied unchanged.
					dest.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitV79toV51forPrint(source.FunctionLimit.EnableCopy2, oAppOption);
					dest.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitV79toV51forPrint(source.FunctionLimit.EnablePrint2, oAppOption);
					dest.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV79toV51forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption);
					//Scan2
					dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
					//FaxSend2
					dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;


				//---some setting is FULL ACCESS
				dest.ColorSend.IsSend = true;
				dest.ColorPrint.IsPrint = true;
				dest.BwPrint.IsPrint = true;

				//---set User Box Limit
					dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
					dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
					dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
					dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;


			return dest;
		}

		/// <summary>
		/// Convert TypeCounter
		/// </summary>
		/// <param name="source">source data</param>
		/// <param name="dest">destination data</param>
		/// <returns>destination data</returns>
		/// <remarks></remarks>
		public static device_v51.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(device_v79.UserAuth.Parameter.CTypeCounter source, ref device_v51.UserAuth.Parameter.CTypeCounter dest)
		{
			// dest is ByRef, so a counter created here also replaces the caller's Nothing.
			if (dest == null)
			{
				dest = new device_v51.UserAuth.Parameter.CTypeCounter();
			}

				dest.CounterType = source.CounterType;
				dest.Count = source.Count;

			return dest;
		}

		/// <summary>
		/// Convert SizeCounter
		/// </summary>
		/// <param name="source">source data</param>
		/// <param name="dest">destination data</param>
		/// <returns>destination data</returns>
		/// <remarks></remarks>
		public static device_v51.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(device_v79.UserAuth.Parameter.CSizeCounter source, ref device_v51.UserAuth.Parameter.CSizeCounter dest)
		{
			// dest is ByRef, so a counter created here also replaces the caller's Nothing.
			if (dest == null)
			{
				dest = new device_v51.UserAuth.Parameter.CSizeCounter();
			}

				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;

			return dest;
		}

	}

#endregion // User


}
