/*
 * Converts V52 group address book entries to V79. The collection overload converts every entry in
 * order, with no filtering. The item overload starts from SetDefault(true), copies the number,
 * name, send group, model and reference licence values, rebuilds the list of member entry numbers,
 * and maps the edit flag through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V52toV79.Common;
using V52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address;
using V79GroupAbbr = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr;
using Parameter = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V52toV79.Address
{
    /// <summary>
    /// アドレス帳（グループ）を変換するクラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// アドレス帳（グループ）コレクションを変換して取得する
        /// </summary>
        /// <param name="sourceList">変換するアドレス帳（グループ）のコレクション</param>
        /// <returns>変換して作成したアドレス帳（グループ）のコレクション</returns>
        public static CGroupAbbrCollection Convert(V52.CGroupAbbrCollection sourceList)
        {
            // An empty source gives an empty collection. A null source throws when foreach
            // enumerates it.
            CGroupAbbrCollection resultList = new CGroupAbbrCollection();

            foreach (V52.CGroupAbbr source in sourceList)
            {
                resultList.Add(Convert(source));
            }

            return resultList;
        }

        /// <summary>
        /// アドレス帳（グループ）を変換する
        /// </summary>
        /// <param name="source">変換するアドレス帳（グループ）</param>
        /// <returns>変換して作成したアドレス帳（グループ）</returns>
        public static V79GroupAbbr Convert(V52.CGroupAbbr source)
        {
            V79GroupAbbr dest = new V79GroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // AbbrNoList is replaced by a new list and refilled one number at a time, in source
            // order. The V79 entry therefore does not share the source's list object.
            dest.AbbrNoList = new Parameter.CAbbrNoList();
            foreach (String abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            dest.Model =  source.Model;
            // ReferLicence is not replaced here, so it must already exist on dest after
            // SetDefault. All three reference values are copied as they are, while individual
            // entries get a fixed level mode and group "0".
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // The edit flag is translated between the two enum types instead of being assigned
            // directly.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
