/*
 * Converts group address-book entries from V4.01 into V7.19 data objects, creating one new
 * destination object per source entry. The list overload maps each entry through the single-entry
 * overload, keeping source order. The single-entry overload copies the fields explicitly after
 * SetDefault and maps the edit flag through CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V401toV719.Address
{
    /// <summary>
    /// アドレス帳の変換クラスです
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// ソースの値を変換のうえデスティネーションを作成します
        /// </summary>
        /// <param name="sourceList">グループアドレス帳情報</param>
        /// <returns>グループアドレス帳情報</returns>
        public static DataObjectV719.Device.Address.CGroupAbbrCollection Convert(DataObjectV401.Device.Address.CGroupAbbrCollection sourceList)
        {
            // No entry is filtered out, so the result has as many entries as the source.
            DataObjectV719.Device.Address.CGroupAbbrCollection destList = new DataObjectV719.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV401.Device.Address.CGroupAbbr sourceItem in sourceList)
            {
                destList.Add(Convert(sourceItem));
            }
            return destList;
        }
        /// <summary>
        /// ソースの値を変換のうえデスティネーションを作成します
        /// </summary>
        /// <param name="source">グループアドレス帳</param>
        /// <returns>グループアドレス帳</returns>
        public static DataObjectV719.Device.Address.CGroupAbbr Convert(DataObjectV401.Device.Address.CGroupAbbr source)
        {
            DataObjectV719.Device.Address.CGroupAbbr dest = new DataObjectV719.Device.Address.CGroupAbbr();
            // Runs first, so the explicit assignments below override its defaults. ReferLicence is
            // then filled on the existing object rather than replaced.
            dest.SetDefault(true);
            //Outputコレクションの値を作成・GroupAbbrNo
            dest.GroupAbbrNo = source.GroupAbbrNo;
            //Outputコレクションの値を作成・Name
            dest.Name = source.Name;
            //Outputコレクションの値を作成・SendGroup
            dest.SendGroup = source.SendGroup;
            //Outputコレクションの値を作成・AbbrNoList
            dest.AbbrNoList = new DataObjectV719.Device.Address.Parameter.CAbbrNoList();
            // A new number list is built and each string is appended in source order, duplicates
            // included, so the result does not share the source list object.
            foreach(string strAbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strAbbrNo);
            }
            //Outputコレクションの値を作成・Model
            dest.Model = source.Model;
            //Outputコレクションの値を作成・ReferLicence
            //Outputコレクションの値を作成・ReferLicence・ReferGroupNo
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            //Outputコレクションの値を作成・ReferLicence・ReferPossibleLevel
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            //Outputコレクションの値を作成・ReferLicence・UseReferLicence
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            //Outputコレクションの値を作成・EditFlag
            dest.EditFlag = V401toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            // Unlike the single address-book converter, this converter takes all three
            // reference-licence values from the source.
            return dest;
        }
    }
}
