// Written from the V62toV77 copy of this class in DataConvertV77 (019), read as V7.16.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.Address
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
        /// <returns>V716の住所録</returns>
        public static DataObjectV716.Device.Address.CGroupAbbrCollection Convert(DataObjectV62.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Builds a new V716 collection and fills it by calling the single-item Convert below
            // once per source entry, so the result keeps the source order and count; an empty
            // source gives an empty collection.
            DataObjectV716.Device.Address.CGroupAbbrCollection destList = new DataObjectV716.Device.Address.CGroupAbbrCollection();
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
        public static DataObjectV716.Device.Address.CGroupAbbr Convert(DataObjectV62.Device.Address.CGroupAbbr source)
        {
            // SetDefault(true) is called before any copy so that the values copied below win over
            // the defaults; V716 members with no line here keep whatever SetDefault gave them.
            DataObjectV716.Device.Address.CGroupAbbr dest = new DataObjectV716.Device.Address.CGroupAbbr();
            dest.SetDefault(true);            
            dest.GroupAbbrNo = source.GroupAbbrNo; //グループ住所録NO
            dest.Name = source.Name; //住所録名
            dest.SendGroup = source.SendGroup; //送信グループ
            
            // グループ
            dest.AbbrNoList = new CAbbrNoList();

            // The member list is a new CAbbrNoList filled string by string, so the V716 object
            // never holds the V62 list instance itself.
            foreach ( string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }

            dest.Model = source.Model; //機種区分
            // The referral licence values are written into the ReferLicence object dest already
            // has rather than replacing it, so both source.ReferLicence and dest.ReferLicence must
            // be non-null here.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // Edit
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
