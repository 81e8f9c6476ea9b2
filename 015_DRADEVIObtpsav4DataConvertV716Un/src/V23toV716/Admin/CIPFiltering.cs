/// <summary>
/// CIPFiltering クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV716.Admin
{
    /// <summary>
    /// Converts V23 IP filtering settings to V716 by routing them through the V30 object model. The
    /// v3 library handles the first step and the V30-to-V716 converter handles the second.
    /// </summary>
    public class CIPFiltering
    {
        #region パブリック メソッド
        /// <summary>
        /// [IPフィルタリング] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.CIPFiltering ConvertItem(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering source,
            ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.CIPFiltering dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering Src1 = null;
            // The V30 intermediate starts as null and is received both through ref and as the
            // return value. The returned object is what the second stage converts.
            Src1 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, ref Src1);

            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Admin.CIPFiltering.ConvertItem(Src1, ref dest);
        }

        /// <summary>
        /// [IPフィルタリング] 特定設定のデータ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange dest = null;

            // The V30 address range comes solely from this call's return value. The local named
            // dest is that intermediate, not a target supplied by the caller.
            dest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source);

            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Admin.CIPFiltering.ConvertList(dest);
        }

        #endregion
    }
}
