/*
 * Converts V74 address groups into V719 groups, producing one new destination per source item in
 * order, with no filtering. Each destination starts from SetDefault(true). It then receives its
 * number, name, send group, member numbers, model and reference licence by explicit assignment,
 * and finally an edit flag mapped through CCommon.GetEditFlag.
 */
using System;
using System.Text;

using Source = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr;
using Dest = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.Address
{
    /// <summary>
    /// CGroupAbbrクラスのデータ変換処理を行うクラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// 宛先グループコレクションの変換を行う
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV719.Device.Address.CGroupAbbrCollection Convert(
            DataObjectV74.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV719.Device.Address.CGroupAbbrCollection destList =
                new DataObjectV719.Device.Address.CGroupAbbrCollection();
            // A null sourceList throws at the foreach; an empty one yields an empty collection.
            foreach (Source source in sourceList)
            {
                destList.Add(CGroupAbbr.Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 宛先グループ1件の変換を行う
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV719.Device.Address.CGroupAbbr Convert(DataObjectV74.Device.Address.CGroupAbbr source)
        {
            DataObjectV719.Device.Address.CGroupAbbr dest = new DataObjectV719.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is built and filled in source order, so the destination never shares the
            // source's list object; an empty source list gives an empty list.
            dest.AbbrNoList = new DataObjectV719.Device.Address.Parameter.CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }
            dest.Model = source.Model; 
            // All three reference licence values are taken from the source and written into dest's
            // existing ReferLicence object, which must be non-null at this point.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = DataConvertV719.UnityToUnity.V74toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
