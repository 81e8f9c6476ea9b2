/*
 * Converts V6.5 group address-book entries to V7.19. The collection overload maps every entry in
 * source order with no filtering. The single-entry overload starts from SetDefault(true), then
 * explicitly copies the group number, name, send group, member number list, model and reference
 * licence values, and ends with the mapped EditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V65toV719.Address
{
    /// <summary>
    /// class：CGroupAbbr
    /// </summary>
    public class CGroupAbbr
    {
        #region CollectionBase変換

        /// <summary>
        /// CGroupAbbrCollectionを変換して返します
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection returnList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr sourceGroup in sourceList)
            {
                returnList.Add(Convert(sourceGroup));
            }
            return returnList;
        }

        /// <summary>
        /// グループアドレス帳を変換します。
        /// </summary>
        /// <param name="source">変換元のグループアドレス帳</param>
        /// <returns>変換後のグループアドレス帳</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr returnGroup = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr();
            returnGroup.SetDefault(true);
            returnGroup.GroupAbbrNo = source.GroupAbbrNo;
            returnGroup.Name = source.Name;
            returnGroup.SendGroup = source.SendGroup;

            // A new member list is built and each number string is appended in source order, so
            // the result does not share the source list; a null source list throws in the foreach.
            returnGroup.AbbrNoList = new DataObjectV719.Device.Address.Parameter.CAbbrNoList();
            foreach (string sourceNo in source.AbbrNoList)
            {
                returnGroup.AbbrNoList.Add(sourceNo);
            }

            returnGroup.Model = source.Model;
            // All three reference licence values come from the source, unlike CAbbr.ConvertItem,
            // which fixes two of them; returnGroup.ReferLicence must already exist after
            // construction and SetDefault.
            returnGroup.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            returnGroup.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            returnGroup.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            returnGroup.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V65toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            return returnGroup;
        }
        #endregion
    }
}
