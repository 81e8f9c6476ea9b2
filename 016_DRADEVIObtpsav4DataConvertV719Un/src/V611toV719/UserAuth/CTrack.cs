// Written from the V611toV79 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V611toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V611toV719.Common;
    using CTrackInfoV611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo;
    using CTrackInfoV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo;
    using CTrackInfoCollectionV611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection;
    using CTrackInfoCollectionV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection;
    using CTrackSettingV611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting;
    using CTrackSettingV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting;
    using EEditFlagV611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag;
    using EEditFlagV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag;

	/// <summary>
	/// CTrackからCTrackへの変換を行う処理を記述します。
	/// </summary>
	public class CTrack
	{
		/// <summary>
		/// CTrackInfoCollection(V6.11)からCTrackInfoCollection(V7.4)への変換を行います。
		/// </summary>
		/// <param name="sourceList">変換元クラス。</param>
		/// <param name="IsMonochrome">管理モード。</param>
		/// <returns>変換後クラス。</returns>
		public static CTrackInfoCollectionV719 CreateCollection(CTrackInfoCollectionV611 sourceList, bool IsMonochrome)
		{
			// Builds a new target list with one entry per source entry, in source order; a null
			// source entry becomes a null target entry because ConvertItem returns null for it.
			CTrackInfoCollectionV719 dest = new CTrackInfoCollectionV719();

			foreach (CTrackInfoV611 sourceItem in sourceList)
			{
				// Passing null as the target makes ConvertItem allocate a new V7.19 object for
				// every entry.
				dest.Add(ConvertItem(sourceItem, null, IsMonochrome));
			}
			return dest;
		}

		/// <summary>
		/// CTrackInfoCollection(V6.11)からCTrackInfoCollection(V7.4)への変換を行います。
		/// </summary>
		/// <param name="sourceList">変換元クラス。</param>
		/// <param name="destList">変換後クラス。</param>
		/// <param name="intStartIndex">変換先の開始インデックス</param>
		/// <param name="IsMonochrome">管理モード。</param>
		/// <returns>変換できた数</returns>
		public static int MoveCollection(CTrackInfoCollectionV611 sourceList, ref CTrackInfoCollectionV719 destList, int intStartIndex, bool IsMonochrome)
		{
			// Indices into destList of the slots that may be overwritten; it starts null and grows
			// by one element per hit, so it stays null when none qualify.
			int[] arr = null;
			// Number of collected slot indices, which is also the length of arr.
			int cnt = 0;
			// Number of source entries written into slots, and the value returned.
			int ccnt = 0;

			// Runs only when intStartIndex is not past the last index of destList. With 5
			// entries, a start of 4 proceeds, but a start of 5 returns 0 without touching
			// anything.
			if ((intStartIndex <= destList.Count - 1))
			{
				// Scans from intStartIndex to the end and keeps only slots flagged Appended or
				// Modified, leaving Deleted, Registered and the rest alone. With flags Modified,
				// Deleted, Appended, Registered at indices 2 to 5 and a start of 2, this gives arr
				// = {2, 4} and cnt = 2.
				for (int i = intStartIndex; i <= destList.Count - 1; i++)
				{
					switch (destList[i].EditFlag)
					{
						case EEditFlagV719.Appended:
						case EEditFlagV719.Modified:
							// Array.Resize on a null array creates a new array of the requested
							// length, so the first hit needs no separate allocation.
							System.Array.Resize(ref arr, cnt + 1);
							arr[cnt] = i;
							cnt = cnt + 1;
						    break;
						default:
					    break;
					}
				}
				// With no eligible slot, the source list is never read and 0 is returned.
				if ((cnt > 0))
				{
					foreach (CTrackInfoV611 sourceItem in sourceList)
					{
						// Source entries flagged Deleted, NotRegistered, OnError or
						// OnErrorDuplicate fall to default and use up no slot.
						switch (sourceItem.EditFlag)
						{
							case EEditFlagV611.Appended:
							case EEditFlagV611.Registered:
							case EEditFlagV611.Modified:
								// Each qualifying source entry fills the next collected slot in
								// ascending index order. Such source entries beyond cnt are not
								// written. The return value is ignored because ConvertItem writes
								// into the existing target object.
								if (ccnt >= cnt) break;
								// The guard above breaks out of the switch only, so the foreach
								// still walks the rest of the source without writing. Continuing
								// the example with source flags Registered, Deleted, Modified,
								// Appended: entry 0 fills slot 2, entry 2 fills slot 4, entry 3
								// finds both slots used, and 2 is returned. The slot's
								// TrackSetting and EditFlag are replaced by the source's, and its
								// TrackCounter too when the source has one.
								ConvertItem(sourceItem, destList[arr[ccnt]], IsMonochrome);
								ccnt = ccnt + 1;
							    break;
							default:
						    break;
						}
					}
				}
			}
			// Returns 0 when intStartIndex is past the end, when no slot is eligible, or when no
			// source entry qualifies, and never more than cnt.
			return ccnt;
		}

		/// <summary>
		/// CTrackInfo(V6.11)からCTrackInfo(V7.4)へ各プロパティーを
		/// 変換します。
		/// </summary>
		/// <param name="source">変換元クラス。</param>
		/// <param name="dest">変換後クラス。</param>
		/// <param name="IsMonochrome">管理モード。</param>
		/// <returns>変換後クラス。</returns>
		public static CTrackInfoV719 ConvertItem(CTrackInfoV611 source, CTrackInfoV719 dest, bool IsMonochrome)
		{
			// A null source gives null without creating or touching any target.
			if (source == null)
			{
				return null;
			}

			// A supplied target is updated in place and the same reference is returned; only a
			// null target gets a new object.
			if (dest == null)
			{
				dest = new CTrackInfoV719();
			}

				// Passing a null reference makes ConvertTrackSetting build a new setting, so any
				// TrackSetting already on dest is replaced rather than merged.
				DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
				// ConvertTrackSetting reads the members of source.TrackSetting with no null check,
				// so a source without one throws NullReferenceException.
				dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
				// Without a source counter, dest.TrackCounter is left as it was: whatever a new
				// target starts with, or the old counter of a reused slot.
				if (source.TrackCounter != null)
				{
					// A fresh counter means the reused slot's previous counter lists are dropped,
					// not appended to.
					dest.TrackCounter = new CTrackCounter();
						dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
						dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
						// Shared loop index for the five list copies below.
						int cnt = 0;
						//カラー総数
						dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
						// Each list is copied element by element in order, with each element a new
						// object from ConvertTypeCounter; every source list must be non-null,
						// since its Count is read directly.
						for (cnt = 0; cnt <= source.TrackCounter.TotalCounterList.Count - 1; cnt++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[cnt], ref refNull2));
						}
						//カラーコピー数
						dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
						for (cnt = 0; cnt <= source.TrackCounter.CopyCounterList.Count - 1; cnt++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[cnt], ref refNull3));
						}
						//カラー印刷数
						dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
						for (cnt = 0; cnt <= source.TrackCounter.PrintCounterList.Count - 1; cnt++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[cnt], ref refNull4));
						}
						//スキャンFAX数
						dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
						for (cnt = 0; cnt <= source.TrackCounter.ScanFaxCounterList.Count - 1; cnt++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[cnt], ref refNull5));
						}

						//総数用記録紙サイズ別枚数
						dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
						// Paper-size counters go through ConvertSizeCounter, which copies SizeCode
						// and Count.
						for (cnt = 0; cnt <= source.TrackCounter.TotalSizeCounterList.Count - 1; cnt++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[cnt], ref refNull6));
						}
				}
				// Applied after the counters whether or not the source had one; flags outside
				// GetEditFlag's seven cases become the enum's zero value.
				dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

			return dest;
		}

