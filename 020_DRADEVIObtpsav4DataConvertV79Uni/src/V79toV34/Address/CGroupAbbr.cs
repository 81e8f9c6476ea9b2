/*
 * Converts V79 group address entries into V34 entries. The list overload converts each entry in
 * order, with no filtering. Each entry starts from SetDefault(true), then gets its number, name,
 * send group, model, member number list and refer licence copied from the source, and its edit
 * flag mapped through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV34.Common;

using DataObjectV34Address = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address;
using DataObjectV34Parameter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV34.Address
{
    /// <summary>
    /// グループ宛先リストを V34 に変換する
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ宛先リストを適している比版数に変換する
        /// </summary>
        /// <param name="sourceList">変換元グループ宛先リスト</param>
        /// <returns>変換後グループ宛先リスト</returns>
        public static DataObjectV34Address.CGroupAbbrCollection Convert(DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV34Address.CGroupAbbrCollection destList = new DataObjectV34Address.CGroupAbbrCollection();

            foreach (DataObjectV79.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }


        /// <summary>
        /// グループ宛先を適している比版数に変換する
        /// </summary>
        /// <param name="source">変換元グループ宛先</param>
        /// <returns>変換後グループ宛先</returns>
        public static DataObjectV34Address.CGroupAbbr Convert(DataObjectV79.Device.Address.CGroupAbbr source)
        {
            DataObjectV34Address.CGroupAbbr dest = new DataObjectV34Address.CGroupAbbr();
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // The member number list is replaced with a new one and each number string is added in
            // source order. The destination therefore never holds the source's list object, and an
            // empty source gives an empty list.
            dest.AbbrNoList = new DataObjectV34Parameter.CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }
            dest.Model = source.Model;
            // The existing ReferLicence from SetDefault is filled rather than replaced. Unlike the
            // individual address conversion, all three of its values are taken from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

			// 編集フラグを変換
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
