// Written from the V79toV64 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using AppConstant = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine;
using AppData = DRADEVIO.bt.psa.v4.DataObjectV64.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.Address
{
    /// <summary>
    /// CGroupAbbr相当品
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// Convertメソッド相当品
        /// </summary>
        /// <param name="sourceList">作成元のデータが格納されているリソース</param>
        /// <returns>CGroupAbbrCollectionの作成</returns>
        public static AppData.Address.CGroupAbbrCollection Convert(DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Converts every group entry in source order with no filtering, so the result has the
            // same count as sourceList.
            AppData.Address.CGroupAbbrCollection destList = new AppData.Address.CGroupAbbrCollection();

            foreach (DataObjectV719.Device.Address.CGroupAbbr cAbbr in sourceList)
            {
                destList.Add(Convert(cAbbr));
            }

            return destList;
        }

        /// <summary>
        /// Convertメソッド相当品
        /// </summary>
        /// <param name="source">項目がセットされているリソース</param>
        /// <returns>CGroupAbbrの作成</returns>
        public static AppData.Address.CGroupAbbr Convert(DataObjectV719.Device.Address.CGroupAbbr source)
        {
            AppData.Address.CGroupAbbr dest = new AppData.Address.CGroupAbbr();
            // SetDefault(true) runs first, so any member not assigned below keeps whatever it set.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // AbbrNoList is replaced with a new list rather than added to. It is then filled with
            // the source's numbers in the same order, duplicates included.
            dest.AbbrNoList = new AppData.Address.Parameter.CAbbrNoList();
            foreach(String abbrno in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrno);
            }
            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, ReferLicence is not replaced here. All three of its values
            // are copied from the source into the object dest already holds.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // 差分情報を格納する
            dest.EditFlag = UnityToUnity.V719toV64.Common.CCommon.GetEditFlag(source.EditFlag);

            // Every call returns a newly created object; no existing destination is reused.
            return dest;
        }
    }
}
