/*
 * Converts V50 address group short codes into V727 ones, one collection or one entry at a time, by
 * assigning each field by hand onto a defaulted V727 object.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.Address
{
    /// <summary>
    /// アドレスグループ短縮コードに関するデータ変換を提供するクラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// アドレスグループ短縮コードコレクションのV50からV727への変換
        /// </summary>
        /// <param name="sourceList">変換元アドレスグループ短縮コードコレクション</param>
        /// <returns>変換したアドレスグループ短縮コードコレクション</returns>
        public static DataObjectV727.Device.Address.CGroupAbbrCollection Convert(DataObjectV50.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Every entry is converted in source order, so the result has the same count as
            // sourceList.
            DataObjectV727.Device.Address.CGroupAbbrCollection list = new DataObjectV727.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV50.Device.Address.CGroupAbbr source in sourceList)
            {
                list.Add(Convert(source));
            }

            return list;
        }

        /// <summary>
        /// アドレスグループ短縮コードのV50からV727への変換
        /// </summary>
        /// <param name="source">変換元アドレスグループ短縮コード</param>
        /// <returns>変換したアドレスグループ短縮コード</returns>
        public static DataObjectV727.Device.Address.CGroupAbbr Convert(DataObjectV50.Device.Address.CGroupAbbr source)
        {
            DataObjectV727.Device.Address.CGroupAbbr dest = new DataObjectV727.Device.Address.CGroupAbbr();

            // Defaults are applied first so that members not set below keep their default values.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // AbbrNoList is replaced with a new list and filled entry by entry in source order,
            // with duplicates kept; a null source list throws in the foreach.
            dest.AbbrNoList = new DataObjectV727.Device.Address.Parameter.CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            dest.Model = source.Model;
            // All three reference-licence fields are assigned into dest's existing ReferLicence.
            // CAbbr.ConvertItem differs here, because it fixes the use flag and group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
