/*
 * Converts V79 group address entries into V63 ones. The list overload converts every entry in
 * source order with no filtering. The single-entry overload fills a defaulted V63 group with the
 * number, name, send group, member numbers, model and referral licence, then maps the edit flag.
 */
using System;


using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using COP = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using NOP = DRADEVIO.bt.psa.v4.DataObjectV63.Device;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ登録アイテム一括変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static NOP.Address.CGroupAbbrCollection Convert(COP.CGroupAbbrCollection sourceList)
        {
            NOP.Address.CGroupAbbrCollection destList = new NOP.Address.CGroupAbbrCollection();

            foreach (COP.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// グループ登録アイテム単体変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static NOP.Address.CGroupAbbr Convert(COP.CGroupAbbr source)
        {
            NOP.Address.CGroupAbbr dest = new NOP.Address.CGroupAbbr();
            dest.SetDefault(true); // デフォルト値の設定

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // The member list is replaced with a new one, so no default entries remain; numbers
            // are added one by one in source order, duplicates included.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.Parameter.CAbbrNoList();
            foreach (string str in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(str);
            }

            dest.Model = source.Model;

            // All three referral-licence values come from the source, whereas CAbbr.ConvertItem
            // sets the usage mode and group number to fixed values.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // The edit flag goes through CCommon.GetEditFlag rather than being copied directly,
            // like the other converters in this namespace.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
