/*
 * Converts track records from V322 data objects into V716 ones. CreateCollection builds a new list
 * with one converted entry per source entry. MoveCollection instead fills existing destination
 * entries flagged Modified, starting at a given index, with converted source entries. ConvertItem
 * builds a new settings object through ConvertTrackSetting and rebuilds the counter lists through
 * ConvertTypeCounter and ConvertSizeCounter. ConvertTrackSetting copies the plain fields and
 * limits, then derives the Copy, Scan, Print and send function strings from the print and send
 * flags, with different rules for colour and monochrome devices.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V322toV716.UserAuth
{
	/// <summary>
	///     CTrackInfoをCTrackInfoV716に変換
	/// </summary>
	public class CTrack
	{
		/// <summary>
		/// CTrackListを指定した場合のみ使用
		///		CTrackListのInfoにはCTrackInfoV322のみしか保持していないため、CTrackListを作成して戻す
		/// </summary>
		/// <param name="sourceList"></param>
		/// <param name="IsMonochrome"></param>
		/// <returns>作成したCTrackList</returns>
		public static DataObjectV716.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV322.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
		{
			// Entries are added in source order. A null source entry adds a null, because
			// ConvertItem returns null for it.
			DataObjectV716.Device.UserAuth.CTrackInfoCollection oCollection = new DataObjectV716.Device.UserAuth.CTrackInfoCollection();

			foreach (DataObjectV322.Device.UserAuth.CTrackInfo oSource in sourceList)
			{
				// Passing null as dest makes ConvertItem allocate a new CTrackInfo for every
				// entry.
				oCollection.Add(CTrack.ConvertItem(oSource, null, IsMonochrome));
			}

			return oCollection;
		}

		/// <summary>
		/// 指定ぶんのみ移動を行う
		/// </summary>
		/// <param name="sourceList"></param>
		/// <param name="destList"></param>
		/// <param name="intStartIndex"></param>
		/// <param name="IsMonochrome"></param>
		/// <returns>現在のインデックス</returns>
		public static int MoveCollection(DataObjectV322.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV716.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
		{
			// arrIndex collects, in ascending order, the dest indices of Modified entries from
			// intStartIndex onward. intAdd counts those indices. intSourceIndex counts converted
			// entries and becomes the return value.
			int[] arrIndex = null;
			int intAdd = 0;
			int intSourceIndex = 0;

			// The do/while(false) runs once, so each break jumps straight to the single return.
			do
			{
				// With no entries left from the start onward, nothing is refilled and 0 is
				// returned.
				if (intStartIndex > (destList.Count - 1))
				{
					// スタートより大きかったら終了
					break;
				}

				// まずDestの中から指定ぶんのIndexを探す
					for (int i = intStartIndex; i <= (destList.Count - 1); i++)
				{
					// Only dest entries whose flag is Modified become slots to refill. Entries
					// with any other flag are skipped and keep their contents.
					switch (destList[i].EditFlag)
					{
						case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified:
							// このIndexを指定ぶんだけ探す
							int[] arrOld = arrIndex;
							// The array grows by one for each match. Math.Min always picks
							// arrOld.Length here, since arrOld holds intAdd items, so every
							// earlier index is kept. Example: start 0 with Modified entries at 2
							// and 5 gives arrIndex {2, 5} and intAdd 2.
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

				// If no Modified dest entry exists from the start index onward, nothing is
				// converted and 0 is returned.
				if (intAdd <= 0)
				{
					// 指定分ない
					break;
				}

				// 変換
				foreach (DataObjectV322.Device.UserAuth.CTrackInfo oSource in sourceList)
				{
					// This stops the scan once every collected slot has been written.
					if (intSourceIndex >= intAdd)
					{
						break;
					}
					// Source entries with any other flag are skipped and do not use up a slot.
					switch (oSource.EditFlag)
					{
						case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered:
						case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended:
						case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified:
							// Source entries are matched to modified dest slots in order: the
							// third qualifying source fills the third modified entry found.
							// Qualifying sources beyond the modified slots are not converted.
							CTrack.ConvertItem(oSource, destList[arrIndex[intSourceIndex]], IsMonochrome);
							// With three Modified slots but only two qualifying sources, the
							// result is 2 and the third slot keeps its old data.
							intSourceIndex += 1;
							break;
					}
				}
			} while (false);

			return intSourceIndex;
		}

		/// <summary>
		///     CTrackInfoをCTrackInfoV716に変換を行う
		/// </summary>
		/// <param name="source">変換元</param>
		/// <param name="dest">変換先</param>
		/// <remarks>変換先に値がある場合はその値は破棄される</remarks>
		/// <returns>変換されたCTrackInfoV716</returns>
		public static DataObjectV716.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV322.Device.UserAuth.CTrackInfo source, DataObjectV716.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
		{
			// Null対策
			if (source == null)
			{
				// A null source gives null even when a dest was passed, and that dest is left
				// untouched.
				return null;
			}

			// 変換先のインスタンスの作成と、設定前値の保存
			if (dest == null)
			{
				// A passed-in dest is overwritten in place and is the object returned.
				dest = new DataObjectV716.Device.UserAuth.CTrackInfo();
			}

			// 変換
			DataObjectV716.Device.UserAuth.Parameter.CTrackSetting oTrackSetting = null;
			// oTrackSetting starts null, so ConvertTrackSetting builds a new setting, and dest's
			// earlier TrackSetting is replaced rather than merged. source.TrackSetting must not be
			// null, because ConvertTrackSetting reads it without a check.
			dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref oTrackSetting, IsMonochrome);

			// Without a source counter, dest.TrackCounter is left as it was: whatever the
			// constructor set for a new dest, or the earlier counter for a reused one.
			if (source.TrackCounter != null)
			{
				// Not null
				dest.TrackCounter = new DataObjectV716.Device.UserAuth.Parameter.CTrackCounter();
				DataObjectV716.Device.UserAuth.Parameter.CTrackCounter oCounter = dest.TrackCounter;
				oCounter.TrackID = source.TrackCounter.TrackID;
				oCounter.TrackType = source.TrackCounter.TrackType;

				// TotalCounterList
				int intIndex = 0;
				// Each counter list starts empty and gets one new converted element per source
				// element. The source lists are read without null checks, so each must exist
				// whenever TrackCounter does.
				oCounter.TotalCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
				// The bound "<= Count - 1" is the same as "< Count". An empty source list gives an
				// empty collection.
				for (intIndex = 0; intIndex <= (source.TrackCounter.TotalCounterList.Count - 1); intIndex++)
				{
					DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oTypeCounter = null;
					oCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIndex], ref oTypeCounter));
				}

				// CopyCounterList
				oCounter.CopyCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (intIndex = 0; intIndex <= (source.TrackCounter.CopyCounterList.Count - 1); intIndex++)
				{
					DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oTypeCounter = null;
					// Each element is converted into its own new object, because oTypeCounter is
					// reset to null on every pass.
					oCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIndex], ref oTypeCounter));
				}

				// PrintCounterList
				oCounter.PrintCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (intIndex = 0; intIndex <= (source.TrackCounter.PrintCounterList.Count - 1); intIndex++)
				{
					DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oTypeCounter = null;
					oCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIndex], ref oTypeCounter));
				}

				// ScanFaxCounterList
				oCounter.ScanFaxCounterList = new DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (intIndex = 0; intIndex <= (source.TrackCounter.ScanFaxCounterList.Count - 1); intIndex++)
				{
					DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oTypeCounter = null;
					oCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIndex], ref oTypeCounter));
				}

				// TotalSizeCounterList
				oCounter.TotalSizeCounterList = new DataObjectV716.Device.UserAuth.Parameter.CSizeCounterCollection();
				for (intIndex = 0; intIndex <= (source.TrackCounter.TotalSizeCounterList.Count - 1); intIndex++)
				{
					DataObjectV716.Device.UserAuth.Parameter.CSizeCounter oSizeCounter = null;
					// Size counters carry a SizeCode instead of a CounterType, so they go through
					// ConvertSizeCounter.
					oCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIndex], ref oSizeCounter));
				}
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
		///     CTrackSettingをCTrackSettingV716に変換する
		/// </summary>
		/// <param name="source">変換元</param>
		/// <param name="dest">変換先</param>
		/// <returns>変換されたCTrackSettingV716</returns>
		public static DataObjectV716.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV322.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV716.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
		{
			// 変換先のインスタンスの作成
			if (dest == null)
			{
				// dest is passed by ref, so a setting created here is also handed back to the
				// caller's variable.
				dest = new DataObjectV716.Device.UserAuth.Parameter.CTrackSetting();
			}

			// 個々の変換
			DataObjectV716.Device.UserAuth.Parameter.CTrackSetting oDest = dest;

			// These fields are copied unchanged. source and all the sub-objects read below must be
			// non-null.
			oDest.TrackID = source.TrackID;
			oDest.TrackType = source.TrackType;
			oDest.TrackName = source.TrackName;
			oDest.TrackInfo = source.TrackInfo;
			oDest.EnableTrackPassword = source.EnableTrackPassword;
			oDest.TrackPassword = source.TrackPassword;

			// 変更は不要
			// TrackConfirmationNo
			// PagesPerCounterNo

			// Limitは変換
			// ・TotalPrintLimit
			DataObjectV716.Device.UserAuth.Parameter.CTotalPrint oTotal = oDest.TotalPrint;
			// The nested limit objects are taken from dest, not created here, so dest must already
			// hold them; only their values are overwritten.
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
			DataObjectV716.Device.UserAuth.Parameter.CTrackBoxLimit oBoxLimit = oDest.BoxNumberLimit;
			oBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
			oBoxLimit.Limit = source.BoxNumberLimit.Limit;
			oBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
			oBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

			/// FunctionLimitは他が変わるから自分で処理を行う
			DataObjectV716.Device.UserAuth.Parameter.CFunctionLimit oOut = oDest.FunctionLimit;

			// On a colour device, Copy, Scan and Print share one string. It is "All" whenever
			// colour printing is allowed, "BlackOnly" when only black-and-white printing is
			// allowed, and "Off" when neither is. Example: ColorPrint.IsPrint false with
			// BwPrint.IsPrint true gives "BlackOnly" for all three.
			if (IsMonochrome == false)
			{
				// カラー機
				// カラー印刷とモノクロ印刷の違い
				// Colorの処理
				if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
				{
					/// Color=On    Bw = On
					/// 以前と同じ
					oOut.EnableCopy2 = "All";
					oOut.EnableScan2 = "All";
					oOut.EnablePrint2 = "All";
				}
				else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
				{
					/// Color=Off   Bw = On
					/// 黒のみに設定
					oOut.EnableCopy2 = "BlackOnly";
					oOut.EnableScan2 = "BlackOnly";
					oOut.EnablePrint2 = "BlackOnly";
				}
				else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
				{
					/// Color=On    Bw = Off
					/// オールに設定
					oOut.EnableCopy2 = "All";
					oOut.EnableScan2 = "All";
					oOut.EnablePrint2 = "All";
				}
				else
				{
					/// Color=Off    Bw = Off
					/// オフに設定
					oOut.EnableCopy2 = "Off";
					oOut.EnableScan2 = "Off";
					oOut.EnablePrint2 = "Off";
				}
				// Send
				if (source.ColorSend.IsSend == true)
				{
					/// オールに設定する
					oOut.EnableFaxSend2 = "All";
					// On a colour device the two send strings are never "Off"; a false colour send
					// flag only narrows them to "BlackOnly".
					oOut.EnablePrintSend2 = "All";
				}
				else
				{
					/// 黒のみに設定
					oOut.EnableFaxSend2 = "BlackOnly";
					oOut.EnablePrintSend2 = "BlackOnly";
				}
			}
			else
			{
				// モノクロ機
				oOut.EnableCopy2 = "All";
				// On a monochrome device, Copy, Print and PrintSend are always "All", whatever the
				// print flags say.
				oOut.EnablePrint2 = "All";
				oOut.EnablePrintSend2 = "All";

				// FaxSend
				if (source.ColorSend.IsSend == true)
				{
					// On a monochrome device, Scan follows the colour send flag together with
					// FaxSend: true gives "All", false gives "BlackOnly".
					oOut.EnableFaxSend2 = "All";
					oOut.EnableScan2 = "All";
				}
				else
				{
					oOut.EnableFaxSend2 = "BlackOnly";
					oOut.EnableScan2 = "BlackOnly";
				}
			}

			// ・CopyCustomPattern
			oDest.CopyCustomPattern.IsEnable = false;
			// ・ScanCustomPattern
			oDest.ScanCustomPattern.IsEnable = false;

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
				// source must not be null. Only the counter type and count are carried over.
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
				// source must not be null. Only the size code and count are carried over.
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
