/*
 * Converts V63 group abbreviated-address entries to V77, building one new object per source entry
 * in source order with no filtering.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V63toV77.Address
{
    public class CGroupAbbr
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CGroupAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CGroupAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(CGroupAbbr.Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// Starts from SetDefault(true) so members not copied here keep their defaults.
        /// dest.ReferLicence is written into rather than created, so it must exist after that call.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CGroupAbbr();
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // AbbrNoList is rebuilt as a new list holding the same strings in the same order, so
            // dest does not share the source's list object.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.Parameter.CAbbrNoList();
            foreach (String str in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(str);
            }
            
            dest.Model = source.Model;
            // All three reference-licence values come from the source here, unlike
            // CAbbr.ConvertItem, which fixes two of them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
