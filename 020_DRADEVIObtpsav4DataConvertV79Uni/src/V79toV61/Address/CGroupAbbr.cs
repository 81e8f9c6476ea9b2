/*
 * Converts 7.9 group short-dial entries into 6.1 ones field by field, one item at a time or as a
 * whole list. Each new 6.1 item is filled with defaults first, then overwritten with the copied
 * values. Every source entry is converted, with no send-mode filter, and the edit flag is mapped
 * through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DataObjectV61 = DRADEVIO.bt.psa.v4.DataObjectV61;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV61.Address
{
    public class CGroupAbbr
    {
        #region CGroupAbbr Member

        /// <summary>
        /// 7.9 => 6.1 Convert a list of CGroupAbbr
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV61.Device.Address.CGroupAbbrCollection Convert(
            CGroupAbbrCollection sourceList)
        {
            DataObjectV61.Device.Address.CGroupAbbrCollection destList =
                new DataObjectV61.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV79.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(CGroupAbbr.Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 7.9 => 6.1 Convert a single CGroupAbbr
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV61.Device.Address.CGroupAbbr Convert(DataObjectV79.Device.Address.CGroupAbbr source)
        {
            //Create default destination object
            DataObjectV61.Device.Address.CGroupAbbr dest = new DataObjectV61.Device.Address.CGroupAbbr();
            // Defaults go in first; only the members assigned below are overwritten, and
            // everything else keeps its default value.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is filled with the same number strings, so the 6.1 item does not share
            // the source's list object.
            dest.AbbrNoList = new DataObjectV61.Device.Address.Parameter.CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            dest.Model = source.Model;
            // Unlike the short-dial converter, all three licence values are copied unchanged into
            // the ReferLicence that dest already holds, so it must exist after SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion CGroupAbbr Member
    }
}
