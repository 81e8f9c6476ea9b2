/*
 * Converts V4.1 group address book entries, singly or as a list, into new V711 objects. Each entry
 * is filled by explicit assignment after SetDefault(true). The list overload keeps every entry in
 * source order. The entry overload copies the numbers, name, send group, model, reference settings
 * and member numbers, then maps the edit flag through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V41toV711.Common;
using DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41;
using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V41toV711.Address
{
    public class CGroupAbbr
    {
        /// <summary>内部メモリーデータから外部データへの変換。</summary>
        /// <param name="sourceList">変換元(内部メモリーデータ)</param>
        /// <returns>変換後</returns>
        public static DataObjectV711.Device.Address.CGroupAbbrCollection Convert(DataObjectV41.Device.Address.CGroupAbbrCollection sourceList)
        {
            // No filtering is applied. An empty source gives an empty list, and a null one throws
            // in the foreach.
            DataObjectV711.Device.Address.CGroupAbbrCollection Data = new DataObjectV711.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV41.Device.Address.CGroupAbbr item in sourceList)
            {
                Data.Add(Convert(item));
            }

            return Data;
        }

        /// <summary>内部メモリーデータから外部データへの変換。</summary>
        /// <param name="source">変換元(内部メモリーデータ)</param>
        /// <returns>変換後</returns>
        public static DataObjectV711.Device.Address.CGroupAbbr Convert(DataObjectV41.Device.Address.CGroupAbbr source)
        {
            // 変換
            DataObjectV711.Device.Address.CGroupAbbr Data = new DataObjectV711.Device.Address.CGroupAbbr();

            Data.SetDefault(true);
            Data.GroupAbbrNo = source.GroupAbbrNo;
            Data.Name = source.Name;
            Data.SendGroup = source.SendGroup;
            // A fresh list replaces the default one, so the result holds exactly the source's
            // numbers, in order, duplicates included.
            Data.AbbrNoList = new DataObjectV711.Device.Address.Parameter.CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                Data.AbbrNoList.Add(item);
            }
            Data.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source.
            // Data.ReferLicence must already exist after SetDefault, or this throws.
            Data.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            Data.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            Data.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // The edit flag is mapped last, after every other field is set.
            Data.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return Data;
        }
    }
}
