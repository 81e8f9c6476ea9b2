/*
 * Converts IP address filtering settings from the V20 model to the V50 model by chaining three
 * single-step converters: V20toV23, V23toV30, then V30toV50. Nothing is copied here directly. Each
 * step's return value becomes the next step's input, and only the last step sees the caller's
 * destination.
 */
using CIPFilteringOld = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering;
using CFilteringAddressRangeOld = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;
using CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;
using CIPFilteringNew = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering;

using static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine;


namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV50.Admin
{
    /// <summary>
    /// IPアドレスフィルタリング設定値格納クラス
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// <para>IPアドレスフィルタリング設定値格納クラス(CIPFiltering)のオブジェクトのコピー</para>
        /// </summary>
        /// <param name="source">変更対象設定値旧</param>
        /// <param name="dest">変更対象設定値新</param>
        /// <remarks>
        /// IPアドレスフィルタリング設定値格納クラス(CIPFiltering)のオブジェクトのパラメータの
        /// コピーを行います。
        /// </remarks>
        public static CIPFilteringNew ConvertItem(CIPFilteringOld source, ref CIPFilteringNew dest)
        {
            // These locals serve as by-ref destinations for the two intermediate steps. Whatever
            // they hold afterwards is dropped, since only each step's return value flows onward.
            // The caller's dest is passed by ref to the final step alone, so that step can assign
            // the caller's variable.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering destV30 = null;
            return DataConvertV711.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, ref destV23), ref destV30), ref dest);
        }

        /// <summary>
        /// <para>IPアドレスフィルタリング詳細情報格納クラス(CFilteringAddressRange)のオブジェクトのコピー</para>
        /// </summary>
        /// <param name="source">変更対象設定値旧</param>
        /// <remarks>
        /// IPアドレスフィルタリング詳細情報格納クラス(CFilteringAddressRange)のオブジェクトの
        /// パラメータのコピーを行います。
        /// </remarks>
        public static CFilteringAddressRange ConvertList(CFilteringAddressRangeOld source)
        {
            // Address ranges take the same three steps but have no destination objects. Each
            // step's returned range feeds the next, innermost call first.
            return DataConvertV711.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)));
        }
    }
}
