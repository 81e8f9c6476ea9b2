/*
 * Converts group address entries from the version-74 model to version 79, creating one new object
 * per source entry in source order with no entries skipped. Each object is prepared by
 * SetDefault(true), filled field by field, and given an edit flag mapped through
 * CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V74toV79.Common;
using DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74;
using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;
// T74 -> T79

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V74toV79.Address
{
    /// <summary>
    ///		グループアドレスのデータコンバータ
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        ///		データコレクション一括作成
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <returns>変換先オブジェクト</returns>
        public static DataObjectV79.Device.Address.CGroupAbbrCollection Convert(DataObjectV74.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV79.Device.Address.CGroupAbbrCollection destList = new DataObjectV79.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV74.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        ///		グループアドレスセット一括変換
        /// </summary>
        /// <param name="source">設定値</param>
        /// <returns></returns>
        public static DataObjectV79.Device.Address.CGroupAbbr Convert(DataObjectV74.Device.Address.CGroupAbbr source)
        {
            DataObjectV79.Device.Address.CGroupAbbr dest = new DataObjectV79.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // アドレス番号リスト
            dest.AbbrNoList = new DataObjectV79.Device.Address.Parameter.CAbbrNoList();
            // The list from SetDefault is replaced by a new one that holds the source numbers in
            // the same order, duplicates included; a null source list throws here.
            foreach (string sourceAbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(sourceAbbrNo);
            }
            dest.Model = source.Model;
            // All three licence values come from the source. dest.ReferLicence is written into but
            // not created, so it must already be non-null after construction and SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
