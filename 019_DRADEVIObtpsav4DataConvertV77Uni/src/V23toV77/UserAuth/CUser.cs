/*
 * Converts V23 user data to V77 by running each object through V23toV30 and then the matching
 * V30toV77 CUser method. The application option is used only by the second stage. It is forwarded
 * for collections, single users and auth-user settings; the type and size counter conversions take
 * no option. Each call creates its own V30 intermediate, and the caller's destination reaches only
 * the second stage.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV77.UserAuth
{
  using V20 = DRADEVIO.bt.psa.v2;
  using V30 = DRADEVIO.bt.psa.v3;
  using V77 = DRADEVIO.bt.psa.v4;
  using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

  using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
  using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;
  using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth;
  using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
  using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;

  /// <summary>
  /// CUserのV23toV77変換クラス
  /// </summary>
  public class CUser
  {
    /// <summary>
    /// V23からV77へ変換
    /// </summary>
    /// <param name="sourceList">変換元のデータ</param>
    /// <returns>変換後のデータ</returns>
    public static CUserInfoCollection CreateCollection(
      DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
    {
      // The V23 list becomes a V30 collection, which the second stage turns into a new V77
      // collection using oAppOption.
      return V30toV77.UserAuth.CUser.CreateCollection(V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption);
    }

    /// <summary>
    /// V23からV77へ変換しリストに格納
    /// </summary>
    /// <param name="sourceList">変換元のデータ</param>
    /// <param name="destList">変換後データ格納先</param>
    /// <param name="intStartIndex">開始番号</param>
    /// <returns>変換後のデータ</returns>
    public static int MoveCollection(
      DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList,
      ref CUserInfoCollection destList,
      int intStartIndex, CAppOption oAppOption)
    {
      // Even for a move, the first stage builds a complete V30 collection. Only the V30toV77 stage
      // writes into destList from intStartIndex and returns the int passed back here.
      return V30toV77.UserAuth.CUser.MoveCollection(V23toV30.UserAuth.CUser.CreateCollection(sourceList), ref destList, intStartIndex, oAppOption);
    }

    /// <summary>
    /// V23からV77へ変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後のデータ</returns>
    public static CUserInfo ConvertItem(
      DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo source,
    DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
    {
      // tmp is null and passed by value, so the V23toV30 stage picks its own V30 target.
      V30.DataObjectV30.Device.UserAuth.CUserInfo tmp = null;
      // dest is not by ref, so any replacement object made by the second stage is visible only
      // through the return value.
      return V30toV77.UserAuth.CUser.ConvertItem(V23toV30.UserAuth.CUser.ConvertItem(source, tmp), dest, oAppOption);
    }

    /// <summary>
    /// V23からV77へ変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後データ</returns>
    public static CAuthUserSetting ConvertAuthUserSetting(
      V20.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting source,
      ref V77.DataObjectV77.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
    {
      V30.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting tmp = null;
      // The ref dest lets the second stage replace the caller's variable; oAppOption is applied
      // there, after the V30 step.
      return V30toV77.UserAuth.CUser.ConvertAuthUserSetting(V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref tmp), ref dest, oAppOption);
    }

    /// <summary>
    /// V23からV77へ変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後のデータ</returns>
    public static CTypeCounter ConvertTypeCounter(
      V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source,
    ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter dest)
    {
      V30.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter tmp = null;
      // Counters use CUser converters in both stages and need no application option.
      return V30toV77.UserAuth.CUser.ConvertTypeCounter(V23toV30.UserAuth.CUser.ConvertTypeCounter(source, ref tmp), ref dest);
    }

    /// <summary>
    /// V23からV77へ変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後のデータ</returns>
    public static CSizeCounter ConvertSizeCounter(
      V20.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source,
    ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter dest)
    {
      V30.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter tmp = null;
      // Same order as the type counter: the V23toV30 result feeds V30toV77, with dest by ref.
      return V30toV77.UserAuth.CUser.ConvertSizeCounter(V23toV30.UserAuth.CUser.ConvertSizeCounter(source, ref tmp), ref dest);
    }
  }
}
