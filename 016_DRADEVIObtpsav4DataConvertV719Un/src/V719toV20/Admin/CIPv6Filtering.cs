/*
 * Converts the IPv6 filtering settings of a V719 object into a v2 V20 filtering object. Unlike the
 * neighbouring converters, it builds the intermediate V23 object itself, copying the IPv6
 * admission and rejection data into it. Only then does it hand that object to the V23-to-V20
 * converter, so no V30 step is involved.
 */
using System;

using dCItem = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering;
using dCCollection = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;
using dCItemV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering;
using dCCollectionV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;
using sCItemV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.CIPFiltering;
using sCCollectionV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;
using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV20.Admin
{
    /// <summary>
    /// IPフィルタリングデータのデータ変換を行うクラス
    /// </summary>
    public class CIPv6Filtering
    {
        #region 移送（ConvertItem)
        /// <summary>
        /// 個別データクラス移送
        /// </summary>
        /// <param name="source">変換元Collection</param>
        /// <param name="dest">変換後Collection</param>
        /// <returns>変換後Collection</returns>
        public static dCItem ConvertItem(sCItemV719 source, ref dCItem dest)
        {
            //「認可」プロパティを設定する。
            int i = 0;
            // The IPv6 admission and rejection data go into the V23 object's plain Admission and
            // Rejection members, so the final step treats them as ordinary filtering lists. Both
            // members must be non-null after construction because they are used straight away, and
            // a null source throws NullReferenceException on the next line.
            dCItemV23 tempV23Data = new dCItemV23();
            tempV23Data.Admission.IsEnable = source.IPv6Admission.IsEnable;

            // i <= Count - 1 is the same as i < Count. With 3 ranges, i runs 0, 1, 2. With an
            // empty list, Count - 1 is -1 and nothing is added. Ranges are appended in source
            // order, with no duplicate check.
            for (i = 0; i <= source.IPv6Admission.AddressRangeList.Count - 1; i++)
            {
                tempV23Data.Admission.AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList[i]));
            }

            //「拒否」プロパティを設定する。
            tempV23Data.Rejection.IsEnable = source.IPv6Rejection.IsEnable;
            for (i = 0; i <= source.IPv6Rejection.AddressRangeList.Count - 1; i++)
            {
                tempV23Data.Rejection.AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList[i]));
            }
            // The filled V23 object is the input of the final step. The caller's dest is passed by
            // ref only here.
            return V23toV20.CIPFiltering.ConvertItem(tempV23Data, ref dest);
        }

        /// <summary>
        /// 個別リストデータクラス移送
        /// </summary>
        /// <param name="source">変換元リストデータクラス</param>
        /// <param name="dest">変換先リストデータクラス</param>
        /// <returns>変換後リストデータクラス</returns>
        public static dCCollectionV23 ConvertList(sCCollectionV719 sourceList)
        {
            // Copies Index, StartAddress and EndAddress into a new V23 range. It returns the V23
            // type rather than a v2 one, since its caller here puts the result straight into the
            // V23 item built above.
            dCCollectionV23 destList = new dCCollectionV23();
            destList.Index = sourceList.Index;
            destList.StartAddress = sourceList.StartAddress;
            destList.EndAddress = sourceList.EndAddress;

            return destList;
        }
        #endregion
    }
}
