/*
 * Converts IPv4 filtering settings and their address ranges from the v2 model into the v7.9 model.
 * Both methods pass the data through the v2-to-v2.3, v2.3-to-v3.0 and v3.0-to-v7.9 converters,
 * with the innermost call running first. Intermediate targets are null, and the caller's
 * destination is handed only to the last stage.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV79.Admin
{
    using DataObject = DRADEVIO.bt.psa.v2.DataObject;
    using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
    using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
    using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
    using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;

    /// <summary>
    /// IPv4フィルタリング変換クラス
    /// </summary>
    public class CIPFiltering
    {
        #region 情報

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObject.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV79.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // The intermediate targets start null and are passed by ref to their own stages; only
            // the objects each stage returns carry data to the next one.
            DataObjectV23.Device.AdminSetting.Network.CIPFiltering dest23 = null;
            DataObjectV30.Device.AdminSetting.Network.CIPFiltering dest30 = null;
            return DataConvertV79.UnityToUnity.V30toV79.Admin.CIPFiltering.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, ref dest23), ref dest30), ref dest);
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // A single range is converted stage by stage with no destination parameter, so the
            // object the v7.9 stage returns is exactly what the caller gets.
            return DataConvertV79.UnityToUnity.V30toV79.Admin.CIPFiltering.ConvertList(DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)));
        }

        #endregion
    }
}
