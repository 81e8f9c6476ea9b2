/*
 * Converts V79 group abbreviated-address entries into V42 ones by explicit copying after
 * SetDefault(true), one output item per input in the same order, with no send-mode filtering.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV42.Common;
using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;
using V41 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV42.Address
{
    public class CGroupAbbr
    {
        public static CGroupAbbrCollection Convert(V79.CGroupAbbrCollection sourceList)
        {
            CGroupAbbrCollection collection = new CGroupAbbrCollection();
            foreach (V79.CGroupAbbr source in sourceList)
            {
                collection.Add(Convert(source));
            }
            return collection;
        }

        public static V41.CGroupAbbr Convert(V79.CGroupAbbr source)
        {
            V41.CGroupAbbr dest = new V41.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is built and filled item by item, so the destination does not share the
            // source's list object; duplicates and order are kept as they are.
            dest.AbbrNoList = new DataObjectV42.Device.Address.Parameter.CAbbrNoList();
            foreach (string work in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(work);
            }
            dest.Model = source.Model;
            // Unlike the single-address conversion, all three ReferLicence values are taken from
            // the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
