/*
 * Converts V30 track data to V20 by running it through V23. Each method calls the V30toV23 CTrack
 * converter and hands its result to the V23toV20 CTrack converter. It covers track info
 * collections, single track infos, track settings, and type and size counters. Unqualified return
 * types such as CTrackInfoCollection resolve to the V20 DataObject types. The unqualified tmp
 * types resolve to the V23 parameter types that the first stage fills.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV20.UserAuth
{
  using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth;
  using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
  using DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;
  using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth;
  using V2 = DRADEVIO.bt.psa.v2;
  using V3 = DRADEVIO.bt.psa.v3;
  using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20;

  /// <summary>
  /// CTrackのV30toV20のデータ変換クラス
  /// </summary>
  public class CTrack
  {
    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="sourceList">変換元のデータ</param>
    /// <returns>変換後のデータ</returns>
    public static CTrackInfoCollection CreateCollection(
      DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList)
    {
      // The whole V30 list is turned into a V23 collection, and a V20 collection is built from
      // that.
      return V23toV20.UserAuth.CTrack.CreateCollection(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList));
    }

    /// <summary>
    /// V30toV20に変換しリストに格納
    /// </summary>
    /// <param name="sourceList">変換元のデータ</param>
    /// <param name="destList">変換後データ格納先</param>
    /// <param name="intStartIndex">開始番号</param>
    /// <returns>取得データの数</returns>
    public static int MoveCollection(
      DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList,
      ref CTrackInfoCollection destList,
      int intStartIndex)
    {
      // The first stage always produces a complete V23 collection. Only the second stage writes
      // into destList starting at intStartIndex and yields the returned count.
      return V23toV20.UserAuth.CTrack.MoveCollection(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList),
        ref destList,
        intStartIndex);
    }

    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後のデータ</returns>
    public static CTrackInfo ConvertItem(
      DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo source,
      DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo dest)
    {
      // null is passed as the first stage's target, so that stage supplies its own V23 object.
      // dest is not by ref, so a replacement made by the second stage reaches the caller only
      // through the return value.
      return V23toV20.UserAuth.CTrack.ConvertItem(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, null),
        dest);
    }

    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns> 変換後データ </returns>
    public static V2.DataObject.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(
      V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting source,
      ref V2.DataObject.Device.UserAuth.Parameter.CTrackSetting dest)
    {
      // O:1回目, N:2回目 型違いのため、一度別の型に変換させる
      CTrackSetting tmp = null;
      // The V23 track setting returned by the first stage is what the V23toV20 stage converts, and
      // ref dest lets that stage replace the caller's variable.
      return V23toV20.UserAuth.CTrack.ConvertTrackSetting(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref tmp),
        ref dest);
    }

    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns> 変換後データ </returns>
    public static V2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
      V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source,
      ref V2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
    {
      // O:1回目, N:2回目 型違いのため、一度別の型に変換させる
      CTypeCounter tmp = null;
      // Type counters take the same route through the CTrack converters of both stages.
      return V23toV20.UserAuth.CTrack.ConvertTypeCounter(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref tmp),
        ref dest);
    }

    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後データ</returns>
    public static V2.DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
      V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source,
      ref V2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
    {
      // O:1回目, N:2回目 型違いのため、一度別の型に変換させる
      CSizeCounter tmp = null;
      // Size counters likewise: the V30toV23 result goes into V23toV20, with dest by ref.
      return V23toV20.UserAuth.CTrack.ConvertSizeCounter(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref tmp),
        ref dest);
    }
  }
}
