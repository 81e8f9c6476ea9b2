/*
 * Converts V421 group-address entries into V79 entries one to one, keeping list order, with no
 * filtering. Each entry starts from SetDefault(true). It then takes its number, name, send group,
 * model, member address numbers and reference-licence fields from the source, with the edit flag
 * mapped through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V421toV79.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// 旧バージョンデータ用のデータCollection構造から、v79データを生成します
        /// </summary>
        /// <param name="sourceList">v421データを含有する、Collection構造</param>
        public static DataObjectV79.Device.Address.CGroupAbbrCollection Convert(DataObjectV421.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV79.Device.Address.CGroupAbbrCollection destList = new DataObjectV79.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV421.Device.Address.CGroupAbbr s in sourceList)
            {
                destList.Add(Convert(s));
            }

            return destList;
        }

        /// <summary>
        /// 旧バージョンデータ用のデータ構造から、v79データを生成します。
        /// 全要素からデフォルト値を設定した後、存在する要素を上書きします。
        /// </summary>
        /// <param name="source">v421データ</param>
        public static DataObjectV79.Device.Address.CGroupAbbr Convert(DataObjectV421.Device.Address.CGroupAbbr source)
        {
            DataObjectV79.Device.Address.CGroupAbbr dest = new DataObjectV79.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A fresh list replaces whatever the default set, so the result holds exactly the
            // source's address numbers in source order, duplicates included.
            dest.AbbrNoList = new DataObjectV79.Device.Address.Parameter.CAbbrNoList();
            foreach (string sValue in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(sValue);
            }

            dest.Model = source.Model;

            // Unlike CAbbr.ConvertItem, all three reference-licence fields come from the source.
            // dest.ReferLicence is written in place, so it must already exist after SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = DataConvertV79.UnityToUnity.V421toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
