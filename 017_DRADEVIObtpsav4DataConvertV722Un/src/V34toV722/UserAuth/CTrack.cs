/*
 * Converts V34 track records into the V722 model, either as a new collection or by writing into
 * the changed slots of an existing one. CreateCollection and MoveCollection both hand each record
 * to ConvertItem. ConvertItem rebuilds the track setting through ConvertTrackSetting and, when the
 * source has counters, rebuilds every counter list through ConvertTypeCounter and
 * ConvertSizeCounter. ConvertTrackSetting derives the V722 three-valued function limits from the
 * V34 colour print, black-and-white print and colour-send flags.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V34toV722.UserAuth
{
	public class CTrack
	{
		/// <summary>
		/// トラック情報のソースをトラック情報のリストに変換 over
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfoCollection CreateCollection(
			CTrackInfoCollection sourceList)
		{
			// Each source entry yields one destination entry in the same order; a null entry is
			// added as null because ConvertItem returns null for it.
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfoCollection destList =
				new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfoCollection();

			foreach (CTrackInfo track in sourceList)
			{
				destList.Add(ConvertItem(track, null));
			}

			return destList;
		}

		/// <summary>
		/// トラック情報リストの変更部分を設定  over
		/// </summary>
		/// <param name="sourceList"></param>
		/// <param name="destList"></param>
		/// <param name="intStartIndex"></param>
		/// <returns></returns>
		public static int MoveCollection(
			CTrackInfoCollection sourceList, 
			ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfoCollection destList, 
			int intStartIndex)
		{
            int[] changedIndices = null;

			int intChangeCounter = 0;
			int intConvertCounter = 0;

			// When intStartIndex is past the end of destList, including when the list is empty,
			// nothing is written and 0 is returned; slots before intStartIndex are never
			// considered. For example, dest flags Registered, Modified, Registered, Deleted
			// scanned from 0 give changed slots 1 and 3. Source flags Appended, Modified,
			// Registered, Deleted then put the Appended record in slot 1 and the Registered record
			// in slot 3, skip Modified, and return 2.
			if ((intStartIndex <= (destList.Count - 1)))
			{
				//次のMFP名のありそうなインデックスを求める
				for (int intCounter = intStartIndex; intCounter <= (destList.Count - 1); intCounter++)
				{
					v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag destListEditFlag = destList[intCounter].EditFlag;

					if (destListEditFlag == v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Modified
					    || destListEditFlag == v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Deleted)
					{

					    int[] tmpInt = changedIndices;

					    // The array grows by one for each hit, with the earlier indices copied
					    // over, so it holds exactly intChangeCounter indices in ascending order.
					    changedIndices = new int[intChangeCounter + 1];
					    if(tmpInt != null )
                            System.Array.Copy(tmpInt, changedIndices, Math.Min(intChangeCounter + 1, tmpInt.Length));

						changedIndices[intChangeCounter] = intCounter;
						intChangeCounter++;
					}
				}

				//変更のある行を置き換える
				if (intChangeCounter > 0)
				{
					// The Nth eligible source entry goes into the Nth changed slot. Eligible
					// source entries beyond the changed slots are not written.
					foreach (CTrackInfo track in sourceList)
					{
						// Slots were chosen by V722 flags, but here the V34 flag is tested. Only
						// Registered, Appended and Deleted source records are used; records with
						// any other flag are skipped without using up a slot.
						v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag co = track.EditFlag;

						switch (co)
						{
							case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered:
							case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended:
							case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:
								// This break leaves only the switch, so the foreach still runs
								// over the rest of the source without writing anything.
								if (intConvertCounter >= intChangeCounter) break;
								// ConvertItem fills the existing destination object in place, so
								// the entry in destList is updated rather than replaced.
								ConvertItem(track, destList[changedIndices[intConvertCounter]]);
								intConvertCounter++;
								break;
						}
					}
				}
			}

			// Returns the number of slots overwritten, which is at most the number of changed
			// slots found.
			return intConvertCounter;
		}



		/// <summary>
		/// トラック 設定情報
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfo ConvertItem(
			DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo source,
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfo dest)
		{
			// A null source yields null and leaves dest untouched.
			if (source == null)
			{
				return null;
			}

			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfo();
			}

			//機器情報でトレースするトラック設定情報
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackSetting objTrackSetting = null;

			//プロパティはCTrackが持っているものを使用する前提
			v4.DataObjectV722.Device.UserAuth.CTrackInfo objDest = dest;
			// objTrackSetting starts null, so a new setting object is always created and replaces
			// any setting already on a reused dest.
			objDest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref objTrackSetting);

			if (source.TrackCounter != null) //V3.32では常にNothig
			{
				// When the source has counters, the destination gets a fresh counter object and
				// every list below is rebuilt in source order. When the source has none, any
				// counters already on dest are left as they were.
				objDest.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackCounter();
				DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackCounter oCounters = objDest.TrackCounter;

				oCounters.TrackID = source.TrackCounter.TrackID;
				oCounters.TrackType = source.TrackCounter.TrackType;
				int i = 0;

				//トータルカウンタリスト取得
				oCounters.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();

				for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
				{
					// Each element gets its own null ref variable, so ConvertTypeCounter allocates
					// a separate object for every list entry.
					DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
					oCounters.TotalCounterList.Add(
						ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref objTypeCounter));
				}

				//コピーカウンタリスト取得
				oCounters.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();

				for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
				{
					DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
					oCounters.CopyCounterList.Add(
						ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref objTypeCounter));
				}

				//印刷カウンタリスト取得
				oCounters.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();

				for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
				{
					DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
					oCounters.PrintCounterList.Add(
						ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref objTypeCounter));
				}

				//スキャン＋ファクスカウンタリスト取得
				oCounters.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounterCollection();

				for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
				{
					DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
					oCounters.ScanFaxCounterList.Add(
						ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref objTypeCounter));
				}

				//合計枚数サイズ別カウンタリスト取得
				oCounters.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounterCollection();
				for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
				{
					DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter objSizeCounter = null;
					oCounters.TotalSizeCounterList.Add(
						ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref objSizeCounter));
				}
			}

			// The edit flag and counter-clear flag are set for every non-null source, whether or
			// not it had counters.
			objDest.EditFlag = v4.DataConvertV722.UnityToUnity.V34toV722.Common.CCommon.GetEditFlag(source.EditFlag);
			objDest.IsExecuteCounterClear = source.IsExecuteCounterClear;

			return dest;
		}

		/// <summary>
		/// トラック設定情報変換
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(
			DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting source,
			ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackSetting dest)
		{
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackSetting();
			}

			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackSetting objDest = dest;

			objDest.TrackID = source.TrackID;			//トラックID
			objDest.TrackType = source.TrackType;		//トラック種別
			objDest.TrackName = source.TrackName;		//トラック名
			objDest.TrackInfo = source.TrackInfo;		//トラック情報
			objDest.EnableTrackPassword = source.EnableTrackPassword;		//トラックパスワード設定
			objDest.TrackPassword = source.TrackPassword;			//パスワード

			//印刷
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTotalPrint objTotalPrint = objDest.TotalPrint;
			// The V34 IsLimitOn, IsPrint and IsSend properties are copied directly here. The
			// auth-setting conversion instead passes LimitOn, Print and Send through
			// CCommon.ChengeBoolean.
			objTotalPrint.Limit = source.TotalPrint.Limit;
			objTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

			//モノクロ印刷
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CBwPrint objBwPrint = objDest.BwPrint;
			objBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
			objBwPrint.IsPrint = source.BwPrint.IsPrint;
			objBwPrint.Limit = source.BwPrint.Limit;

			//カラー印刷
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CColorPrint objColorPrint = objDest.ColorPrint;
			objColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
			objColorPrint.IsPrint = source.ColorPrint.IsPrint;
			objColorPrint.Limit = source.ColorPrint.Limit;

			//カラー送信
			objDest.ColorSend.IsSend = source.ColorSend.IsSend;

			//ボックス作製制限
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackBoxLimit objBoxNumberLimit = objDest.BoxNumberLimit;
			objBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
			objBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
			objBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
			objBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

			//機能制限
			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CFunctionLimit objFunctionLimit = objDest.FunctionLimit;

			//モノクロとカラーの許可可能情報を持っていませんので、旧モデルの情報を元にCopy、送信、印刷の機能制限を行う。
			if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
			{
				// Copy, print-send and print follow the source print flags. Colour allowed gives
				// "All" whether or not black-and-white is allowed, black-and-white alone gives
				// "BlackOnly", and neither gives "Off".
				objFunctionLimit.EnableCopy2 = "All";
				objFunctionLimit.EnablePrintSend2 = "All";
				objFunctionLimit.EnablePrint2 = "All";
			}
			else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
			{
				objFunctionLimit.EnableCopy2 = "BlackOnly";
				objFunctionLimit.EnablePrintSend2 = "BlackOnly";
				objFunctionLimit.EnablePrint2 = "BlackOnly";
			}
			else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
			{
				objFunctionLimit.EnableCopy2 = "All";
				objFunctionLimit.EnablePrintSend2 = "All";
				objFunctionLimit.EnablePrint2 = "All";
			}
			else
			{
				objFunctionLimit.EnableCopy2 = "Off";
				objFunctionLimit.EnablePrintSend2 = "Off";
				objFunctionLimit.EnablePrint2 = "Off";
			}

			if (source.ColorSend.IsSend)
			{
				// Scan and fax send depend only on colour send, giving "All" or "BlackOnly"; they
				// are never set to "Off" here.
				objFunctionLimit.EnableFaxSend2 = "All";
				objFunctionLimit.EnableScan2 = "All";
			}
			else
			{
				objFunctionLimit.EnableFaxSend2 = "BlackOnly";
				objFunctionLimit.EnableScan2 = "BlackOnly";
			}

			//カスタムパターンは初期化のまま。
			objDest.CopyCustomPattern.IsEnable = false;
			objDest.ScanCustomPattern.IsEnable = false;

			return dest;
		}

		/// <summary>
		/// タイプカウンタの設定就法
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
			DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter source,
			ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			// Copies type and count into dest, creating it when it is null; the object is returned
			// and also written back through the ref.
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter();
			}

			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter objDest = dest;

			objDest.CounterType = source.CounterType;		//種別
			objDest.Count = source.Count;					//カウンタ

			return dest;
		}

		/// <summary>
		/// サイズ別カウンタの設定変更
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
			DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter source,
			ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			// Follows the same pattern as ConvertTypeCounter, but copies size code and count.
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter();
			}

			DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter objDest = dest;

			objDest.SizeCode = source.SizeCode;						//サイズコード
			objDest.Count = source.Count;							//カウンタ

			return dest;
		}
	}
}
