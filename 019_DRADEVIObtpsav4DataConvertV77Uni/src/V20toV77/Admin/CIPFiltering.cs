/*
 * Converts v2 IP address filtering settings and single filtering address ranges to the v77 model.
 * Both methods push the data through V20toV23, V23toV30 and V30toV77 in that order, so every field
 * rule comes from those converters rather than from this class. ConvertItem threads its own v23
 * and v30 holders by ref and passes the caller's dest only to the last step. ConvertList takes no
 * destination and returns whatever the chain yields.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV77.Admin
{
    /// <summary>IPアドレスフィルタリング変換クラス</summary>
    public class CIPFiltering
    {
        /// <summary>
        /// IPアドレスフィルタリングを変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering dest)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering);
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering _oFilter23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _oFilter30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering);
            // The innermost call runs first: the v23 result feeds the v30 step, and the v30 result
            // feeds the v77 step, which also receives dest.
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, ref _oFilter23), ref _oFilter30), ref dest);
            return _rtValue;
        }

        /// <summary>
        /// IPアドレスフィルタリングのリストを変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CFilteringAddressRange);
            // Takes and returns one address range and runs it through the same three-step chain.
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)));
            return _rtValue;
        }
    }
}
