/// <summary>
/// CIPFiltering クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV30.Admin
{
    /// <summary>
    /// [IPフィルタリング] データ変換
    /// </summary>
    public class CIPFiltering
    {
        #region パブリック メソッド
        /// <summary>
        /// [IPフィルタリング] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering ConvertItem(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering source,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // Delegates straight to the v3 library's V23-to-V30 IP filtering converter. dest goes
            // by ref, so an object assigned to it there is visible to the caller.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, ref dest);
        }

        /// <summary>
        /// [IPフィルタリング] 特定設定のデータ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Unlike ConvertItem, this takes no target: the v3 converter supplies the
            // address-range object, which is returned unchanged.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source);
        }
        #endregion
    }
}
