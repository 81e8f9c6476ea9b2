/*
 * Converts V711 group address entries into V65 ones. The collection overload converts every source
 * entry in order, with no filtering, through the single-entry overload. That overload starts from
 * a defaulted object, copies the group fields and all three reference-licence values, rebuilds the
 * member number list, and maps the edit flag.
 */
using System;
using KM = DRADEVIO.bt.psa.v4;
using V65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address;
using V65Prm = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV65.Address
{
    /// <summary>
    /// V711用Device.Address.CGroupAbbrからV65用Device.Address.CGroupAbbrへの変換を行う
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// Convert
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
        {
            V65.CGroupAbbrCollection dest = new V65.CGroupAbbrCollection();

            foreach (KM.DataObjectV711.Device.Address.CGroupAbbr source in sourceList)
            {
                dest.Add(Convert(source));
            }
            
            return dest;
        }

        /// <summary>
        /// Convert
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr source)
        {
            KM.DataObjectV65.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr();
            // Defaults are applied first, so any V65 property not assigned below keeps its default
            // value.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name        = source.Name;
            dest.SendGroup   = source.SendGroup;

            // A new list is filled entry by entry, so the result does not share the source's list
            // object; a null source list throws in the foreach.
            dest.AbbrNoList = new V65Prm.CAbbrNoList();

            foreach(string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            dest.Model                               = source.Model;
            // All three licence values are copied here, unlike the address-entry conversion, which
            // fixes two of them.
            dest.ReferLicence.ReferGroupNo           = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel     = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence        = source.ReferLicence.UseReferLicence;
            dest.EditFlag                            = KM.DataConvertV711.UnityToUnity.V711toV65.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
