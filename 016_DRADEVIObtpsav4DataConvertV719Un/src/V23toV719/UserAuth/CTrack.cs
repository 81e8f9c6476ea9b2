/*
 * Converts V23 track information, its collection and its track-setting, type-counter and
 * size-counter parameters into V719 objects. Each method runs two converters in order, V23 to V30
 * and then V30 to V719, and holds the V30 object only in a local. No state is kept between calls,
 * so the methods can be called in any order.
 */
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using ConvertV3 = DRADEVIO.bt.psa.v3.DataConvertV30;
using DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataObjectV4 = DRADEVIO.bt.psa.v4.DataObjectV719;
using ConvertV4 = DRADEVIO.bt.psa.v4.DataConvertV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV719.UserAuth
{
  public class CTrack
  {
	public static DataObjectV4.Device.UserAuth.CTrackInfoCollection CreateCollection( DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList )
	  {
	  DataObjectV3.Device.UserAuth.CTrackInfoCollection Temp30List = null;
	  // The V30 collection is built in full before the V719 step sees any item.
	  Temp30List = ConvertV3.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( sourceList );

	  return ConvertV4.UnityToUnity.V30toV719.UserAuth.CTrack.CreateCollection( Temp30List );
	  }


	/// <summary>
	/// Even here the V30 step uses CreateCollection, so a whole intermediate list is made first.
	/// Only the final step moves items into destList from intStartIndex, and the V719
	/// MoveCollection's int result is passed back unchanged.
	/// </summary>
	public static int MoveCollection( DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV4.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
	  {
	  DataObjectV3.Device.UserAuth.CTrackInfoCollection Temp30List = null;
	  Temp30List = ConvertV3.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( sourceList );

	  return ConvertV4.UnityToUnity.V30toV719.UserAuth.CTrack.MoveCollection( Temp30List, ref destList, intStartIndex);
	  }

	/// <summary>
	/// dest is not by ref here, so the caller's variable keeps its reference; the V30 step gets a
	/// null target and its return value is used.
	/// </summary>
	public static DataObjectV4.Device.UserAuth.CTrackInfo ConvertItem( DataObjectV23.Device.UserAuth.CTrackInfo source, DataObjectV4.Device.UserAuth.CTrackInfo dest)
	  {
	  DataObjectV3.Device.UserAuth.CTrackInfo temp30 = null;
	  temp30 = ConvertV3.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, temp30);

	  return ConvertV4.UnityToUnity.V30toV719.UserAuth.CTrack.ConvertItem(temp30, dest);
	  }

	public static DataObjectV4.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting( DataObjectV23.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV4.Device.UserAuth.Parameter.CTrackSetting dest)
	  {
	  DataObjectV3.Device.UserAuth.Parameter.CTrackSetting temp30 = null;
	  // As in the other parameter methods, temp30 is passed by ref while null and then overwritten
	  // with the return value.
	  temp30 = ConvertV3.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref temp30);

	  return ConvertV4.UnityToUnity.V30toV719.UserAuth.CTrack.ConvertTrackSetting( temp30, ref dest);
	  }

	public static DataObjectV4.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter( DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV4.Device.UserAuth.Parameter.CTypeCounter dest)
	  {
	  DataObjectV3.Device.UserAuth.Parameter.CTypeCounter temp30 = null;
	  temp30 = ConvertV3.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref temp30);

	  return ConvertV4.UnityToUnity.V30toV719.UserAuth.CTrack.ConvertTypeCounter( temp30, ref dest);
	  }

	public static DataObjectV4.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter( DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV4.Device.UserAuth.Parameter.CSizeCounter dest)
	  {
	  DataObjectV3.Device.UserAuth.Parameter.CSizeCounter temp30 = null;
	  temp30 = ConvertV3.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref temp30);

	  return ConvertV4.UnityToUnity.V30toV719.UserAuth.CTrack.ConvertSizeCounter( temp30, ref dest);
	  }
  }
}
