/*
 * Converts IP filtering settings and their filtering address ranges from the v2 data object to the
 * V50 one by passing them through three stage converters in a row: V20 to V23, V23 to V30, then
 * V30 to V50. The output of each stage is the input of the next, and no state is kept between
 * calls. Only the item conversion takes a destination, and it is handed by ref to the last stage
 * alone.
 */
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter;
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV50.Admin
{
    #region クラス

    /// <summary>
    /// IPフィルタリング情報コンバート処理
    /// </summary>
    public class CIPFiltering
    {

        #region パブリックメソッド

        /// <summary>
        /// IPフィルタの2005対応用のコンバート処理
        /// </summary>
        /// <param name="source">IPフィルタ（コンバート元）</param>
        /// <param name="dest">IPフィルタ（コンバート済み）IN/OUT引数</param>
        /// <returns>IPフィルタ（コンバート済み）</returns>
        public static v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering ConvertItem(v2.DataObject.Device.AdminSetting.Network.CIPFiltering source, ref v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // Both working objects start as null and serve only as ref targets for the first two
            // stages. The data itself moves from stage to stage through the return values.
            v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering wkDataV23 = null;
            v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering wkDataV30 = null;
            //次コンバート用作業データの作成
            //バージョンを今回分をV30としてコンバートを行う。
            return V30toV50.Admin.CIPFiltering.ConvertItem(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, ref wkDataV23)
                , ref wkDataV30), ref dest);
        }

        /// <summary>
        /// フィルタリングアドレスリストのコンバート処理
        /// </summary>
        /// <param name="source">フィルタリングアドレスリスト（コンバート元）</param>
        /// <returns>フィルタリングアドレスリスト（コンバート済み） IN/OUT引数</returns>
        public static v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // The innermost call runs first, so the address range goes from V20 to V23, then V23
            // to V30, then V30 to V50, and the last stage's result is returned.
            return V30toV50.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)));
        }

        #endregion

    }
    #endregion

}
