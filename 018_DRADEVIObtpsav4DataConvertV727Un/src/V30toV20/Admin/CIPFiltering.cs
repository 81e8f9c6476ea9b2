/*
 * Converts Ver30 IP address filtering settings down to Ver20 through the Ver23 model. ConvertItem
 * handles the whole filtering object and ConvertList the address-range parameter. Each first runs
 * the Ver30 library's V30toV23 converter, then passes the result to the Ver2.3 library's V23toV20
 * converter.
 */
using DataObject = DRADEVIO.bt.psa.v2.DataObject;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV20.Admin
{
    /// <summary>
    /// IPアドレスフィルタリング情報を管理するクラスです。(ユニティ⇔ユニティ) ※管理画面
    /// </summary>
    public class CIPFiltering
    {
        #region 静的なコンバートメソッド

        /// <summary>
        /// オブジェクトを変換（Ver30→Ver20）
        /// </summary>
        /// <param name="source">IPアドレスフィルタリング情報クラス(30) 変換前オブジェクト</param>
        /// <param name="dest">IPアドレスフィルタリング情報クラス(20) 変換後オブジェクト</param>
        /// <returns>IPアドレスフィルタリング情報クラス(20)</returns>
        public static DataObject.Device.AdminSetting.Network.CIPFiltering
            ConvertItem(
                DataObjectV30.Device.AdminSetting.Network.CIPFiltering source,
                ref DataObject.Device.AdminSetting.Network.CIPFiltering dest
            )
        {
            // The Ver23 intermediate begins null and is passed by ref to the first step; the
            // second step uses that step's return value.
            DataObjectV23.Device.AdminSetting.Network.CIPFiltering t30toV23 = null;
            // dest is ref, so after the call the caller's variable may refer to an object the
            // V23toV20 step created.
            return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, ref t30toV23), ref dest);
        }

        /// <summary>
        /// オブジェクトを変換（Ver30→Ver20）
        /// </summary>
        /// <param name="sourceList">IPアドレスフィルタリング情報クラス(30) 変換前オブジェクト</param>
        /// <returns>IPアドレスフィルタリング情報クラス(20)</returns>
        public static DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
                ConvertList(DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // There is no destination argument here, so the returned Ver20 object is whatever the
            // V23toV20 step produces from the Ver23 intermediate.
            return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList));
        }
        #endregion
    }
}
