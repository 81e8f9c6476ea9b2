/*
 * Converts V719 group abbreviation entries into V515s ones, singly or as a whole list in source
 * order, with no filtering. Each entry starts from SetDefault(true). Its number, name, send group,
 * model, member list and reference licence are then copied explicitly, and its edit flag is mapped
 * through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// Object→Objectへの変換を行います。
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns></returns>
        public static CGroupAbbrCollection Convert(DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            // A null source list throws on enumeration, so it must be checked before this call.
            CGroupAbbrCollection destList = new CGroupAbbrCollection();
            foreach (DataObjectV719.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        /// Object→Objectへの変換を行います。
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns></returns>
        public static DataObjectV515s.Device.Address.CGroupAbbr Convert(DataObjectV719.Device.Address.CGroupAbbr source)
        {
            DataObjectV515s.Device.Address.CGroupAbbr dest = new DataObjectV515s.Device.Address.CGroupAbbr();
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // The member number list is rebuilt as a new collection, so the result doesn't share
            // the source's list; the numbers stay strings in source order.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string s in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(s);
            }
            dest.Model = source.Model;

            // Unlike the abbreviation converter, which fixes two of these values, all three
            // reference licence values are copied from the source.
            dest.ReferLicence.ReferGroupNo       = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence    = source.ReferLicence.UseReferLicence;
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

    }
}
