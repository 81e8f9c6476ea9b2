/*
 * Converts V30 track data down to V20 through a V23 intermediate: track-info collections, single
 * track entries, track settings, and type and size counters. Each method calls the V30-to-V23
 * converter, then the V23-to-V20 converter with that output, and returns the final result. Methods
 * with a ref dest pass it straight through, so the last step can fill or replace the caller's
 * object. No dest is created here when it is null.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV20.UserAuth
{
	public class CTrack
	{
		/// <summary>
		/// コレクション作成
		/// </summary>
		/// <param name="sourceList">変換元リスト</param>
		public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList)
		{
			// The V20 collection is built only from the V23 collection returned here, not from
			// sourceList.
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection list2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList);

			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(list2);
		}


		/// <summary>
		/// リスト移動
		/// </summary>
		/// <param name="sourceList">移動元リスト</param>
		/// <param name="destList">移動先のリスト</param>
		/// <param name="intStartIndex">移動を開始するターゲット番号</param>
		/// <returns>移動完了数</returns>
		public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
		{
			// The whole V30 list is converted before moving. intStartIndex is interpreted by the
			// V23-to-V20 MoveCollection, and its moved-item count is returned as is.
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection list2
				= DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList);

			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(list2, ref destList, intStartIndex);
		}




		/// <summary>
		/// トラック設定データ情報(各トラック)
		/// </summary>
		public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo dest)
		{
			// Passing null as the V23 target gives the first step no existing object, so its
			// return value is the only V23 entry used.
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, null);

			// dest is a plain parameter, so the caller's variable cannot be reassigned; the
			// returned V20 entry is the result.
			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(source2, dest);
		}


		/// <summary>
		/// トラック設定(各トラック設定データ両方に持つ使用制限・トラック数制限)
		/// </summary>
		public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting dest)
		{
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting source2 = null;
			// source2 is both the ref target and the receiver of the return value, and the return
			// value wins.
			source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source , ref source2);

			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(source2, ref dest);
		}
		public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source2 = null;
			// Type and size counters repeat that pattern, with one converter pair per counter
			// type.
			source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref source2);

			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(source2, ref dest);
		}
		public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source2 = null;
			source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref source2);

			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(source2, ref dest);
		}


	}
}
