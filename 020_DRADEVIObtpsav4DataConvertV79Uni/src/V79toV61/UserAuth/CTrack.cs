
/*
 * Converts track records from the V79 data objects to the V61 data objects. CreateCollection
 * builds a new list, MoveCollection overwrites destination entries picked by edit flag, and both
 * send each record through ConvertItem. ConvertItem replaces the track setting via
 * ConvertTrackSetting, rebuilds the counter lists with ConvertTypeCounter and ConvertSizeCounter,
 * and maps the edit flag with CCommon.GetEditFlag. The IsMonochrome flag together with the host's
 * CAppOption decides whether "All" print limits become "BlackOnly".
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV61.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV61.Common;
    using C74_UserAuth = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using C74_Param = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using C74_Common = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

	public class CTrack
	{
#region CreateCollection
		/// <summary>
		/// Every source item becomes a new CTrackInfo in source order, and IsMonochrome and
		/// oAppOption are passed unchanged to each conversion.
		/// </summary>
		public static CTrackInfoCollection CreateCollection(C74_UserAuth.CTrackInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			CTrackInfoCollection destList = new CTrackInfoCollection();
			foreach (C74_UserAuth.CTrackInfo item in sourceList)
			{
				destList.Add(ConvertItem(item, null, oAppOption, IsMonochrome));
			}
			return (destList);
		}
#endregion

#region MoveCollection
		public static int MoveCollection(C74_UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			// Holds the destination indexes that may be overwritten, grown by one slot per match
			// through Array.Resize. intLoopCount1 counts these slots and intLoopCount2 counts the
			// writes.
			int[] intIndex1 = null;
			int intLoopCount1 = 0;
			int intLoopCount2 = 0;

			// Nothing is written and 0 is returned when intStartIndex is past the last index.
			if (intStartIndex > destList.Count - 1) // 前頭カーソルが、件数を超えていたら、処理不要
			{
				return intLoopCount2;
			}

				// Here the writable slots are entries flagged Appended or Deleted, unlike the user
				// conversion, which picks Modified or Deleted.
				for (int i = intStartIndex; i <= destList.Count - 1; i++)
				{
					switch (destList[i].EditFlag)
					{
						case CEnumDefine.EEditFlag.Appended:
						case CEnumDefine.EEditFlag.Deleted:
							System.Array.Resize(ref intIndex1, intLoopCount1 + 1);
							intIndex1[intLoopCount1] = i;
							intLoopCount1 += 1;
					    break;
					}
				}

				if (intLoopCount1 > 0)
				{
					foreach (C74_UserAuth.CTrackInfo item in sourceList)
					{
						// Source items flagged Deleted, Registered or Modified qualify and are
						// taken in list order; each one fills the next recorded slot.
						switch (item.EditFlag)
						{
							case C74_Common.CEnumDefine.EEditFlag.Deleted:
							case C74_Common.CEnumDefine.EEditFlag.Registered:
							case C74_Common.CEnumDefine.EEditFlag.Modified:
								// This break leaves only the switch, so once every slot is filled
								// the foreach keeps running over the remaining items without
								// writing any of them.
								if (intLoopCount2 >= intLoopCount1) break;
								// The destination object is updated in place, so ConvertItem's
								// return value is not needed.
								ConvertItem(item, destList[intIndex1[intLoopCount2]], oAppOption, IsMonochrome);
								intLoopCount2 += 1;
						    break;
						}
					}
				}

			// Example: a dest of 4 with intStartIndex 2, dest(2) Appended and dest(3) Registered,
			// gives slots {2}. Source flags Appended, Modified, Deleted then write the Modified
			// item into dest(2), skip the others, and return 1.
			return (intLoopCount2);
		}
#endregion

#region ConvertItem
		/// <summary>
		/// 集計単位 オブジェクト変換
		/// </summary>
		/// <param name="source">変換元オブジェクト[74]</param>
		/// <param name="dest">変換先オブジェクト[61]</param>
		/// <param name="oAppOption">アプリオプション</param>
		/// <param name="IsMonochrome">モノクロ機かどうか</param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static CTrackInfo ConvertItem(C74_UserAuth.CTrackInfo source, CTrackInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			// A null source returns null and leaves any supplied dest unchanged.
			if (source == null)
			{
				return null;
			}
			if (dest == null)
			{
				dest = new CTrackInfo();
			}
			// TrackSetting is always a new object, which replaces any setting dest already had.
				// *** TrackSetting ***
				DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
				// source.TrackSetting is read without a null check, so it must be present.
				dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);
				// *** TrackCounter ***
				if (source.TrackCounter != null)
				{
					// When source.TrackCounter is null, dest keeps whatever TrackCounter it had;
					// otherwise the counter and all five lists are rebuilt from the source.
					dest.TrackCounter = new CTrackCounter();
						dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
						dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

						int i = 0;

						// *** TotalCounterList ***
						dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
						// Each loop reads the source list's Count, so every list on a present
						// source TrackCounter must be non-null.
						for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
						}
						// *** CopyCounterList ***
						dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
						}
						// *** PrintCounterList ***
						dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
						}
						// *** ScanFaxCounterList ***
						dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
						}
						// *** TotalSizeCounterList ***
						dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
						for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
						}
				}
				// *** EditFlag ***
				dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
				// *** IsExecuteCounterClear ***
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
			return (dest);
		}

		/// <summary>
		/// Fills dest from source, allocating it when null and returning it through ref. Nested
		/// objects such as TotalPrint and FunctionLimit are written into, not replaced.
		/// </summary>
		public static CTrackSetting ConvertTrackSetting(C74_Param.CTrackSetting source, ref CTrackSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			if (dest == null)
			{
				dest = new CTrackSetting();
			}
				dest.TrackID = source.TrackID;
				dest.TrackType = source.TrackType;
				dest.TrackName = source.TrackName;
				dest.TrackInfo = source.TrackInfo;
				dest.EnableTrackPassword = source.EnableTrackPassword;
				dest.TrackPassword = source.TrackPassword;
				dest.AccountStop = source.AccountStop;

					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;

					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;
				dest.ColorSend.IsSend = source.ColorSend.IsSend;

					dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
					dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
					dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
					dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

					dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
					dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
					dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
					dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
					dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
					dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
					dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
					dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
					dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

					// 一括設定機能で設定変換設定を無効としている場合
					if (IsMonochrome == true && oAppOption.BulkFunctionConvertTrueIsColor == false)
					{
						// Example: with IsMonochrome true and the option off, EnableCopy2 "All"
						// becomes "BlackOnly" while "Off" passes through. The comparison is exact,
						// so any other spelling is copied unchanged.
						if ((source.FunctionLimit.EnableCopy2 == "All"))
						{
							dest.FunctionLimit.EnableCopy2 = "BlackOnly";
						}
						else
						{
							dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						}

						if ((source.FunctionLimit.EnablePrint2 == "All"))
						{
							dest.FunctionLimit.EnablePrint2 = "BlackOnly";
						}
						else
						{
							dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						}

						if ((source.FunctionLimit.EnablePrintSend2 == "All"))
						{
							dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
						}
						else
						{
							dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
						}
					}
					else
					{
						// When IsMonochrome is false or BulkFunctionConvertTrueIsColor is set, all
						// three limits are copied unchanged, "All" included.
						dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
					}

					dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
					dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
			return (dest);
		}

		/// <summary>
		/// 機能毎のカウンタ情報 ｵﾌﾞｼﾞｪｸﾄ変換
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static CTypeCounter ConvertTypeCounter(C74_Param.CTypeCounter source, ref CTypeCounter dest)
		{
			// dest is created when null and handed back through ref. ConvertItem passes a fresh
			// null every time, so each list entry is a new object, and source must be non-null.
			if (dest == null)
			{
				dest = new CTypeCounter();
			}
				dest.CounterType = source.CounterType;
				dest.Count = source.Count;
			return dest;
		}

		/// <summary>
		/// 用紙サイズ毎のカウンタ情報 ｵﾌﾞｼﾞｪｸﾄ変換
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static CSizeCounter ConvertSizeCounter(C74_Param.CSizeCounter source, ref CSizeCounter dest)
		{
			// Follows the same pattern as ConvertTypeCounter: it allocates when dest is null, then
			// copies the size code and count.
			if (dest == null)
			{
				dest = new CSizeCounter();
			}
				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;
			return dest;
		}

#endregion
	}
}
