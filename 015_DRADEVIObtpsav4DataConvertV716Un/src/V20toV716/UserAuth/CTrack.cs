/*
 * Upgrades version-2 user tracking data to the V716 user-auth layout. Track info collections,
 * single entries, track settings, and type and size counters each go through the V20-to-V23 and
 * V23-to-V30 converters before the V30-to-V716 step. A collection move builds a complete V30
 * collection first, then lets the last stage write into the caller's list from a start index.
 */
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter;
using V2Parameter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter;
using V2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using V23Parameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using V3 = DRADEVIO.bt.psa.v3;
using V30Parameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;
using V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.UserAuth;


namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV716.UserAuth
{
  public class CTrack
  {
    public static CTrackInfoCollection CreateCollection(
      V2.CTrackInfoCollection sourceList)
    {
      // Each stage's returned collection is the next stage's source, and no destination is
      // involved.
      return UnityToUnity.V30toV716.UserAuth.CTrack.CreateCollection(V23toV30.UserAuth.CTrack.CreateCollection(V20toV23.UserAuth.CTrack.CreateCollection(sourceList)));
    }

    public static int MoveCollection(
      V2.CTrackInfoCollection sourceList,
      ref CTrackInfoCollection destList,
      int intStartIndex)
    {
      // Returns whatever int the V30-to-V716 move produces after filling destList from
      // intStartIndex.
      return UnityToUnity.V30toV716.UserAuth.CTrack.MoveCollection(V23toV30.UserAuth.CTrack.CreateCollection(V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
    }

    public static CTrackInfo ConvertItem(V2.CTrackInfo source, CTrackInfo dest)
    {
      // Here dest is passed by value. The typed null casts tell the compiler which intermediate
      // ConvertItem to call and give those stages no existing target.
      return UnityToUnity.V30toV716.UserAuth.CTrack.ConvertItem(V23toV30.UserAuth.CTrack.ConvertItem(V20toV23.UserAuth.CTrack.ConvertItem(source, (V23.CTrackInfo) null), (V3.DataObjectV30.Device.UserAuth.CTrackInfo) null), dest);
    }

    public static CTrackSetting ConvertTrackSetting(
      V2Parameter.CTrackSetting source,
      ref CTrackSetting dest)
    {
      // The intermediate targets start null, so only the caller's dest is filled by the last
      // stage.
      V23Parameter.CTrackSetting destV23 = null;
      V30Parameter.CTrackSetting destV30 = null;
      return UnityToUnity.V30toV716.UserAuth.CTrack.ConvertTrackSetting(V23toV30.UserAuth.CTrack.ConvertTrackSetting(V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref destV23), ref destV30), ref dest);
    }

    public static CTypeCounter ConvertTypeCounter(
      V2Parameter.CTypeCounter source,
      ref CTypeCounter dest)
    {
      V23Parameter.CTypeCounter destV23 = null;
      V30Parameter.CTypeCounter destV30 = null;
      // Type counters follow the same chain, with fresh null intermediates on each call.
      return UnityToUnity.V30toV716.UserAuth.CTrack.ConvertTypeCounter(V23toV30.UserAuth.CTrack.ConvertTypeCounter(V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref destV23), ref destV30), ref dest);
    }

    public static CSizeCounter ConvertSizeCounter(
      V2Parameter.CSizeCounter source,
      ref CSizeCounter dest)
    {
      V23Parameter.CSizeCounter destV23 = null;
      V30Parameter.CSizeCounter destV30 = null;
      // Size counters take the same path as type counters.
      return UnityToUnity.V30toV716.UserAuth.CTrack.ConvertSizeCounter(V23toV30.UserAuth.CTrack.ConvertSizeCounter(V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref destV23), ref destV30), ref dest);
    }
  }
}
