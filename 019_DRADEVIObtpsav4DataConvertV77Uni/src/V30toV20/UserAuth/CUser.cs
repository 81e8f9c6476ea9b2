/*
 * Converts V30 user data to V20 via V23. Every method runs the V30toV23 CUser converter and passes
 * its result to the V23toV20 CUser converter. It covers user info collections, single users,
 * auth-user settings, and type and size counters. Return types such as CUserInfoCollection resolve
 * to the V20 DataObject types, and the tmp variables resolve to V23 parameter types. No
 * application option takes part in this direction.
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
  /// CUserのV30toV20のデータ変換クラス
  /// </summary>
  public class CUser
  {
    /// <summary>
    ///  V30toV20に変換
    /// </summary>
    /// <param name="sourceList">変換元のデータ</param>
    /// <returns>変換後のデータ</returns>
    public static CUserInfoCollection CreateCollection(
      DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList)
    {
      // The V30 list becomes a V23 collection in full before the V20 collection is built from it.
      return V23toV20.UserAuth.CUser.CreateCollection(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList));
    }

    /// <summary>
    /// V30toV20に変換しリストに格納
    /// </summary>
    /// <param name="sourceList">変換元のデータ</param>
    /// <param name="destList">変換後データ格納先</param>
    /// <param name="intStartIndex">開始番号</param>
    /// <returns>取得データの数</returns>
    public static int MoveCollection(
      DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList,
      ref CUserInfoCollection destList,
      int intStartIndex)
    {
      // A complete V23 collection is made first. The V23toV20 stage alone writes into destList
      // from intStartIndex and returns the count passed back here.
      return V23toV20.UserAuth.CUser.MoveCollection(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList),
        ref destList,
        intStartIndex);
    }

    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後のデータ</returns>
    public static CUserInfo ConvertItem(
      DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo source,
      DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo dest)
    {
      // Passing null lets the first stage supply its own V23 user. Since dest is not by ref, the
      // converted user reaches the caller through the return value.
      return V23toV20.UserAuth.CUser.ConvertItem(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, null),
        dest);
    }

    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後データ</returns>
    public static V2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(
      V3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting source,
      ref V2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting dest)
    {
      // O:1回目, N:2回目 型違いのため、一度別の型に変換させる
      CAuthUserSetting tmp = null;
      // tmp only satisfies the first stage's ref parameter; its return value is the input to the
      // second stage, which may replace dest through ref.
      return V23toV20.UserAuth.CUser.ConvertAuthUserSetting(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref tmp),
        ref dest);
    }

    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後データ</returns>
    public static V2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
      V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source,
      ref V2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
    {
      // O:1回目, N:2回目 型違いのため、一度別の型に変換させる
      CTypeCounter tmp = null;
      // Type counters go through the CUser converters, not the CTrack ones, in both stages.
      return V23toV20.UserAuth.CUser.ConvertTypeCounter(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, ref tmp),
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
      // Size counters follow the same order, with the V23 result converted into the caller's dest.
      return V23toV20.UserAuth.CUser.ConvertSizeCounter(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, ref tmp),
        ref dest);
    }
  }
}
