/*
 * Converts V512s group address entries into new V711 objects, one per source entry and in the same
 * order. Each object gets its defaults first, then the number, name, send group, member
 * abbreviation numbers, model and reference licence are copied, and the edit flag is mapped last.
 */
#region Using
using System;

using DV711                       = DRADEVIO.bt.psa.v4.DataObjectV711;
using DV512sAddressDevice         = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address;
using DV711AddressDevice          = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
using DV711CommonDevice           = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
#endregion
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V512stoV711.Address
{
    public class CGroupAbbr
    {
        #region メソッド

        /// <summary>
        /// グループアドレスコレクションの変換を行います
        /// </summary>
        /// <param name="sourceList">アドレス帳コレクション</param>
        public static DV711AddressDevice.CGroupAbbrCollection Convert(DV512sAddressDevice.CGroupAbbrCollection sourceList)
        {
            // No entry is filtered out, so the result has exactly as many items as the source.
            DV711AddressDevice.CGroupAbbrCollection list = new DV711AddressDevice.CGroupAbbrCollection();

            foreach (DV512sAddressDevice.CGroupAbbr obj in sourceList)
            {
                list.Add(CGroupAbbr.Convert(obj));
            }

            return list;
        }

        /// <summary>
        /// グループアドレス情報のコレクション変換処理を行います
        /// </summary>
        /// <param name="source">V512sアドレス帳情報</param>
        public static DV711AddressDevice.CGroupAbbr Convert(DV512sAddressDevice.CGroupAbbr source)
        {
            DV711AddressDevice.CGroupAbbr dest = new DV711AddressDevice.CGroupAbbr();

            dest.SetDefault(true);

            //基本情報
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new list is built and each number added one by one, so the result does not share
            // the source's list object.
            dest.AbbrNoList = new DV711AddressDevice.Parameter.CAbbrNoList();
            foreach (String abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            dest.Model = source.Model;

            //参照利用権限
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = UnityToUnity.V512stoV711.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion
    }
}
