/*
 * Converts V52 group abbreviated-dial entries into V727 CGroupAbbr objects, either one at a time
 * or as a whole collection kept in source order. Each entry starts from a defaulted V727 object,
 * receives its values by explicit assignment and ends with its edit flag mapped through
 * CCommon.GetEditFlag. Unlike the individual entries, group entries get no send-mode filtering.
 */
using System;


using KM = DRADEVIO.bt.psa.v4.DataObjectV727;
using KMV52 = DRADEVIO.bt.psa.v4.DataObjectV52;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V52toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V52toV727.Address
{
    public class CGroupAbbr
    {

        /// <summary>
        /// グループ短縮データコレクションの変換
        /// </summary>
        /// <param name="sourceList">変更前データ</param>
        /// <returns>変更後データ</returns>
        /// <remarks>[Create 2011/09/01] </remarks>
        /// <remarks>[Update 2012/05/17] </remarks>
        public static KM.Device.Address.CGroupAbbrCollection Convert(KMV52.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Every source entry is converted, so the result has the same count and order as the
            // source; an empty source gives an empty collection.
            KM.Device.Address.CGroupAbbrCollection destList = new KM.Device.Address.CGroupAbbrCollection();
            foreach (KMV52.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// グループ短縮データの変換
        /// </summary>
        /// <param name="source">変更前データ</param>
        /// <returns>変更後データ</returns>
        /// <remarks>[Create 2014/12/08] </remarks>
        /// <remarks>[Update 2014/12/08] </remarks>
        public static KM.Device.Address.CGroupAbbr Convert(KMV52.Device.Address.CGroupAbbr source)
        {
            KM.Device.Address.CGroupAbbr dest = new KM.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new number list replaces the defaulted one and is filled with the source's entries
            // as strings in the same order; an empty source list leaves it empty.
            dest.AbbrNoList = new KM.Device.Address.Parameter.CAbbrNoList();
            foreach (string str in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(str);
            }

            dest.Model = source.Model;
            // All three reference-licence values are copied from the source onto the ReferLicence
            // object that dest already holds after SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
