/*
 * Converts V30 track information, its collection and its track-setting, type-counter and
 * size-counter parameters down to V20 in two steps, V30 to V23 and then V23 to V20. Each method
 * keeps the V23 object in a local and returns what the V20 converter returns. Unlike the weekly
 * timer conversion, no method here creates a V20 target itself, so a null dest is passed on as is.
 */
using DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using ConvertV2 = DRADEVIO.bt.psa.v2.DataConvertV23;
using DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataObjectV4 = DRADEVIO.bt.psa.v4.DataObjectV719;
using ConvertV4 = DRADEVIO.bt.psa.v4.DataConvertV719;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV20.UserAuth
{
  public class CTrack
  {
	public static DataObjectV2.Device.UserAuth.CTrackInfoCollection CreateCollection( DataObjectV3.Device.UserAuth.CTrackInfoCollection sourceList )
	  {
	  DataObjectV23.Device.UserAuth.CTrackInfoCollection Temp23List = null;
	  // The V23 collection is built in full before the V20 collection is created from it.
	  Temp23List = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( sourceList );

	  return  ConvertV2.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection( Temp23List );
	  }

	public static int MoveCollection( DataObjectV3.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV2.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
	  {
	  DataObjectV23.Device.UserAuth.CTrackInfoCollection Temp23List = null;
	  // The V23 step uses CreateCollection even for a move, building the whole intermediate list.
	  // Only the V20 step writes into destList from intStartIndex, and its int result is returned
	  // unchanged.
	  Temp23List = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( sourceList );

	  return  ConvertV2.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( Temp23List, ref destList, intStartIndex );
	  }

	public static DataObjectV2.Device.UserAuth.CTrackInfo ConvertItem( DataObjectV3.Device.UserAuth.CTrackInfo source, DataObjectV2.Device.UserAuth.CTrackInfo dest)
	  {
	  DataObjectV23.Device.UserAuth.CTrackInfo Temp23 = null;
	  // Temp23 goes in as null and by value, so only the returned object carries the V23 result.
	  Temp23 = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( source, Temp23 );
	  // dest is by value here, so the caller's reference is never swapped, unlike the ref methods
	  // below.
	  return ConvertV2.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem( Temp23, dest );
	  }
	
	public static DataObjectV2.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting( DataObjectV3.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV2.Device.UserAuth.Parameter.CTrackSetting dest )
	  {
	  DataObjectV23.Device.UserAuth.Parameter.CTrackSetting Temp23 = null;
	  // Temp23 is passed by ref while null and then takes the return value.
	  Temp23 = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( source, ref Temp23 );
	  // dest is by ref, so the caller's variable may point to a new object afterwards.
	  return ConvertV2.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting( Temp23, ref dest );
	  }

	public static DataObjectV2.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter( DataObjectV3.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV2.Device.UserAuth.Parameter.CTypeCounter dest )
	  {
	  DataObjectV23.Device.UserAuth.Parameter.CTypeCounter Temp23 = null;
	  Temp23 = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( source, ref Temp23 );

	  return ConvertV2.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter( Temp23, ref dest );
	  }
	
	public static DataObjectV2.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter( DataObjectV3.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV2.Device.UserAuth.Parameter.CSizeCounter dest )
	  {
	  DataObjectV23.Device.UserAuth.Parameter.CSizeCounter Temp23 = null;
	  Temp23 = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( source, ref Temp23 );

	  return ConvertV2.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter( Temp23, ref dest );
	  }
  }
}
