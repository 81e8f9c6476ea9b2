/*
 * Converts V23 track data to V77: track info lists, single items, track settings, and type and
 * size counters. Each method feeds the V23 object through the V23toV30 converter, then passes the
 * resulting V30 object to the matching V30toV77 method. No field mapping lives here; each method
 * only fixes the order of the two stages and threads the caller's destination through to the
 * second. The intermediate V30 object is created per call and dropped afterwards.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV77.UserAuth
{
	using V20 = DRADEVIO.bt.psa.v2;
	using V30 = DRADEVIO.bt.psa.v3;
	using V77 = DRADEVIO.bt.psa.v4;
	using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

	using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
	using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
	using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;
	using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
	using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth;
	using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
	using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;

	/// <summary>
	/// CTrackのV23toV77変換クラス
	/// </summary>
	public class CTrack
	{
		/// <summary>
		/// V23からV77へ変換
		/// </summary>
		/// <param name="sourceList">変換元のデータ</param>
		/// <returns>変換後のデータ</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfoCollection CreateCollection(
		  DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList)
		{
			// The whole V23 list becomes a V30 collection first, then a new V77 collection is
			// built from it.
			return V30toV77.UserAuth.CTrack.CreateCollection(V23toV30.UserAuth.CTrack.CreateCollection(sourceList));
		}
		/// <summary>
		/// V23からV77へ変換しリストに格納する
		/// </summary>
		/// <param name="sourceList">変換元のデータ</param>
		/// <param name="destList">変換後データ格納先</param>
		/// <param name="intStartIndex">開始番号</param>
		/// <returns>変換後のデータ</returns>
		public static int MoveCollection(
		  DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList,
		  ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfoCollection destList,
		  int intStartIndex)
		{
			// The first stage always builds a fresh V30 collection. Only the second stage writes
			// into destList, starting at intStartIndex, and its int result is passed back
			// unchanged.
			return V30toV77.UserAuth.CTrack.MoveCollection(V23toV30.UserAuth.CTrack.CreateCollection(sourceList), ref destList, intStartIndex);
		}
		/// <summary>
		/// V23からV77へ変換
		/// </summary>
		/// <param name="source">変換元のデータ</param>
		/// <param name="dest">変換後のデータ</param>
		/// <returns>変換後のデータ</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfo ConvertItem(
		  DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo source,
		  DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfo dest)
		{
			// tmp stays null and is passed by value, so the first stage chooses its own V30
			// target.
			V30.DataObjectV30.Device.UserAuth.CTrackInfo tmp = null;
			// dest is not passed by ref here. The second stage can fill the given object but
			// cannot hand a replacement back through this parameter, so the converted item comes
			// back through the return value.
			return V30toV77.UserAuth.CTrack.ConvertItem(V23toV30.UserAuth.CTrack.ConvertItem(source, tmp), dest);
		}

		/// <summary>
		/// V23からV77へ変換
		/// </summary>
		/// <param name="source">変換元のデータ</param>
		/// <param name="dest">変換後のデータ</param>
		/// <returns>変換後データ</returns>
		public static V77.DataObjectV77.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(
		  V20.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting source,
		  ref V77.DataObjectV77.Device.UserAuth.Parameter.CTrackSetting dest)
		{
			V30.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting tmp = null;
			// The ref dest lets the V30toV77 stage assign a new setting object into the caller's
			// variable.
			return V30toV77.UserAuth.CTrack.ConvertTrackSetting(V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref tmp), ref dest);
		}

		/// <summary>
		/// V23からV77へ変換
		/// </summary>
		/// <param name="source">変換元のデータ</param>
		/// <param name="dest">変換後のデータ</param>
		/// <returns>変換後のデータ</returns>
		public static V77.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
		  V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source,
		  ref V77.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			V30.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter tmp = null;
			// Counters go through the CTrack converters of both stages, not the CUser ones.
			return V30toV77.UserAuth.CTrack.ConvertTypeCounter(V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref tmp), ref dest);
		}

		/// <summary>
		/// V23からV77へ変換
		/// </summary>
		/// <param name="source">変換元のデータ</param>
		/// <param name="dest">変換後のデータ</param>
		/// <returns>変換後のデータ</returns>
		public static V77.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
		  V20.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source,
		  ref V77.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			V30.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter tmp = null;
			// Size counters take the same two-stage order, with dest passed by ref to the second
			// stage.
			return V30toV77.UserAuth.CTrack.ConvertSizeCounter(V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref tmp), ref dest);
		}
	}
}
