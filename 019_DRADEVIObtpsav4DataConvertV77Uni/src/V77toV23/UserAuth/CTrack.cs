/*
 * Converts user-authentication track data from V77 to V23: the track collection, a single track
 * entry, the track setting, and its type and size counters. Every method chains the V77toV30
 * CTrack converter into the V30toV23 CTrack converter, so the V30 model sits between the two ends.
 * The counters here go through the CTrack converters, separate from the counter methods with the
 * same types on CUser.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;

using DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV23.UserAuth
{
	/// <summary>
	/// ユーザ認証のトラック情報を変換する処理
	/// </summary>
	public class CTrack
	{
		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfoCollection sourceList)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(
				V77toV30.UserAuth.CTrack.CreateCollection(sourceList));
		}

		public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection destList,
			int intStartIndex)
		{
			// Moving first builds a full V30 collection, then lets the V30toV23 step move it into
			// destList starting at intStartIndex. destList is passed by ref, so that step can
			// replace the caller's list.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(
					V77toV30.UserAuth.CTrack.CreateCollection(sourceList), ref destList, intStartIndex);
		}

		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo dest)
		{
			// Unlike the other single-item methods, neither destination is passed by ref. The V30
			// step gets null and the V23 dest is passed by value, so the caller must use the
			// return value rather than expect dest to be reassigned.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(
					V77toV30.UserAuth.CTrack.ConvertItem(source, null), dest);
		}

		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting dest)
		{
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting DestV30 = null;
			// The V30 destination starts null; dest is by ref, so the V23 step may assign the
			// caller's variable.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(
					V77toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref DestV30), ref dest);
		}

		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter DestV30 = null;
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(
					V77toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref DestV30), ref dest);
		}

		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter DestV30 = null;
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(
					V77toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref DestV30), ref dest);
		}
	}
}
