/*
 * Converts IP filtering settings from the v2.0 object model to v5.0 by chaining three stepwise
 * converters: v2.0 to v2.3, v2.3 to v3.0, and v3.0 to v5.0. Each stage takes the previous stage's
 * return value, so only the final stage sees the caller's dest.
 */
using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter;

using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV50.Admin
{
    public class CIPFiltering
    {
        #region パブリック処理

        /// <summary>
        /// IPフィルタリングクラスへ変換するメソッドを指します。
        /// </summary>
        /// <param name="source">IPフィルタリングクラス（変換前データ）</param>
        /// <param name="dest">IPフィルタリングクラス（変換後データ）</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // The intermediate targets start as null and are passed by ref to their stages. Only
            // the return values move along the chain, and these locals are not read afterwards.
            v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering v23Temp = null;
            v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering v30temp = null;

            return V30toV50.Admin.CIPFiltering.ConvertItem(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(
                    v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, ref v23Temp), ref v30temp), ref dest);
        }

        /// <summary>
        /// IPフィルタリングアドレス範囲コレクションクラスへ変換するメソッドを指します。
        /// </summary>
        /// <param name="source">IPフィルタリングアドレス範囲コレクションクラス（変換前データ）</param>
        /// <returns>IPフィルタリングアドレス範囲コレクションクラス（変換後データ）</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // The address-range list goes through the same three stages, innermost first, with no
            // dest object at any step.
            return V30toV50.Admin.CIPFiltering.ConvertList(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(
                    v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)));
        }
        #endregion

    }
}
