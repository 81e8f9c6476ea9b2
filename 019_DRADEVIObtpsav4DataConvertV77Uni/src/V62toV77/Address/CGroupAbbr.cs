// Written from the V62toV79 copy of this class in DataConvertV79 (020), read as V7.7.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V62toV77.Common;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V62toV77.Address
{   
    /// <summary>
    /// グループ住所録
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ住所録 単体変換
        /// </summary>
        /// <param name="originalData">V62の住所録</param>
        /// <returns>V77の住所録</returns>
        public static DataObjectV77.Device.Address.CGroupAbbrCollection Convert(DataObjectV62.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Builds a new V77 collection by converting each V62 entry in enumeration order
            // through the single-entry overload below. An empty source gives an empty collection,
            // and the source is never modified.
            DataObjectV77.Device.Address.CGroupAbbrCollection destList = new DataObjectV77.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV62.Device.Address.CGroupAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }
            return destList;
        }

        /// <summary>
        /// 住所録 単体変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV77.Device.Address.CGroupAbbr Convert(DataObjectV62.Device.Address.CGroupAbbr source)
        {
            DataObjectV77.Device.Address.CGroupAbbr dest = new DataObjectV77.Device.Address.CGroupAbbr();
            // SetDefault(true) runs before any copying. V77 members that the assignments below do
            // not set therefore keep their defaults, and the copied values overwrite the rest.
            dest.SetDefault(true);            
            dest.GroupAbbrNo = source.GroupAbbrNo; //グループ住所録NO
            dest.Name = source.Name; //住所録名
            dest.SendGroup = source.SendGroup; //送信グループ
            
            // グループ
            dest.AbbrNoList = new CAbbrNoList();

            // The V77 entry gets a list of its own, filled in the source's order, rather than
            // sharing the V62 list object. The same abbreviation-number strings appear in the same
            // sequence.
            foreach ( string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }

            dest.Model = source.Model; //機種区分
            // The three reference-licence values are written into the ReferLicence object that
            // dest already holds. Both dest.ReferLicence and source.ReferLicence are dereferenced
            // directly and must be non-null.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // Edit
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // Before this return, the edit flag has been translated through CCommon.GetEditFlag
            // rather than assigned. The V62 and V77 versions declare separate EEditFlag enum
            // types.
            return dest;
        }

    }
}
