/*
 * Converts IP filtering settings from V77 to V20 by chaining the V77→V30, V30→V23 and V23→V20
 * converters. The class keeps no state and maps no fields itself. ConvertItem handles the whole
 * filtering object and ConvertList a single address-range entry. In both, the innermost V77→V30
 * call runs first and each result feeds the next stage.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter;

using v2_DataObject = DRADEVIO.bt.psa.v2.DataObject;
using v3_DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;
using v2_DataObject_v2 = DRADEVIO.bt.psa.v2.DataObjectV23;
using v4_DataObject = DRADEVIO.bt.psa.v4.DataObjectV77;
using V23 = DRADEVIO.bt.psa.v2.DataConvertV23;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV20.Admin
{
    /// <summary>
    /// IPフィルタリングが指定したIPアドレスの通信を許可または拒否するかどうかを設定します。
    /// </summary>
    public class CIPFiltering
    {
        #region "Public method"
        /// <summary>
        /// IPフィルタリング情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">返還先の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.AdminSetting.Network.CIPFiltering ConvertItem(v4_DataObject.Device.AdminSetting.Network.CIPFiltering source, ref v2_DataObject.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // The intermediate targets start as null and are passed by ref, so only the final
            // V23→V20 stage works with the caller's dest.
            v2_DataObject_v2.Device.AdminSetting.Network.CIPFiltering v2 = null;
            v3_DataObject.Device.AdminSetting.Network.CIPFiltering v3 = null;
            // The returned object is whatever the V23→V20 stage gives back for dest.
            return V23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(UnityToUnity.V77toV30.Admin.CIPFiltering.ConvertItem(source, ref v3), ref v2), ref dest);
        }

        /// <summary>
        /// 接続先制限の制限対象のアドレス範囲情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(v4_DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // Input and output here are single CFilteringAddressRange objects, and each one goes
            // through the same three stages.
            return V23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(UnityToUnity.V77toV30.Admin.CIPFiltering.ConvertList(sourceList)));
        }
        #endregion
    }
}
