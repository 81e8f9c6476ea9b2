/*
 * Converts IP address filtering settings and their address-range entries from the v4 V716 model to
 * the v2 model. It chains the V716toV30, V30toV23 and V23toV20 CIPFiltering converters, and each
 * stage's return value feeds the next. The class holds no state and does no mapping of its own.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV20.Admin
{
    using v2.DataObject.Device.AdminSetting.Network;
    using v2.DataObject.Device.AdminSetting.Network.Parameter;
    using v4.DataObjectV716.Device.AdminSetting.Network;
    using v4.DataObjectV716.Device.AdminSetting.Network.Parameter;
    /// <summary>
    /// IP Address フィルタリング変換クラス
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// IP Address フィルタリング変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CIPFiltering（変換後データ）</returns>
        public static v2.DataObject.Device.AdminSetting.Network.CIPFiltering ConvertItem(v4.DataObjectV716.Device.AdminSetting.Network.CIPFiltering source, ref v2.DataObject.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // The V23 and V30 intermediates begin as null and are passed by ref to their stages.
            // The caller's dest is given only to the last stage, which produces the returned
            // object.
            v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering V23 = null;
            v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering V30 = null;
            return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v4.DataConvertV716.UnityToUnity.V716toV30.Admin.CIPFiltering.ConvertItem(source, ref V30), ref V23), ref dest);
        }

        /// <summary>
        /// IP Address フィルタリング登録一覧変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="sourceList"> 変換前データ</param>
        /// <returns> CFilteringAddressRange（変換後データ）</returns>
        public static v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(v4.DataObjectV716.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // One address-range entry goes through the same three stages, with no destination
            // parameter at any stage.
            return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v4.DataConvertV716.UnityToUnity.V716toV30.Admin.CIPFiltering.ConvertList(sourceList)));
        }
    }
}
