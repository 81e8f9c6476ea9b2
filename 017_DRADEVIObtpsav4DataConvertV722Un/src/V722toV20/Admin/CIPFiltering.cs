/*
 * Converts IP filtering settings and filtering address ranges from V7.22 to V2.0 by passing them
 * through the V7.22-to-V3.0, V3.0-to-V2.3 and V2.3-to-V2.0 converters in that order, with no state
 * kept between calls.
 */
using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV20.Admin
{
    public class CIPFiltering
    {
        #region データ変換

        /// <summary>
        /// IPフィルタリング設定を変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換対象</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
             ConvertItem(
             DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.CIPFiltering source,
              ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering v23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering v30 = null;
            // v30 and v23 are local by-ref targets for the first two stages and are dropped after
            // the call; only dest is passed by ref to the last stage, so it is the only target the
            // caller can see replaced.
            return V23toV20.Admin.CIPFiltering.ConvertItem(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(V722toV30.Admin.CIPFiltering.ConvertItem(source, ref v30), ref v23), ref dest);

        }

        /// <summary>
        /// アドレスレンジを変換
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ConvertList(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // Takes one address range, since the parameter type is a single range, and returns the
            // V2.0 range produced by the last of the three stages; the value each stage returns is
            // the input of the next.
            return V23toV20.Admin.CIPFiltering.ConvertList(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(V722toV30.Admin.CIPFiltering.ConvertList(sourceList)));
        }
        #endregion
    }
}
