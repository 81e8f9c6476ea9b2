/*
 * Converts V612 group abbreviation entries into V719 ones, one output per input in source order
 * with no filtering. Each member is copied by hand onto a defaulted object, and the edit flag is
 * mapped through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV719;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using V612 = DRADEVIO.bt.psa.v4.DataObjectV612;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V612toV719.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V612toV719.Address
{
    /// <summary>
    /// CGroupAbbr
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="sourceList">source</param>
        /// <returns>collection</returns>
        public static V719.Device.Address.CGroupAbbrCollection Convert(
            V612.Device.Address.CGroupAbbrCollection sourceList)
        {
            V719.Device.Address.CGroupAbbrCollection destList = new V719.Device.Address.CGroupAbbrCollection();
            foreach (V612.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source">V612 CGroupAbbr object</param>
        /// <returns>V719 CGroupAbbr object</returns>
        public static V719.Device.Address.CGroupAbbr Convert(V612.Device.Address.CGroupAbbr source)
        {
            V719.Device.Address.CGroupAbbr dest = new V719.Device.Address.CGroupAbbr();
            // Defaults are applied first and then overwritten, so any V719 member not assigned
            // below keeps its default value.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new member list is built and filled item by item, so the result does not share its
            // list object with the source.
            dest.AbbrNoList = new V719.Device.Address.Parameter.CAbbrNoList();
            foreach (string Item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(Item);
            }
            dest.Model = source.Model;
            // All three licence values come from the source, unlike abbreviation entries, whose
            // licence is partly fixed. dest must already hold a ReferLicence object after
            // SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
