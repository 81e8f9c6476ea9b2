/*
 * Converts V719 group-abbreviation entries to V63. The collection overload converts each entry in
 * order and appends it. The item overload starts from a defaulted V63 entry and then assigns the
 * number, name, send group, member list, model, reference licence and mapped edit flag explicitly.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV63.Address
{
    /// <summary>
    ///     変換用クラス
    /// </summary>
    /// <remarks></remarks>
    public class CGroupAbbr
    {
        /// <summary>
        /// Every source entry is converted, so the output count matches the input count and the
        /// order is kept.
        /// </summary>
        public static DataObjectV63.Device.Address.CGroupAbbrCollection Convert(
            DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            var destList = new DataObjectV63.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV719.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static DataObjectV63.Device.Address.CGroupAbbr Convert(DataObjectV719.Device.Address.CGroupAbbr source)
        {
            var dest = new DataObjectV63.Device.Address.CGroupAbbr();

            // Defaults are set first so that the explicit assignments below override them. Fields
            // not assigned here keep their default values.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is built and each member number is added in order, so the result does not
            // share the source's list.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string i in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(i);
            }
            dest.Model = source.Model;
            // All three reference-licence fields come from the source, whereas CAbbr.ConvertItem
            // fixes two of them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = UnityToUnity.V719toV63.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
