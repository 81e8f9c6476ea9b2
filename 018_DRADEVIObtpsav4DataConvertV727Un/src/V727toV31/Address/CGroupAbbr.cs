/*
 * Converts version 7.27 group-abbreviation entries into version 3.1 entries by copying fields
 * explicitly. The collection overload converts every entry in order, with no filtering. The
 * single-entry overload starts from defaults, then copies the group number, name, send group,
 * model, member abbreviation numbers and all three ReferLicence values, and maps the edit flag.
 */
using System;
using DRADEVIO.bt.psa.v3.DataObjectV31;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV31.Common;
//CGroupAbbr

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV31.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// Collection 
        /// </summary>
        /// <param name="sourceList">sourceList</param> 
        /// <returns>sourceListV3.1</returns>
        public static v3.DataObjectV31.Device.Address.CGroupAbbrCollection Convert(
                v4.DataObjectV727.Device.Address.CGroupAbbrCollection sourceList)
        {
            // The mapping is one to one: an empty source gives an empty list, and a null source
            // makes the foreach throw.
            v3.DataObjectV31.Device.Address.CGroupAbbrCollection destList = new v3.DataObjectV31.Device.Address.CGroupAbbrCollection();
            foreach (v4.DataObjectV727.Device.Address.CGroupAbbr source in sourceList)
            {

                destList.Add(Convert(source));

            }
            return destList;
        }

        /// <summary>
        ///  Convert Object
        /// </summary>
        /// <param name="source">source</param> 
        /// <returns>v3.1</returns>
        public static v3.DataObjectV31.Device.Address.CGroupAbbr Convert(
                v4.DataObjectV727.Device.Address.CGroupAbbr source)
        {
            v3.DataObjectV31.Device.Address.CGroupAbbr dest = new v3.DataObjectV31.Device.Address.CGroupAbbr();
            // Defaults are set first, and the fields below then overwrite them.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new AbbrNoList replaces the default one, and the source strings are added one by
            // one, so the two entries do not share a list object.
            dest.AbbrNoList = new v3.DataObjectV31.Device.Address.Parameter.CAbbrNoList();
            foreach (String str in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(str);
            }

            dest.Model = source.Model;
            // All three ReferLicence values are copied from the source, unlike CAbbr.ConvertItem,
            // which fixes UseReferLicence and ReferGroupNo. This relies on SetDefault leaving a
            // non-null ReferLicence.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = v4.DataConvertV727.UnityToUnity.V727toV31.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
