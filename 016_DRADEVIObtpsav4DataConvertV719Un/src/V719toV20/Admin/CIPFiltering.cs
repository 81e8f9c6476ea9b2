/*
 * Converts IP filtering settings, and single address-range entries, from V719 objects to v2 V20
 * objects by passing them through the V30 converter and then the V23 converter. Both methods are
 * pure chains, and all field mapping happens in the called converters.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV20.Admin
{
    using sCItem = DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.CIPFiltering;
    using sCCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;

    using dCItem = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering;
    using dCCollection = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;

    using dCItemV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering;
    using dCCollectionV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;


    using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin;

    using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin;

    using V719toV30 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30.Admin;

    using VioletFilter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;
    using dCItemV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering;

    /// <summary>
    /// IPフィルタリングデータのデータ変換を行うクラス
    /// </summary>
    public class CIPFiltering
    {
        #region 移送（ConvertItem)
        /// <summary>
        /// 個別データクラス移送
        /// </summary>
        /// <param name="source">変換元Collection</param>
        /// <param name="dest">変換後Collection</param>
        /// <returns>変換後Collection</returns>
        public static dCItem ConvertItem(sCItem source, ref dCItem dest)
        {
            // temp1 is the ref target of the V30-to-V23 step and temp2 that of the V719-to-V30
            // step. Neither is read afterwards, because the data moves forward by return value.
            dCItemV23 temp1 = null; //ボール紙の箱
            dCItemV30 temp2 = null; //ボール紙の箱

            //直接変換するとうまくいかないため、 V23に変換してから変換してます
            return V23toV20.CIPFiltering.ConvertItem(V30toV23.CIPFiltering.ConvertItem(V719toV30.CIPFiltering.ConvertItem(source, ref temp2), ref temp1), ref dest);
        }

        /// <summary>
        /// 個別リストデータクラス移送
        /// </summary>
        /// <param name="source">変換元リストデータクラス</param>
        /// <param name="dest">変換先リストデータクラス</param>
        /// <returns>変換後リストデータクラス</returns>
        public static dCCollection ConvertList(sCCollection sourceList)
        {
            // sourceList is a single CFilteringAddressRange, not a list. This converts one range
            // entry through V30 and V23 into the v2 range type, with no destination or option
            // argument at any step.
            return V23toV20.CIPFiltering.ConvertList(V30toV23.CIPFiltering.ConvertList(V719toV30.CIPFiltering.ConvertList(sourceList)));
        }
        #endregion
    }
}
