/*
 * Converts address-book group entries from the DataObjectV345 model to the DataObjectV711 model.
 * The collection overload builds a new list by converting each group in order with the single-item
 * overload. That overload starts from SetDefault(true), then explicitly copies the number, name,
 * send group, member list, model and reference settings, and sets the mapped EditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
using v4dataObject = DRADEVIO.bt.psa.v4.DataObjectV711;
using v345dataObject = DRADEVIO.bt.psa.v4.DataObjectV345;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V345toV711.Address
{
    public class CGroupAbbr
    {
        public static v4dataObject.Device.Address.CGroupAbbrCollection Convert(v345dataObject.Device.Address.CGroupAbbrCollection sourceList)
        {
            v4dataObject.Device.Address.CGroupAbbrCollection destList = new v4dataObject.Device.Address.CGroupAbbrCollection();
            foreach(v345dataObject.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static v4dataObject.Device.Address.CGroupAbbr Convert(v345dataObject.Device.Address.CGroupAbbr source)
        {
            v4dataObject.Device.Address.CGroupAbbr dest = new v4dataObject.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // The member list is rebuilt as a new CAbbrNoList holding the same abbreviation
            // numbers in the same order, so the result does not share the source's list object.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string AbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(AbbrNo);
            }

            dest.Model = source.Model;

            // Unlike CAbbr.ConvertItem, all three reference-licence values are taken from the
            // source here. They are written into the ReferLicence object dest already holds.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = V345toV711.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
