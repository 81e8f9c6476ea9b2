/*
 * Converts address groups from V7.0 to V7.7, producing one new destination object per source group
 * in source order with no filtering. Each group first gets defaults, then has its number, name,
 * send group, model, member numbers and licence fields copied explicitly, and its edit flag mapped
 * between the two enum types.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V70toV77.Common;
using SourceAddress = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address;
using DestAddress = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;


namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V70toV77.Address
{
    #region CGroupAbbr
    public class CGroupAbbr
    {
        /// <summary>
        /// 宛先组ｖ70版本转ｖ77版本（fw70会返回全宛先组）
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DestAddress.CGroupAbbrCollection Convert(SourceAddress.CGroupAbbrCollection sourceList)
        {
            DestAddress.CGroupAbbrCollection destList = new DestAddress.CGroupAbbrCollection();
            foreach (SourceAddress.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        /// 宛先组ｖ70版本转ｖ77版本（单一宛先组）
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DestAddress.CGroupAbbr Convert(SourceAddress.CGroupAbbr source)
        {
            DestAddress.CGroupAbbr dest = new DestAddress.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new number list is built and filled entry by entry, so dest does not share the
            // source's list object; a null source AbbrNoList would throw in the foreach.
            dest.AbbrNoList = new DestAddress.Parameter.CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }
            dest.Model = source.Model;
            // ReferLicence is written into rather than replaced, so dest must already hold one
            // after construction and SetDefault; unlike CAbbr.ConvertItem, all three licence
            // values come from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
    #endregion
}
