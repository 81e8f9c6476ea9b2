/*
 * Converts V401 track records, with their settings and usage counters, into V79 track records.
 * CreateCollection builds a new V79 list by calling ConvertItem once per source item with no
 * target. MoveCollection instead writes source items into existing V79 entries chosen by their
 * edit flag. ConvertItem uses ConvertTrackSetting for the settings and ConvertTypeCounter and
 * ConvertSizeCounter for each counter entry, then maps the edit flag through CCommon.GetEditFlag.
 * All methods are static and share no state; values reach the target only through the objects
 * passed in and returned.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V401toV79.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using V401 = DRADEVIO.bt.psa.v4.DataObjectV401;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V401toV79.UserAuth
{
	/// <summary>
	/// [V79]トラック情報のデータ変換クラスです。
	/// </summary>
	public class CTrack
	{
		#region 公開メソッド

		/// <summary>
		/// [V79]トラック情報コレクションを生成します。
		/// </summary>
		/// <param name="sourceList">[V401]トラック情報コレクション</param>
		/// <returns>[V79]トラック情報コレクション</returns>
		public static CTrackInfoCollection CreateCollection(V401.Device.UserAuth.CTrackInfoCollection sourceList)
		{
			CTrackInfoCollection rList = new CTrackInfoCollection();
			foreach (V401.Device.UserAuth.CTrackInfo objSource in sourceList)
			{
				// A null element in sourceList adds a null entry, because ConvertItem returns null
				// for a null source.
				rList.Add(CTrack.ConvertItem(objSource, null));
			}
			return rList;
		}

		/// <summary>
		/// [V401]トラック情報コレクションを[V79]トラック情報コレクションに差分登録します。
		/// </summary>
		/// <param name="sourceList">[V401]トラック情報コレクション</param>
		/// <param name="destList">[V79]トラック情報コレクション</param>
		/// <param name="intStartIndex">反映先の[V79]トラック情報の開始Index</param>
		/// <returns>反映した件数</returns>
		public static int MoveCollection(V401.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
		{
			// iIndexs collects the positions, from intStartIndex on, of V79 entries flagged
			// Appended or Deleted; only these slots are overwritten. Example: Count 5, start 2 and
			// flags Appended, Registered, Deleted at 2..4 give iIndexs {2, 4}.
			int[] iIndexs = null;
			int iLength = 0;
			// i counts the source items written and is returned; it stays 0 when intStartIndex is
			// past the last entry or no slot qualifies.
			int i = 0;
			// EditFlag = Add or Delete
			if (intStartIndex <= destList.Count - 1)
			{
				for (int iLoop = intStartIndex; iLoop <= (destList.Count - 1); iLoop++)
				{
					if (destList[iLoop].EditFlag == V79.Device.Common.CEnumDefine.EEditFlag.Appended || destList[iLoop].EditFlag == V79.Device.Common.CEnumDefine.EEditFlag.Deleted)
					{
						// Array.Resize creates the array when iIndexs is still null, and each
						// later match grows it by one element.
						Array.Resize<int>(ref iIndexs, iLength + 1);
						iIndexs[iLength] = iLoop;
						iLength++;
					}
				}
				if (iLength > 0)
				{
					// Source items are used in order, and each one flagged Registered or Modified
					// fills the next collected slot. Appended or Deleted source items are skipped
					// and use no slot. Continuing the example, sources flagged Appended, Modified,
					// Registered, Modified write the second item into index 2 and the third into
					// index 4, then the loop stops and 2 is returned.
					foreach (V401.Device.UserAuth.CTrackInfo objSource in sourceList)
					{
						// Once every collected slot is filled, any remaining source items are not
						// written anywhere.
						if (i >= iLength)
						{
							break;
						}
						if (objSource.EditFlag == V401.Device.Common.CEnumDefine.EEditFlag.Registered || objSource.EditFlag == V401.Device.Common.CEnumDefine.EEditFlag.Registered || objSource.EditFlag == V401.Device.Common.CEnumDefine.EEditFlag.Modified)
						{
							// The existing V79 object is overwritten in place, including its
							// EditFlag, which takes the source's mapped flag instead of Appended
							// or Deleted.
							CTrack.ConvertItem(objSource, destList[iIndexs[i]]);
							i++;
						}
					}
				}
			}
			return i;
		}

		/// <summary>
		/// [V401]トラック情報を[V79]トラック情報に変換します。
		/// </summary>
		/// <param name="source">[V401]トラック情報</param>
		/// <param name="dest">[V79]トラック情報</param>
		/// <returns>[V79]トラック情報</returns>
		public static CTrackInfo ConvertItem(V401.Device.UserAuth.CTrackInfo source, CTrackInfo dest)
		{
			// A null source returns null without touching dest, even when a dest was supplied.
			if (source == null)
			{
				return null;
			}
			if (dest == null)
			{
				dest = new CTrackInfo();
			}
			// トラック設定
			V79.Device.UserAuth.Parameter.CTrackSetting objTrackSetting = null;
			// objTrackSetting is null, so ConvertTrackSetting builds a new setting and
			// dest.TrackSetting is replaced instead of updated.
			dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref objTrackSetting);
			// トラックカウンタ
			if (source.TrackCounter != null)
			{
				// When the source has a counter, the target's counter is replaced by a new one;
				// when it has none, the target's TrackCounter is left as it was. Each source
				// counter list is read through Count without a null check.
				dest.TrackCounter = new V79.Device.UserAuth.Parameter.CTrackCounter();
				// トラックID
				dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
				// トラック区分
				dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

				int iLoop = 0;
				dest.TrackCounter.TotalCounterList = new V79.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (iLoop = 0; iLoop <= (source.TrackCounter.TotalCounterList.Count - 1); iLoop++)
				{
					// A fresh null local for each item makes ConvertTypeCounter create a new
					// object, so no two list entries share an instance.
					V79.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
					// トータルカウンタリスト
					dest.TrackCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[iLoop], ref objTypeCounter));
				}

				dest.TrackCounter.CopyCounterList = new V79.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (iLoop = 0; iLoop <= (source.TrackCounter.CopyCounterList.Count - 1); iLoop++)
				{
					V79.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
					// コピーカウンタリスト
					dest.TrackCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[iLoop], ref objTypeCounter));
				}

				dest.TrackCounter.PrintCounterList = new V79.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (iLoop = 0; iLoop <= (source.TrackCounter.PrintCounterList.Count - 1); iLoop++)
				{
					V79.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
					// プリントカウンタリスト
					dest.TrackCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[iLoop], ref objTypeCounter));
				}

				dest.TrackCounter.ScanFaxCounterList = new V79.Device.UserAuth.Parameter.CTypeCounterCollection();
				for (iLoop = 0; iLoop <= (source.TrackCounter.ScanFaxCounterList.Count - 1); iLoop++)
				{
					V79.Device.UserAuth.Parameter.CTypeCounter objTypeCounter = null;
					// スキャン／ＦＡＸカウンタリスト
					dest.TrackCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[iLoop], ref objTypeCounter));
				}

				dest.TrackCounter.TotalSizeCounterList = new V79.Device.UserAuth.Parameter.CSizeCounterCollection();
				for (iLoop = 0; iLoop <= (source.TrackCounter.TotalSizeCounterList.Count - 1); iLoop++)
				{
					V79.Device.UserAuth.Parameter.CSizeCounter objTypeCounter = null;
					// トータル用紙カウンタリスト
					dest.TrackCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[iLoop], ref objTypeCounter));
				}
			}

			// EditFlag
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

			// 戻り値
			return dest;
		}

		/// <summary>
		/// [V401]トラック設定を[V79]トラック設定に変換します。
		/// </summary>
		/// <param name="source">[V401]トラック設定</param>
		/// <param name="dest">[V79]トラック設定</param>
		/// <returns>[V79]トラック設定</returns>
		public static V79.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V401.Device.UserAuth.Parameter.CTrackSetting source, ref V79.Device.UserAuth.Parameter.CTrackSetting dest)
		{
			// A null dest is replaced with a new setting, which reaches the caller through both
			// the ref parameter and the return value.
			if (dest == null)
			{
				dest = new V79.Device.UserAuth.Parameter.CTrackSetting();
			}

			// source and its sub-objects are dereferenced without checks. dest's TotalPrint,
			// BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit and pattern objects
			// are written into, not created, so they must already exist.
			V79.Device.UserAuth.Parameter.CTrackSetting rTrackSetting = dest;
			// トラックＩＤ
			rTrackSetting.TrackID = source.TrackID;
			// トラック区分
			rTrackSetting.TrackType = source.TrackType;
			// トラック名称
			rTrackSetting.TrackName = source.TrackName;
			// トラック情報
			rTrackSetting.TrackInfo = source.TrackInfo;
			// 暗証番号入力要求を行うか
			rTrackSetting.EnableTrackPassword = source.EnableTrackPassword;
			// 暗証番号
			rTrackSetting.TrackPassword = source.TrackPassword;

			// トータル枚数制限
			V79.Device.UserAuth.Parameter.CTotalPrint trackTotalPrint = rTrackSetting.TotalPrint;
			trackTotalPrint.Limit = source.TotalPrint.Limit;
			trackTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

			// モノクロ印刷
			V79.Device.UserAuth.Parameter.CBwPrint trackBwPrint = rTrackSetting.BwPrint;
			trackBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
			trackBwPrint.IsPrint = source.BwPrint.IsPrint;
			trackBwPrint.Limit = source.BwPrint.Limit;

			// カラー印刷
			V79.Device.UserAuth.Parameter.CColorPrint trackColorPrint = rTrackSetting.ColorPrint;
			trackColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
			trackColorPrint.IsPrint = source.ColorPrint.IsPrint;
			trackColorPrint.Limit = source.ColorPrint.Limit;

			// カラー送信
			rTrackSetting.ColorSend.IsSend = source.ColorSend.IsSend;

			// ＢＯＸ作成数制限
			V79.Device.UserAuth.Parameter.CTrackBoxLimit trackBoxNumberLimit = rTrackSetting.BoxNumberLimit;
			trackBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
			trackBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
			trackBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
			trackBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

			// 機能別制限
			V79.Device.UserAuth.Parameter.CFunctionLimit trackFunctionLimit = rTrackSetting.FunctionLimit;

			//モノクロ・カラーの制限に合わせるように機能別制限を制御する
			if(source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
			{
				// The copy, print-send and print limits are derived from the two IsPrint flags.
				// Colour allowed gives All whatever the monochrome flag says, monochrome only
				// gives BlackOnly, and neither gives Off. Example: ColorPrint.IsPrint false with
				// BwPrint.IsPrint true sets all three to BlackOnly.
				trackFunctionLimit.EnableCopy2 = "All";
				trackFunctionLimit.EnablePrintSend2 = "All";
				trackFunctionLimit.EnablePrint2 = "All";
			}
			else if(!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
			{
				trackFunctionLimit.EnableCopy2 = "BlackOnly";
				trackFunctionLimit.EnablePrintSend2 = "BlackOnly";
				trackFunctionLimit.EnablePrint2 = "BlackOnly";
			}
			else if(source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
			{
				// Colour without monochrome maps to All, the same as when both are allowed.
				trackFunctionLimit.EnableCopy2 = "All";
				trackFunctionLimit.EnablePrintSend2 = "All";
				trackFunctionLimit.EnablePrint2 = "All";
			}
			else
			{
				trackFunctionLimit.EnableCopy2 = "Off";
				trackFunctionLimit.EnablePrintSend2 = "Off";
				trackFunctionLimit.EnablePrint2 = "Off";
			}
			// Fax send and scan follow ColorSend alone: All when colour sending is allowed,
			// otherwise BlackOnly, so this path never sets Off.
			if(source.ColorSend.IsSend)
			{
				trackFunctionLimit.EnableFaxSend2 = "All";
				trackFunctionLimit.EnableScan2 = "All";
			}
			else
			{
				trackFunctionLimit.EnableFaxSend2 = "BlackOnly";
				trackFunctionLimit.EnableScan2 = "BlackOnly";
			}

            // Both patterns are disabled on every conversion, whatever the target held before.
            rTrackSetting.CopyCustomPattern.IsEnable = false;
            rTrackSetting.ScanCustomPattern.IsEnable = false;

			return dest;
		}

		/// <summary>
		/// [V401]タイプ別カウンタを[V79]タイプ別カウンタに変換します。
		/// </summary>
		/// <param name="source">[V401]タイプ別カウンタ</param>
		/// <param name="dest">[V79]タイプ別カウンタ</param>
		/// <returns>[V79]タイプ別カウンタ</returns>
		public static V79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V401.Device.UserAuth.Parameter.CTypeCounter source, ref V79.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			// A null dest is created and returned through both the ref parameter and the return
			// value; a non-null dest is overwritten in place.
			if (dest == null)
			{
				dest = new V79.Device.UserAuth.Parameter.CTypeCounter();
			}
			V79.Device.UserAuth.Parameter.CTypeCounter rTypeCounter = dest;
			// カウンタ種別
			rTypeCounter.CounterType = source.CounterType;
			// カウンタ枚数
			rTypeCounter.Count = source.Count;
			return dest;
		}

		/// <summary>
		/// [V401]用紙別カウンタを[V79]用紙別カウンタに変換します。
		/// </summary>
		/// <param name="source">[V401]用紙別カウンタ</param>
		/// <param name="dest">[V79]用紙別カウンタ</param>
		/// <returns>[V79]用紙別カウンタ</returns>
		public static V79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V401.Device.UserAuth.Parameter.CSizeCounter source, ref V79.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			// Copies the size code and count onto dest and creates dest when it is null; source
			// must be non-null.
			if (dest == null)
			{
				dest = new V79.Device.UserAuth.Parameter.CSizeCounter();
			}
			V79.Device.UserAuth.Parameter.CSizeCounter rSizeCounter = dest;
			// コードNo.
			rSizeCounter.SizeCode = source.SizeCode;
			// カウンタ枚数
			rSizeCounter.Count = source.Count;
			return dest;
		}

		#endregion
	}
}
