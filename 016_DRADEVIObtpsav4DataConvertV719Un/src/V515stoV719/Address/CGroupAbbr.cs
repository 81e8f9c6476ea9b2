/*
 * Converts V515s group abbreviated destinations into V719 groups. The list overload converts each
 * entry in source order through the single-entry overload, with no filtering. The single-entry
 * overload starts from a defaulted object and copies the fields by hand: number, name, send group,
 * model, member list and reference licence. The EditFlag is mapped through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ短縮宛先リストの変換
        /// </summary>
        /// <param name="sourceList">変換前リスト</param>
        /// <returns>変換先リスト</returns>
        public static DataObjectV719.Device.Address.CGroupAbbrCollection Convert(
            DataObjectV515s.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV719.Device.Address.CGroupAbbrCollection destList
                = new DataObjectV719.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV515s.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// グループ短縮宛先情報の変換
        /// </summary>
        /// <param name="source">変換前情報</param>
        /// <returns>変換先情報</returns>
        public static DataObjectV719.Device.Address.CGroupAbbr Convert(
            DataObjectV515s.Device.Address.CGroupAbbr source)
        {
            DataObjectV719.Device.Address.CGroupAbbr dest
                = new DataObjectV719.Device.Address.CGroupAbbr();

            // リバーシブルクラスのデフォルト値セットを行う
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new member list is built and filled one entry at a time, so the destination does
            // not hold the source's list object. An empty source list gives an empty destination
            // list.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            dest.Model = source.Model;

            // Unlike the cabinet abbreviated conversion, all three licence values come from the
            // source. They are written into the ReferLicence that dest already has after
            // SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
