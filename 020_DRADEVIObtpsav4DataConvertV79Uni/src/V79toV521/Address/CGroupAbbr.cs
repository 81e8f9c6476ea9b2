/*
 * Converts V79 group address-book entries into V521 ones. The list overload passes every source
 * entry, with no filtering, through the single-entry overload and adds the results in source
 * order. Each entry is reset to defaults first. Its number, name, send group, member address
 * numbers, model and reference-licence values are then copied one by one, and its edit flag is
 * mapped through Common.CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using types = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using r_type = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using kind = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;

using v52_types = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address;
using v52_r_type = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter;
using v52_kind = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.Address
{
    /// <summary>
    /// グループアドレス帳情報クラスDataObject変換オーバーライド
    /// </summary>
    public class CGroupAbbr
    {
        #region Convert

        /// <summary>
        /// グループアドレス帳情報リストを変換する
        /// </summary>
        /// <param name="sourceList">グループアドレス帳情報リスト（変換前）</param>
        /// <returns>グループアドレス帳情報リスト（変換後）</returns>
        public static v52_types.CGroupAbbrCollection Convert(types.CGroupAbbrCollection sourceList)
        {
            v52_types.CGroupAbbrCollection dstList = new v52_types.CGroupAbbrCollection();
            
            foreach (types.CGroupAbbr source in sourceList)
            {
                dstList.Add(Convert(source));
            }

            return dstList;
        }
        
        /// <summary>
        /// グループアドレス帳情報を変換する
        /// </summary>
        /// <param name="source">グループアドレス帳情報（変換前）</param>
        /// <returns>変換後のグループアドレス帳情報</returns>
        public static v52_types.CGroupAbbr Convert(types.CGroupAbbr source)
        {
            v52_types.CGroupAbbr swrkDest = new v52_types.CGroupAbbr();
            // SetDefault(true) runs before the copy so that members not assigned below keep their
            // defaults. The code then writes into swrkDest.ReferLicence directly, so that object
            // must exist after construction and SetDefault.
            swrkDest.SetDefault(true);

            //符号変換
            swrkDest.GroupAbbrNo = source.GroupAbbrNo;
            swrkDest.Name = source.Name;
            swrkDest.SendGroup = source.SendGroup;

            // The member list is replaced by a new one that holds the same address-number strings
            // in the same order, and an empty source list gives an empty destination list.
            swrkDest.AbbrNoList = new v52_r_type.CAbbrNoList();
            foreach (string destAbbrNoList in source.AbbrNoList)
            {
                swrkDest.AbbrNoList.Add(destAbbrNoList);
            }
            swrkDest.Model = source.Model;

            // Unlike the address-book conversion, all three reference-licence values here come
            // from the source.
            swrkDest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            swrkDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            swrkDest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            
            //編集フラグ情報変換
            swrkDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return swrkDest;
        }

        #endregion Convert
    }
}
