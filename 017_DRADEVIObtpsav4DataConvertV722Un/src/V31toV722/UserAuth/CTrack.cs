/*
 * Converts V3.1 tracking records, with their settings and usage counters, into V7.22 records.
 * CreateCollection converts every source record into a new target object. MoveCollection instead
 * writes source records into existing cached target records chosen by edit flag and returns how
 * many it wrote. Both go through ConvertItem, which hands the setting to ConvertTrackSetting and
 * each counter entry to ConvertTypeCounter or ConvertSizeCounter. ConvertTrackSetting derives the
 * string-valued function limits from the color, black-and-white and color-send switches.
 */
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV722.Common;
using DevUserAuthV722 = DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
using DevCommonV722 = DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV722.UserAuth 
{
	/// <summary>
	/// ユーザー認証 - DeviceData-CTrackを変換用の静的クラスです。
	/// </summary>
	public class CTrack 
	{
		/// <summary>
		/// 追跡情報コレクション作成
		/// </summary>
		/// <param name="sourceList">追跡情報のコレクションDeviceData</param>
		/// <returns>ユーザ追跡情報のコレクションクラス</returns>
		public static DevUserAuthV722.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection sourceList)
		{
			DevUserAuthV722.CTrackInfoCollection listDest;
			listDest = new DevUserAuthV722.CTrackInfoCollection();
			foreach (DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo sourceItem in sourceList)
			{
				// Passing null makes ConvertItem create a new record per item; a null source item
				// converts to null, and that null is still added to the list.
				listDest.Add(ConvertItem(sourceItem, null));
			}
			return listDest;
		}

		/// <summary>
		/// 追跡情報のコレクションを移送
		/// </summary>
		/// <param name="sourceList">ゲットレスポンスのコレクション</param>
		/// <param name="destList">各機のキャッシュデータのコレクション</param>
		/// <param name="intStartIndex">移送元の開始Index</param>
		/// <returns>コンバートした要素数</returns>
		public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection sourceList, 
										ref DevUserAuthV722.CTrackInfoCollection destList, int intStartIndex)
		{
#region DeviceData
			// aintCacheIndexes collects, in ascending order, the positions in destList from
			// intStartIndex on whose flag is Modified or Added; intModified is its length and
			// intConverted counts slots filled.
			int[] aintCacheIndexes = null;
			int intModified = 0;
			int intConverted = 0;


			// The loop body runs at most once, because both exits break; it serves as a guarded
			// block that is skipped when intStartIndex is past the last cache
			// entry.
			while (intStartIndex <= destList.Count - 1)
			{
				// キャッシュデータの中からget対象データ（編集フラグが2か4）を抽出する
				intModified = 0;
				for (int intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
				{
					switch (destList[intIndex].EditFlag)
					{
						case DevCommonV722.CEnumDefine.EEditFlag.Modified:
						case DevCommonV722.CEnumDefine.EEditFlag.Added :
							// The array grows by one on each hit: a new array one longer is made
							// and the earlier positions copied in, so hits at positions 1, 2 and 3
							// end as [1, 2, 3].
							int[] temp = aintCacheIndexes; 
							aintCacheIndexes = new int[intModified + 1];
							if (temp != null)
							{
								System.Array.Copy(temp, aintCacheIndexes, System.Math.Min(intModified + 1, temp.Length));
							}
							aintCacheIndexes[intModified] = intIndex;
							intModified = intModified + 1;
							break;
					}
				}
				// get対象データが存在しない場合
				if (intModified <= 0)
				{
					// With no Modified or Added cache entry nothing is written and 0 is returned.
					break;	// 処理を強制終了
				}

				// get対象でないデータをチェックして該当するキャッシュIndexを探し、移送する
				intConverted = 0;
				// Source entries flagged Noop, Analyzed or Deleted are written into the collected
				// cache slots in order, so the nth such source entry fills the nth collected slot.
				// Such entries beyond the collected slots are not written.
				for (int intIndex = 0; intIndex <= sourceList.Count - 1; intIndex++)
				{
					// Stops once every collected slot is filled, so later source entries are
					// ignored and the result never exceeds intModified.
					if (intConverted >= intModified)
					{
						break;
					}
					switch (sourceList[intIndex].EditFlag)
					{
						// Only source entries with the V3.1 flags Registered or Deleted are
						// written, overwriting the cache record in place. Example: cache flags
						// [Registered, Modified, Added] with start 0 give slots [1, 2]; source
						// flags [Registered, Modified, Deleted] fill slot 1 from source 0 and slot
						// 2 from source 2, returning 2.
						case CEnumDefine.EEditFlag.Registered:
						case CEnumDefine.EEditFlag.Deleted:
							ConvertItem(sourceList[intIndex], destList[aintCacheIndexes[intConverted]]);
							intConverted = intConverted + 1;
							break;
					}
				}

				break;	// 処理を強制終了
			}
			// 変換結果を返却する
			return intConverted;
		}

		/// <summary>
		/// ユーザー情報を移送
		/// </summary>
		/// <param name="dest">DeviceData変換先クラス</param>
		/// <returns>DeviceData変換先クラス</returns>
		public static DevUserAuthV722.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo source, DevUserAuthV722.CTrackInfo dest)
		{
			// A null source yields null without touching dest.
			if( source == null )	return null;
			if (dest == null)
				dest = new DevUserAuthV722.CTrackInfo();
			DevUserAuthV722.Parameter.CTrackSetting NasTrack = null;
			//追跡モード設定
			DevUserAuthV722.CTrackInfo obj = dest;
			// NasTrack is null, so ConvertTrackSetting builds a new setting object, and dest's
			// previous TrackSetting is replaced rather than updated.
			obj.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref NasTrack);
			
			//追跡モードのカウンター
			if (! ReferenceEquals( source.TrackCounter , null ) )
			{
				// Counters are rebuilt only when the source has them; with a null source counter,
				// a reused dest keeps its existing TrackCounter.
				obj.TrackCounter = new DevUserAuthV722.Parameter.CTrackCounter();
				DevUserAuthV722.Parameter.CTrackCounter objCounter = obj.TrackCounter;
				objCounter.TrackID = source.TrackCounter.TrackID;
				objCounter.TrackType = source.TrackCounter.TrackType;
				int intNas = 0;
				//トータルカウンター
				objCounter.TotalCounterList = new DevUserAuthV722.Parameter.CTypeCounterCollection();
				// Each counter list is a new collection with one new entry per source entry, so
				// old counts in a reused dest are discarded.
				for (intNas = 0;intNas <= source.TrackCounter.TotalCounterList.Count -1;intNas++)
				{
					DevUserAuthV722.Parameter.CTypeCounter ctc = null;
					objCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intNas], ref ctc));
				}
				
				//コピーカウンター
				objCounter.CopyCounterList = new DevUserAuthV722.Parameter.CTypeCounterCollection();
				for (intNas = 0;intNas <= source.TrackCounter.CopyCounterList.Count -1;intNas++)
				{
					DevUserAuthV722.Parameter.CTypeCounter ctc = null;
					objCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intNas], ref ctc));
				}
				
				//プリントカウンター
				objCounter.PrintCounterList = new DevUserAuthV722.Parameter.CTypeCounterCollection();
				for (intNas = 0;intNas <= source.TrackCounter.PrintCounterList.Count -1;intNas++)
				{
					DevUserAuthV722.Parameter.CTypeCounter ctc = null;
					objCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intNas], ref ctc));
				}
				
				//スキャン／ファクスカウンター
				objCounter.ScanFaxCounterList = new DevUserAuthV722.Parameter.CTypeCounterCollection();
				for (intNas = 0;intNas <= source.TrackCounter.ScanFaxCounterList.Count -1;intNas++)
				{
					DevUserAuthV722.Parameter.CTypeCounter ctc = null;
					objCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intNas], ref ctc));
				}
				
				//モードごとのサイズカウンター
				objCounter.TotalSizeCounterList = new DevUserAuthV722.Parameter.CSizeCounterCollection();
				for (intNas = 0;intNas <= source.TrackCounter.TotalSizeCounterList.Count -1;intNas++)
				{
					DevUserAuthV722.Parameter.CSizeCounter ctc = null;
					objCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intNas], ref ctc));
				}
			}
									
			//編集フラグ
			obj.EditFlag				= CCommon.GetEditFlag( source.EditFlag );
		
			//カウンタ削除フラグ
			obj.IsExecuteCounterClear	= source.IsExecuteCounterClear;
