/*
 * Exposes the V23-to-V30 conversion of track info by forwarding each call to the matching
 * DataConvertV30 CTrack method with the same arguments. Collections, single entries, the track
 * setting, and the type and size counters each have their own wrapper, and every result comes back
 * unchanged.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV30.UserAuth
{
	public class CTrack
	{
		public static psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList);
		}
		/// <summary>
		/// Both the start index and the returned int pass through untouched, so the V30 converter
		/// alone defines what they mean.
		/// </summary>
		public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList, ref psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, ref destList, intStartIndex);
		}
		/// <summary>
		/// Unlike the other wrappers, this one passes dest by value. The V30 converter can change
		/// the object the caller passed but cannot make the caller's variable point at a new one,
		/// so callers should use the return value.
		/// </summary>
		public static psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo source, psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest);
		}
		/// <summary>
		/// The track setting and counter wrappers take dest by reference, so a replacement assigned
		/// by the V30 converter reaches the caller's variable.
		/// </summary>
		public static psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting source, ref psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref dest);
		}
		public static psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source, ref psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref dest);
		}
		public static psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source, ref psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref dest);
		}
	}
}
