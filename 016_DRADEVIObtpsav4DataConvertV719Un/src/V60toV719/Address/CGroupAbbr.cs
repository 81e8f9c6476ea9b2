// Written from the V60toV79 copy of this class in DataConvertV79 (020), read as V7.19.
using DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V60toV719.Address
{
    /// <summary>
    /// Converts V60 group address entries to V719 field by field, with no send-mode filtering.
    /// </summary>
    public class CGroupAbbr
    {
        #region Static

        /// <summary>
        /// 変換処理
        /// </summary>
        /// <param name="sourceList">V60の宛先情報リスト</param>
        /// <returns>V719の宛先情報リスト</returns>
        public static DataObjectV719.Device.Address.CGroupAbbrCollection Convert(
            DataObjectV60.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV719.Device.Address.CGroupAbbrCollection destList =
                new DataObjectV719.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV60.Device.Address.CGroupAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// 変換処理
        /// </summary>
        /// <param name="source">V60の宛先情報</param>
        /// <returns>V719の宛先情報</returns>
        public static DataObjectV719.Device.Address.CGroupAbbr Convert(
            DataObjectV60.Device.Address.CGroupAbbr source)
        {
            DataObjectV719.Device.Address.CGroupAbbr dest =
                new DataObjectV719.Device.Address.CGroupAbbr();

            // Defaults are applied before copying, so any V719 fields not set below keep their
            // default values.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // 型が違うので新しく作る
            dest.AbbrNoList = new DataObjectV719.Device.Address.Parameter.CAbbrNoList();
            // Each member number is copied as a string into the new list, keeping the source
            // order, duplicates and all.
            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }

            dest.Model = source.Model;
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // Unlike CAbbr, group entries keep the source reference licence mode and group number
            // unchanged.
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // The mapped flag is set last so the field assignments above cannot alter it.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        #endregion

    }
}
