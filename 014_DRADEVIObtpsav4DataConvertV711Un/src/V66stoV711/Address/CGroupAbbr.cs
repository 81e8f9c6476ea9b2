/*
 * Converts group address-book entries from the V66s model to V711 by copying fields explicitly
 * onto a V711 entry that starts from its defaults. The list method converts every entry in source
 * order with no filtering, and the edit flag of each entry is mapped through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V66stoV711.Common;
using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using DataObjectV66s = DRADEVIO.bt.psa.v4.DataObjectV66s;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V66stoV711.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// グループアドレス帳(Device内)をグループアドレス帳IIへ変換します。
        /// </summary>
        /// <param name="sourceList">グループアドレス帳(Device内)</param>
        /// <returns>グループアドレス帳II</returns>
        public static DataObjectV711.Device.Address.CGroupAbbrCollection Convert(
                        DataObjectV66s.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV711.Device.Address.CGroupAbbrCollection dest
                = new DataObjectV711.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV66s.Device.Address.CGroupAbbr source in sourceList)
            {
                dest.Add(CGroupAbbr.Convert(source));
            }

            return dest;
        }

        /// <summary>
        /// グループアドレス帳情報(Device内)グループアドレス帳IIへ変換します。
        /// </summary>
        /// <param name="source">グループアドレス帳(Device内)</param>
        /// <returns>グループアドレス帳II</returns>
        public static DataObjectV711.Device.Address.CGroupAbbr Convert(
                                DataObjectV66s.Device.Address.CGroupAbbr source)
        {
            DataObjectV711.Device.Address.CGroupAbbr dest 
                    = new DataObjectV711.Device.Address.CGroupAbbr();
            // Defaults are applied first, so members not assigned below keep their V711 default.
            // dest.ReferLicence is used without being created here, so it must exist after
            // construction or SetDefault.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new list receives each abbreviation number string in source order, so dest never
            // holds the source's list object.
            dest.AbbrNoList = new DataObjectV711.Device.Address.Parameter.CAbbrNoList();
            foreach (string strAbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strAbbrNo);
            }

            dest.Model = source.Model;
            // All three licence values come from the source, unlike CAbbr.ConvertItem, which fixes
            // UseReferLicence and ReferGroupNo.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence= source.ReferLicence.UseReferLicence;

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
