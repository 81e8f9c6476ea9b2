/*
 * Converts V50 group address-book entries into V719 ones, creating one new entry per source in the
 * same order and filtering none out. Each entry starts from its defaults and then receives
 * explicit copies of the number, name, send group, member list, model, all three reference-licence
 * fields and the edit flag mapped through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.Common;
using AddressV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address;
using Add_v50_commn = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common;
using AddressV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using Add_v719_commn = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.Address
{
    public class CGroupAbbr
    {

        /// <summary>
        /// V50CGroupAbbrCollectionをV719CGroupAbbrCollectionヘ変換する
        /// </summary>
        /// <param name="sourceList">V50CGroupAbbrCollection entity</param>
        /// <returns>V719CGroupAbbrCollection entity</returns>
        public static AddressV719.CGroupAbbrCollection Convert(AddressV50.CGroupAbbrCollection sourceList)
        {
            AddressV719.CGroupAbbrCollection ret = new AddressV719.CGroupAbbrCollection();

            // Every group is converted; a null sourceList throws when the loop starts.
            foreach (AddressV50.CGroupAbbr item in sourceList)
            {
                ret.Add(Convert(item));
            }
            return ret;
        }
        /// <summary>
        /// V50CGroupAbbrをV719CGroupAbbrヘ変換する
        /// </summary>
        /// <param name="source">V50CGroupAbbr entity</param>
        /// <returns>V719CGroupAbbr entity</returns>
        public static AddressV719.CGroupAbbr Convert(AddressV50.CGroupAbbr source)
        {
            AddressV719.CGroupAbbr dest = new AddressV719.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new member list is built and filled with each number string from the source, so
            // the V719 entry does not hold the source's list object.
            dest.AbbrNoList = new AddressV719.Parameter.CAbbrNoList();
            foreach (string no in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(no);
            }
            dest.Model = source.Model;
            // ReferLicence is not allocated here, so it must already exist after SetDefault. All
            // three of its values come from the source, unlike CAbbr.ConvertItem, which fixes two
            // of them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            

            return dest;
        }
      }
}
