/*
 * Converts V30 IP-filtering settings to the V20 DataObject types by routing them through the V23
 * converters, V30toV23 first and then V23toV20. ConvertItem handles the whole filtering object
 * with a caller-supplied destination. ConvertList converts an address-range object and takes no
 * destination.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV20.Admin
{
  using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network;
  using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter;
  using V2 = DRADEVIO.bt.psa.v2;
  using V20 = DRADEVIO.bt.psa.v2;
  using V3 = DRADEVIO.bt.psa.v3;
  using V4 = DRADEVIO.bt.psa.v4;

  /// <summary>
  /// CIPFilteringのV30toV20のデータ変換クラス
  /// </summary>
  public class CIPFiltering
  {
    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後EWBデータ</returns>
    public static V20.DataObject.Device.AdminSetting.Network.CIPFiltering ConvertItem(
        V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering source,
        ref V20.DataObject.Device.AdminSetting.Network.CIPFiltering dest)
    {
      // O:1回目, N:2回目 型違いのため、一度別の型に変換させる
      V20.DataObjectV23.Device.AdminSetting.Network.CIPFiltering tmpSource = null;
      // tmpSource only satisfies the first stage's ref parameter; its return value is what the
      // V23toV20 stage converts, and that stage may replace dest.
      return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(
          DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, ref tmpSource),
          ref dest);
    }

    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="sourceList">変換元のデータ</param>
    /// <returns>変換後のデータ</returns>
    public static V20.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(
        V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
    {
      // The range goes through the same two stages with no destination argument, so the V20 result
      // comes only from the second stage's return value.
      return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(
          DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(
          sourceList));
    }
  }
}
