/*
 * Converts V422 group address entries into V77 ones. The collection overload converts every source
 * entry, in order and without filtering, through the item overload. That overload starts from a
 * defaulted V77 entry and copies each field explicitly. It also rebuilds the number list and takes
 * all three reference-licence values from the source.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V422toV77.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V77 = DRADEVIO.bt.psa.v4.DataObjectV77;


namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V422toV77.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// コレクションを変換する
        /// 通常使用しないで下さい。
        /// </summary>
        /// <param name="sourceList">変換元となるアイテム</param>
        /// <returns>Automaticredialingのグループ用更新データ</returns>
        public static V77.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbrCollection sourceList)
        {
            V77.Device.Address.CGroupAbbrCollection returnItem = new V77.Device.Address.CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbr source in sourceList)
            {
                returnItem.Add(CGroupAbbr.Convert(source));
            }

            return returnItem;
        }

        /// <summary>
        /// アイテムを変換する
        /// 通常使用しないで下さい。
        /// </summary>
        /// <param name="source">変換元となるアイテム</param>
        /// <returns> Automaticredialing新着番号用更新データ</returns>
        public static V77.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbr source)
        {
            V77.Device.Address.CGroupAbbr returnItem = new V77.Device.Address.CGroupAbbr();
            // SetDefault runs first, so fields not assigned below keep their default values.
            returnItem.SetDefault(true);

            returnItem.GroupAbbrNo = source.GroupAbbrNo;
            returnItem.Name = source.Name;
            returnItem.SendGroup = source.SendGroup;

            // A new list is created and filled string by string in source order, so the result
            // does not share the source's list; a null source AbbrNoList throws in the foreach.
            returnItem.AbbrNoList = new V77.Device.Address.Parameter.CAbbrNoList();
            foreach (string abbrNoListItem in source.AbbrNoList)
            {
                returnItem.AbbrNoList.Add(abbrNoListItem);
            }

            returnItem.Model = source.Model;
            // Unlike CAbbr.ConvertItem, which fixes UseReferLicence and ReferGroupNo, all three
            // reference-licence values are copied from the source here.
            returnItem.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            returnItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            returnItem.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // The V422 edit flag is mapped to the V77 enum rather than assigned directly.
            returnItem.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return returnItem;
        }
    }
}
