/*
 * Converts V719 group address entries into V53 ones. The collection overload maps every entry in
 * order, with no filtering, through the single-entry overload. That overload starts from a
 * defaulted V53 object and copies the group number, name, send group, member number list, model
 * and all three refer-licence values. It then sets the edit flag through CCommon.GetEditFlag.
 */
using System;
using System.Text;

using _V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using _V53 = DRADEVIO.bt.psa.v4.DataObjectV53;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV53.Address
{
    /// <summary>
    /// アドレスクラスV53へ変換処理クラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// CollectionをV53に変換する
        /// </summary>
        /// <param name="sourceList">変換元Collection</param>
        /// <returns>変換後Collection</returns>
        public static _V53.Device.Address.CGroupAbbrCollection Convert(_V719.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Each source entry gives exactly one output entry in the same order; an empty source
            // gives an empty collection.
            _V53.Device.Address.CGroupAbbrCollection dest = new _V53.Device.Address.CGroupAbbrCollection();
            foreach (_V719.Device.Address.CGroupAbbr item in sourceList)
            {
                dest.Add(CGroupAbbr.Convert(item));
            }
            return dest;
        }


        /// <summary>
        /// V53に変換する
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static _V53.Device.Address.CGroupAbbr Convert(_V719.Device.Address.CGroupAbbr source)
        {
            _V53.Device.Address.CGroupAbbr dest = new _V53.Device.Address.CGroupAbbr();
            // SetDefault runs first, so any destination member not assigned below keeps its
            // default value.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list replaces whatever SetDefault left, and each member number is added as a
            // string in source order.
            dest.AbbrNoList = new _V53.Device.Address.Parameter.CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }
            dest.Model = source.Model;
            // The refer-licence object is not recreated here, so it must already exist after
            // SetDefault. All three values come from the source, whereas CAbbr.ConvertItem fixes
            // two of them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV53.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
