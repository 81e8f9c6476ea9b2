/*
 * Converts group abbreviated destinations from V719 to V711 by explicit field copies, one entry at
 * a time, keeping every entry of the source list in order.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
using V719Address = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V711Address = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV711.Address
{
    /// <summary>
    /// グループ短縮先クラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ短縮先コレクションの変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V711Address.CGroupAbbrCollection Convert(V719Address.CGroupAbbrCollection sourceList)
        {
            V711Address.CGroupAbbrCollection returnGroupAbbrCollection = new V711Address.CGroupAbbrCollection();
            foreach (V719Address.CGroupAbbr item in sourceList)
            {
                returnGroupAbbrCollection.Add(Convert(item));
            }

            return returnGroupAbbrCollection;
        }

        /// <summary>
        /// グループ短縮先の変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V711Address.CGroupAbbr Convert(V719Address.CGroupAbbr source)
        {
            V711Address.CGroupAbbr dest = new V711Address.CGroupAbbr();
            // Defaults are applied before the copies below, so V711 fields not set here keep their
            // default values.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new list is built and the numbers are copied one by one, so the result does not
            // share the source's list object; a null source list would throw.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }
            dest.Model = source.Model;
            // Unlike the abbreviated-destination ConvertItem, all three reference licence fields
            // are copied here, written into the ReferLicence object dest already holds.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
