/*
 * Exposes V23 to V30 conversions for track info: the collection, a single record, and its setting,
 * type counter and size counter parameters. Each method passes its arguments unchanged to the
 * same-named method of the DataConvertV30 UserAuth CTrack converter and returns that result.
 * Ordering and null handling are therefore that converter's.
 */
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;

using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;

using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV30.UserAuth
{
	public class CTrack
	{
		#region ConvertItem
		/// <summary>
		/// CTrackInfoCollection
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList)
		{
			// Returns a V30 collection that the converter builds from the V23 list, with no
			// destination argument involved.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList);
		}

		/// <summary>
		/// CTrackInfoCollection(リスト)
		/// </summary>
		/// <param name="sourceList"></param>
		/// <param name="destList"></param>
		/// <param name="intStartIndex"></param>
		/// <returns></returns>
		public static Int32 MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList,
											ref CTrackInfoCollection destList, Int32 intStartIndex)
		{
			// destList is forwarded by ref together with the start index, and the converter's
			// Int32 result is returned as is.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, ref destList, intStartIndex);
		}

		/// <summary>
		/// CTrackInfo
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static CTrackInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo source, CTrackInfo dest)
		{
			// Unlike the other methods here, dest is passed by value, so this call cannot replace
			// the caller's variable; rely on the returned CTrackInfo.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest);
		}
		#endregion

		#region Parameter
		/// <summary>
		/// ConvertTrackSetting
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest)
		{
			// dest is passed by ref, so the converter may assign a new setting to the caller's
			// variable.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref dest);
		}

		/// <summary>
		/// ConvertTypeCounter
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
		{
			// Counter parameters follow the same ref pattern, and the returned CTypeCounter is the
			// converter's result unchanged.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref dest);
		}

		/// <summary>
		/// ConvertSizeCounter
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
		{
			// This works the same way as ConvertTypeCounter, but for the size counter.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref dest);
		}
		#endregion
	}
}
