// Written from the V50toV79 copy of this class in DataConvertV79 (020), read as V7.16.
using System;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V50toV716.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.Parameter;
using V50 = DRADEVIO.bt.psa.v4.DataObjectV50;
using V716 = DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V50toV716.Address
{
    /// <summary>
    /// グループ短縮クラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// CGroupAbbrCollection型の変換処理
        /// </summary>
        /// <param name="sourceList">CGroupAbbrCollection型の変換元</param>
        /// <returns>CGroupAbbrCollection型の結果</returns>
        public static CGroupAbbrCollection Convert(V50.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Builds a new V716 collection rather than filling an existing one, so an empty source
            // gives an empty result.
            CGroupAbbrCollection destList = new CGroupAbbrCollection();

            // Items are converted in source order, so positions in the result match the source. A
            // null sourceList throws NullReferenceException as soon as the foreach starts.
            foreach (V50.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// CGroupAbbr型の変換処理
        /// </summary>
        /// <param name="source">CGroupAbbr型の変換元</param>
        /// <returns>CGroupAbbr型の結果</returns>
        public static V716.Device.Address.CGroupAbbr Convert(V50.Device.Address.CGroupAbbr source)
        {
            V716.Device.Address.CGroupAbbr dest = new V716.Device.Address.CGroupAbbr();
            // Defaults are applied before any copying. V716 members with no V50 counterpart keep
            // their default values, and the copied members then overwrite theirs.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A fresh list is filled entry by entry, so the result never shares the source's list
            // object. source.AbbrNoList must not be null.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }
            dest.Model = source.Model;
            // ReferLicence on dest is written into but not created here. source.ReferLicence is
            // read without a null check.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // EditFlagの格納
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
