/*
 * Converts V422 group address entries to V727 ones. Convert on a collection runs the single-entry
 * Convert on every entry in order. The single-entry Convert starts from a default-initialised
 * object, copies fields by hand, rebuilds the abbreviation-number list, and maps the edit flag
 * through CCommon.GetEditFlag.
 */
using System;
using CCommon = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V422toV727.Common.CCommon;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V422toV727.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// No entry is filtered out. An empty source gives an empty collection, and a null source
        /// throws at the foreach.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbr();
            dest.SetDefault(true); //未设置部分赋遗

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list replaces whatever SetDefault put there, and the source numbers are
            // appended one by one in their original order.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter.CAbbrNoList();
            foreach (string nol in source.AbbrNoList) { dest.AbbrNoList.Add(nol); }
            dest.Model = source.Model;
            // All three ReferLicence values are copied from the source, so dest.ReferLicence must
            // already exist after SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            //移婴轮ぐ巍Flag（にリセットを婴{す〉はNon_Record_Edit_Addに逵üする
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