#region トラック情報設定(CTrackSetting)の変換
		/// <summary>
		/// CTrackSetting(V6.11)からCTrackSetting(V7.4)への変換を行います。
		/// </summary>
		/// <param name="source">変換元クラス。</param>
		/// <param name="dest">変換後クラス。</param>
		/// <param name="IsMonochrome">管理モード。</param>
		/// <returns>変換後クラス。</returns>
		public static CTrackSettingV719 ConvertTrackSetting(CTrackSettingV611 source, ref CTrackSettingV719 dest, bool IsMonochrome)
		{

			// Because dest is passed by ref, a null caller variable is set to the new object as
			// well as returned.
			if (dest == null)
			{
				dest = new CTrackSettingV719();
			}

				// source is not checked for null. The nested TotalPrint, BwPrint, ColorPrint,
				// ColorSend, BoxNumberLimit and FunctionLimit objects are written into, not
				// created, so each must already exist on both source and dest.
				dest.TrackID = source.TrackID;
				dest.TrackType = source.TrackType;
				dest.TrackName = source.TrackName;
				dest.TrackInfo = source.TrackInfo;
				dest.EnableTrackPassword = source.EnableTrackPassword;
				dest.TrackPassword = source.TrackPassword;
				//カウント未加算許可
				dest.AccountStop = source.AccountStop;

				//総印刷枚数制限
					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

				//モノクロ印刷可能設定(Scan to Me用）
					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;

				//カラー印刷可能設定(Scan to Me用）
					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;

				//カラー送信可能設定(Scan to Me用）
				dest.ColorSend.IsSend = source.ColorSend.IsSend;

				//Box制限(Scan to Me用）
					dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
					dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
					dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
					dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

				//機能制限
					dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
					dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
					dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
					dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
					dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
					dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
					dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
					dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
					dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

					//管理モード制御
					if ((IsMonochrome == false))
					{

						// Outside monochrome mode, the three string settings are copied unchanged.
						dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
					}
					else
					{
						//カラー許可、モノクロ許可に変換
						if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
						{
							// In monochrome mode the exact string "BlackOnly" becomes "All";
							// string == is ordinal and case-sensitive, so "blackonly", null or any
							// other value is copied as is. The same rule is repeated for print and
							// print-send.
							dest.FunctionLimit.EnableCopy2 = "All";
						}
						else
						{
							dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						}
						//カラー許可、モノクロ許可に変換
						if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
						{
							dest.FunctionLimit.EnablePrint2 = "All";
						}
						else
						{
							dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						}
						//カラー許可、モノクロ許可に変換
						if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
						{
							dest.FunctionLimit.EnablePrintSend2 = "All";
						}
						else
						{
							dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
						}
					}

					// Scan and fax-send settings are copied unchanged in both modes.
					dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
					dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
			return dest;
		}
#endregion

		/// <summary>
		/// CTypeCounter(V6.11)からCTypeCounter(V7.4)への変換を行います。
		/// </summary>
		/// <param name="source">変換元クラス。</param>
		/// <param name="dest">変換後クラス。</param>
		/// <returns>変換後クラス。</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
			}

				// Copies counter type and count into dest, allocating it first when null; the
				// callers in ConvertItem always pass a null reference, so each call returns a new
				// object.
				dest.CounterType = source.CounterType;
				dest.Count = source.Count;
			return dest;
		}

		/// <summary>
		/// CSizeCounter(V6.11)からCSizeCounter(V7.4)への変換を行います。
		/// </summary>
		/// <param name="source">変換元クラス。</param>
		/// <param name="dest">変換後クラス。</param>
		/// <returns>変換後クラス。</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
			}

				// Same pattern as ConvertTypeCounter, for size code and count.
				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;
			return dest;
		}

	}

}
