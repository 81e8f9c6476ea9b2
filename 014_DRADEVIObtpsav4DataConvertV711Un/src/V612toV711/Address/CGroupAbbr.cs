/*
 * Converts V612 group address book entries into V711 group entries. The collection Convert passes
 * each source group, in order, to the single-item Convert. That method starts a new V711 group
 * from its defaults and copies the group number, name, send group, member list, model and
 * reference licence fields explicitly. It sets the mapped edit flag last.
 */
using System;
using DEF612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address;
using DEF711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
using CAbbrCollection612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection;
using CAbbrNoList612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter.CAbbrNoList;
using CGroupAbbrCollection612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection;
using CAbbrCollection711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection;
using CAbbrNoList711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CAbbrNoList;
using CGroupAbbrCollection711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V612toV711.Address
{
    /// <summary>
    ///  グループアドレス帳のコンバートクラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// V612 CGroupAbbrCollection => CGroupAbbrCollection
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>v711形式</returns>
        public static CGroupAbbrCollection711 Convert(CGroupAbbrCollection612 sourceList)
        {
            CGroupAbbrCollection711 destList = new CGroupAbbrCollection711();

            foreach (DEF612.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 単一のコンバート方法
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>v711形式</returns>
        public static DEF711.CGroupAbbr Convert(DEF612.CGroupAbbr source)
        {
            DEF711.CGroupAbbr dest = new DEF711.CGroupAbbr();
            // SetDefault(true) runs first, so every field not assigned below keeps its default
            // value.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // AbbrNoList is replaced by a new list and filled with each source member number in
            // order, so the result holds its own list rather than sharing the source's.
            dest.AbbrNoList =new DataObjectV711.Device.Address.Parameter.CAbbrNoList();

            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }
            dest.Model = source.Model;

            // ReferLicence is filled in place on the object dest already holds, unlike the address
            // entry converter, which replaces it; all three values come from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // The V612 edit flag is mapped to its V711 counterpart instead of being assigned
            // directly.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
