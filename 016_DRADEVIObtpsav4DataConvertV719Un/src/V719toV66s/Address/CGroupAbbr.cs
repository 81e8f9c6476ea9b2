/*
 * Converts CGroupAbbr entries from DataObjectV719 to DataObjectV66s, one item or a whole list at a
 * time. Each item starts from SetDefault(true), then its fields are copied explicitly, the member
 * number list is rebuilt, and EditFlag is mapped through Common.CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.Parameter;

using DataObject719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DataObject666SP = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address;
using Common                   = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66s.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66s.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// バリデーションを考慮したアドレス帳初期化を行うConvert
        /// </summary>
        /// <param name="sourceList">変換対象Ｖ4アドレス帳</param>
        /// <returns>変換後アドレス帳</returns>
        public static DataObject666SP.CGroupAbbrCollection Convert(DataObject719.CGroupAbbrCollection sourceList)
        {
            // Each source item maps to one result in the same order with no filtering; an empty
            // source gives an empty list.
            DataObject666SP.CGroupAbbrCollection destList = new DataObject666SP.CGroupAbbrCollection();
            foreach (DataObject719.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }


        /// <summary>
        /// バリデーションを考慮したアドレス帳初期化を行うConvert
        /// </summary>
        /// <param name="source">変換対象Ｖ4アドレス帳</param>
        /// <returns>変換後アドレス帳</returns>
        public static DataObject666SP.CGroupAbbr Convert(DataObject719.CGroupAbbr source)
        {
            DataObject666SP.CGroupAbbr dest = new DataObject666SP.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new CAbbrNoList is filled entry by entry, so dest holds its own list object,
            // separate from the source's.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }
            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source here.
            // dest.ReferLicence is written into rather than replaced, so it must be non-null after
            // SetDefault(true).
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
