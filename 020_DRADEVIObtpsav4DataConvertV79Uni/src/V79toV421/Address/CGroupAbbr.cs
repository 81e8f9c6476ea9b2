/*
 * Converts Ver.7.9 group destination entries into Ver.4.2.1 ones. The list overload maps every
 * source entry, in order, through the item overload. The item overload starts from a defaulted
 * object, copies each field explicitly, and maps the edit flag through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV421.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// V4.0Dグループ宛先リストクラスを返します。
        /// </summary>
        /// <param name="source">変換元Ver.7.9 グループ宛先リストクラス</param>
        /// <returns>変換先Ver.4.0Dグループ宛先リストクラス</returns>
        public static CGroupAbbrCollection 
            Convert(DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
        {
            CGroupAbbrCollection _list = 
                new CGroupAbbrCollection();

            foreach (DataObjectV79.Device.Address.CGroupAbbr _source in sourceList)
            {
                _list.Add(Convert(_source));
            }
            return _list;
        }

        /// <summary>
        /// V4.0Dグループ宛先クラスを返します。
        /// </summary>
        /// <param name="source">変換元Ver.7.9 グループ宛先クラス</param>
        /// <returns>変換先Ver.4.0Dグループ宛先クラス</returns>
        public static DataObjectV421.Device.Address.CGroupAbbr Convert
                (DataObjectV79.Device.Address.CGroupAbbr source)
        {
            DataObjectV421.Device.Address.CGroupAbbr _dest = new DataObjectV421.Device.Address.CGroupAbbr();

            // SetDefault(true) runs first, so members not copied below keep their default values.
            _dest.SetDefault(true);

            _dest.GroupAbbrNo = source.GroupAbbrNo;
            _dest.Name = source.Name;
            _dest.SendGroup = source.SendGroup;
            
            {
                // The number list is rebuilt as a new CAbbrNoList by adding each source string in
                // order, so the destination gets its own list; an empty source list gives an empty
                // one.
                _dest.AbbrNoList = new CAbbrNoList();
                foreach (string _objstr in source.AbbrNoList)
                {
                    _dest.AbbrNoList.Add(_objstr);
                }
            }

            _dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, which forces "Level" and "0", all three ReferLicence
            // values here come from the source. They are written into the ReferLicence object the
            // destination already holds.
            _dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            _dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            _dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            _dest.EditFlag = DataConvertV79.UnityToUnity.V79toV421.Common.CCommon.GetEditFlag(source.EditFlag);

            return _dest;
        }

    }
}
