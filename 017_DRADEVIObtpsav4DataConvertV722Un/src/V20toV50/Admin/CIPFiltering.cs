/*
 * Converts Ver.2.0 IP filtering data to Ver.5.0 by chaining three converters: Ver.2.0 to Ver.2.3,
 * Ver.2.3 to Ver.3.0, then Ver.3.0 to Ver.5.0. Each stage takes the previous stage's return value.
 * No conversion rules live here, so behavior on null or unusual input is whatever those stages do.
 */
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV50.Admin;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter;
using v2Model = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter;
using v2Model_Item = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network;
using v23Model_Item = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using v2Conv = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin;
using v3Model = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter;
using v3Model_Item = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network;
using v3Conv = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using v5Model_Item = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV50.Admin
{
    /// <summary>
    /// IPアドレスフィルタリング(Ver.5.0用)
    /// </summary>
	public class CIPFiltering
    {
        /// <summary>
        /// フィルタリングを作成します。
        /// </summary>
        /// <param name="source">フィルタリング(Ver.2.0)</param>
        /// <param name="dest">フィルタリング(Ver.5.0)</param>
		public static v5Model_Item.CIPFiltering ConvertItem(v2Model_Item.CIPFiltering source, ref v5Model_Item.CIPFiltering dest)
        {
            // The intermediate targets start as null, so the first two stages get no existing
            // object. Whatever they assign to these locals is dropped when the method returns.
            v23Model_Item.CIPFiltering sourceName = null;
            v3Model_Item.CIPFiltering destName = null;
            // Evaluation runs inside-out. Only the last stage receives the caller's dest by ref,
            // so only it can replace the caller's variable.
            return V30toV50.Admin.CIPFiltering.ConvertItem(v3Conv.CIPFiltering.ConvertItem(v2Conv.CIPFiltering.ConvertItem(source, ref sourceName), ref destName), ref dest);
        }

        /// <summary>
        /// フィルタリング共通を作成します。
        /// </summary>
        /// <param name="source">フィルタリング利用設定(Ver.2.0)</param>
        public static CFilteringAddressRange ConvertList(v2Model.CFilteringAddressRange source)
        {
            // Lists take no dest; each stage builds its result from the previous stage's return
            // value.
            return V30toV50.Admin.CIPFiltering.ConvertList(v3Conv.CIPFiltering.ConvertList(v2Conv.CIPFiltering.ConvertList(source)));
        }
    }
}
