/*
 * Converts V54 address-book groups into V719 groups. The list overload calls the single-item
 * overload for each source group in order. That overload default-initialises a new group, copies
 * its number, name, send group, model and reference-licence values, rebuilds the list of member
 * abbreviation numbers, and translates the edit flag with CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

using DataObjectSource = DRADEVIO.bt.psa.v4.DataObjectV54;
using DataObjectDest = DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V54toV719.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V54toV719.Address
{
    /// <summary>
    /// CGroupAbbr の概要の説明です
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループリスト        Convert
        /// </summary>
        /// <param name="sourceList">CGroupAbbr</param>
        static public DataObjectDest.Device.Address.CGroupAbbrCollection Convert(
            DataObjectSource.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Every source group is converted, with no filtering. A null sourceList throws when
            // the foreach begins.
            DataObjectDest.Device.Address.CGroupAbbrCollection destList =
                new DataObjectDest.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectSource.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// グループリスト        Convert
        /// </summary>
        /// <param name="source">CGroupAbbr</param>
        static public DataObjectDest.Device.Address.CGroupAbbr Convert(
            DataObjectSource.Device.Address.CGroupAbbr source)
        {
            DataObjectDest.Device.Address.CGroupAbbr dest =
                new DataObjectDest.Device.Address.CGroupAbbr();
            // Defaults are applied first, so any member not assigned below keeps its default
            // value.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is built and the member numbers are copied one by one in source order, so
            // the result does not share the source's list object.
            dest.AbbrNoList = new DataObjectDest.Device.Address.Parameter.CAbbrNoList();
            foreach (string no in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(no);
            }
            dest.Model = source.Model;
            // All three reference-licence values come from the source here, unlike
            // CAbbr.ConvertItem, which fixes UseReferLicence and ReferGroupNo. This relies on the
            // defaulted dest already holding a ReferLicence object.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // The flag is translated because source and destination use separate edit-flag enums.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return (dest);
        }
    }
}
