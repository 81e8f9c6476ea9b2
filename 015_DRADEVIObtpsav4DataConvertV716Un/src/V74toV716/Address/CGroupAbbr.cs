/*
 * Converts group address entries from V74 to V716, making one new object per source entry in
 * source order. Each entry gets defaults first. Its number, name, send group, model, member number
 * list and reference licence are then copied explicitly, and its edit flag is mapped between the
 * two enum types.
 */
using DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address;
using ADRSS74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address;
using ADRSS716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using ADRSSPARAM716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V74toV716.Address
{
    /// <summary>
    /// CGroupAbbr
    /// </summary>
    public class CGroupAbbr
    {

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <returns>変換済オブジェクト</returns>
        public static ADRSS716.CGroupAbbrCollection Convert(ADRSS74.CGroupAbbrCollection sourceList)
        {
            ADRSS716.CGroupAbbrCollection destList = new ADRSS716.CGroupAbbrCollection();

            foreach (ADRSS74.CGroupAbbr sourceItem in sourceList)
            {
                destList.Add(Convert(sourceItem));
            }
            return destList;
        }

        public static ADRSS716.CGroupAbbr Convert(ADRSS74.CGroupAbbr source)
        {
            ADRSS716.CGroupAbbr dest = new ADRSS716.CGroupAbbr();

            // Defaults come first, so only members that are not copied below keep default values;
            // the later ReferLicence assignments dereference dest.ReferLicence, so it must be
            // non-null by then.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new list is built and each number string is added to it, so the destination list
            // object stays separate from the source list.
            dest.AbbrNoList = new ADRSSPARAM716.CAbbrNoList();
            foreach (string sourceItem in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(sourceItem);
            }
            dest.Model = source.Model;

            // Unlike address entries, all three licence values, including the group number, are
            // taken from the source here.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            //EditFlag同じ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