#endregion
			// 変換結果を返却する
			return dest;
		}
		
		/// <summary>
		/// トラック情報（追跡設定）変換
		/// </summary>
		/// <param name="dest">DeviceData変換先クラス</param>
		/// <returns>DeviceData変換先クラス</returns>
		public static DevUserAuthV722.Parameter.CTrackSetting ConvertTrackSetting(	CTrackSetting source, ref DevUserAuthV722.Parameter.CTrackSetting dest)
		{
			// A target is created only on null; its nested TotalPrint, BwPrint, ColorPrint,
			// ColorSend, BoxNumberLimit and FunctionLimit objects are filled in place.
			if (dest == null)
				dest = new DevUserAuthV722.Parameter.CTrackSetting();
			DevUserAuthV722.Parameter.CTrackSetting obj = dest;
			obj.TrackID						= source.TrackID;
			obj.TrackType					= source.TrackType;
			obj.TrackName					= source.TrackName;
			obj.TrackInfo					= source.TrackInfo;
			obj.EnableTrackPassword			= source.EnableTrackPassword;
			obj.TrackPassword				= source.TrackPassword;
			//トータルプリント運用
			DevUserAuthV722.Parameter.CTotalPrint objDevTotalPrint	= obj.TotalPrint;
			objDevTotalPrint.Limit		= source.TotalPrint.Limit;
			objDevTotalPrint.IsLimitOn	= source.TotalPrint.IsLimitOn;
			
			//BW設定
			DevUserAuthV722.Parameter.CBwPrint objDevBwPrint	= obj.BwPrint;
			objDevBwPrint.IsLimitOn				= source.BwPrint.IsLimitOn;
			objDevBwPrint.IsPrint				= source.BwPrint.IsPrint;
			objDevBwPrint.Limit					= source.BwPrint.Limit;
			
			//カラープリント設定
			DevUserAuthV722.Parameter.CColorPrint objDevColorPrint	= obj.ColorPrint;
			objDevColorPrint.IsLimitOn				= source.ColorPrint.IsLimitOn;
			objDevColorPrint.IsPrint				= source.ColorPrint.IsPrint;
			objDevColorPrint.Limit					= source.ColorPrint.Limit;

			//カラー設定送信のフラグ設定
			obj.ColorSend.IsSend					= source.ColorSend.IsSend;
			
			//ボックス数制限ITEM
			DevUserAuthV722.Parameter.CTrackBoxLimit objBoxNumberLimit	= obj.BoxNumberLimit;
			// Both the flag and value forms of the box-number limit are copied unchanged.
			objBoxNumberLimit.IsLimitOn								= source.BoxNumberLimit.IsLimitOn;
			objBoxNumberLimit.Limit									= source.BoxNumberLimit.Limit;
			objBoxNumberLimit.LimitOn								= source.BoxNumberLimit.LimitOn;
			objBoxNumberLimit.LimitValue							= source.BoxNumberLimit.LimitValue;
			
			//追跡モードファンクリミット
			DevUserAuthV722.Parameter.CFunctionLimit objUserFunctionLimit	= obj.FunctionLimit;
			//カラー、白黒設定
			if ( source.ColorPrint.IsPrint  && source.BwPrint.IsPrint )
			{
				// Copy, print-send and print limits follow color printing first: color allowed
				// gives "All" whatever the black-and-white switch, black-and-white alone gives
				// "BlackOnly", and neither gives "Off".
				objUserFunctionLimit.EnableCopy2				= "All";
				objUserFunctionLimit.EnablePrintSend2			= "All";
				objUserFunctionLimit.EnablePrint2				= "All";
			}
			else if ( !source.ColorPrint.IsPrint  && source.BwPrint.IsPrint )
			{
				objUserFunctionLimit.EnableCopy2				= "BlackOnly";
				objUserFunctionLimit.EnablePrintSend2			= "BlackOnly";
				objUserFunctionLimit.EnablePrint2				= "BlackOnly";
			}
			else if ( source.ColorPrint.IsPrint  && !source.BwPrint.IsPrint )
			{
				objUserFunctionLimit.EnableCopy2				= "All";
				objUserFunctionLimit.EnablePrintSend2			= "All";
				objUserFunctionLimit.EnablePrint2				= "All";
			}
			else
			{
				objUserFunctionLimit.EnableCopy2				= "Off";
				objUserFunctionLimit.EnablePrintSend2			= "Off";
				objUserFunctionLimit.EnablePrint2				= "Off";
			}
			if ( source.ColorSend.IsSend  )
			{
				// Scan and fax send depend only on color sending and fall back to "BlackOnly",
				// never "Off".
				objUserFunctionLimit.EnableFaxSend2		= "All";
				objUserFunctionLimit.EnableScan2		= "All";
			}
			else
			{
				objUserFunctionLimit.EnableFaxSend2	= "BlackOnly";
				objUserFunctionLimit.EnableScan2		= "BlackOnly";
			}

			//カスタムパターン設定
			obj.CopyCustomPattern.IsEnable				= false;			
			// Both custom patterns are switched off on every conversion, whatever dest held
			// before.
			obj.ScanCustomPattern.IsEnable				= false;	

			// 変換結果を返却する
			return dest;
		}
		
		/// <summary>
		/// タイプカウンター変換
		/// </summary>
		/// <param name="dest">DeviceData変換先クラス</param>
		/// <returns>DeviceData変換先クラス</returns>
		public static DevUserAuthV722.Parameter.CTypeCounter ConvertTypeCounter(CTypeCounter source, ref DevUserAuthV722.Parameter.CTypeCounter dest)
		{
			//カウンター種別 etc
			if (dest == null)
				dest = new DevUserAuthV722.Parameter.CTypeCounter();
			DevUserAuthV722.Parameter.CTypeCounter obj = dest;
			// Counter type and count are copied unchanged; a new counter is made only when dest is
			// null, as ConvertItem arranges on each call.
			obj.CounterType		= source.CounterType;
			obj.Count			= source.Count;
			return dest;
		}
		
		/// <summary>
		/// サイズカウンター変換
		/// </summary>
		/// <param name="dest">DeviceData変換先クラス</param>
		/// <returns>DeviceData変換先クラス</returns>
		public static DevUserAuthV722.Parameter.CSizeCounter ConvertSizeCounter(CSizeCounter source, ref DevUserAuthV722.Parameter.CSizeCounter dest)
		{
			//カウンター種別 etc
			if (dest == null)
				dest = new DevUserAuthV722.Parameter.CSizeCounter();
			DevUserAuthV722.Parameter.CSizeCounter obj = dest;
			// Size code and count are copied unchanged, following the same null-dest rule as
			// ConvertTypeCounter.
			obj.SizeCode			= source.SizeCode;
			obj.Count				= source.Count;
			return dest;
		}
	}
}
