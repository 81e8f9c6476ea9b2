/*
 * Converts V719 IP filtering network settings and filtering address ranges to V2.3 by running the
 * V719toV30 converter first and passing its result to the V30toV23 converter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV23.Admin
{
    /// <summary>
    /// 管理者設定－ネットワーク－IP Filteringをコンバートするクラスの定義
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// 管理者設定－ネットワークの情報をV2へ変更
        /// </summary>
        public static v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObjectV719.Device.AdminSetting.Network.CIPFiltering source,
            ref v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // Starts as null so the first stage supplies the V3.0 object. dest is forwarded by
            // ref, so the second stage may replace it.
            v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering v30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(V719toV30.Admin.CIPFiltering.ConvertItem(source, ref v30), ref dest);
        }

        /// <summary>
        /// Filtering検索上限アドレスを(V2.3)へ変換
        /// </summary>
        /// <param name="source">認証バージョン(V4.x)</param>
        public static v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(
           DataObjectV719.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // ConvertList takes and returns a single address-range object, not a list; both stages
            // are called in sequence with nothing done between them.
            return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(V719toV30.Admin.CIPFiltering.ConvertList(sourceList));
        }
    }
}
