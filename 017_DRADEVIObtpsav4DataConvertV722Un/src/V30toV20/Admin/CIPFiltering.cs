/*
 * Converts V3.0 IP filtering settings and filtering address ranges to the v2 DataObject model.
 * Each value passes through the V30toV23 converter and then through the V23toV20 converter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV20.Admin
{
    public class CIPFiltering
    {
        /// <summary>IPフィルタリング設定クラスでV3.0のIPフィルタリング設定クラスからV2.7IPフィルタリング設定クラスにV3.0の情報を移動</summary>
        /// <param name="source">IPフィルタリング設定クラス(v3.0)</param>
        /// <param name="dest">IPフィルタリング設定クラス(v2.7)</param>
        /// <returns>V20で変換したIPフィルタリング設定クラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering source,
            ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // This local V2.3 holder is passed by ref to the first step. The second step converts
            // that step's return value and may assign through the caller's dest.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering rdest = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, ref rdest), ref dest);
        }
        /// <summary>
        /// IPフィルタリング情報リストをV3.0からV2.7に変換
        /// </summary>
        /// <param name="sourceList">IPフィルタリング情報リスト(v3.0)</param>
        /// <returns>フィルタリングIPアドレス情報リスト(v2.7)</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            sourceList)
        {
            // There is no destination parameter here. The address range is converted value to
            // value, and the final step's return is handed back as is.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList));
        }
    }
}
