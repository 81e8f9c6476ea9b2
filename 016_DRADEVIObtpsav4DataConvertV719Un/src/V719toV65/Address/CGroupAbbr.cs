/*
 * Converts V719 group abbreviation entries into V65 form, one output entry for each input entry
 * and in the same order. The item-level Convert starts from a new V65 object with defaults set,
 * copies the scalar fields by hand, rebuilds the member number list and copies all three
 * ReferLicence values. It sets EditFlag last through CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV65.Address
{
    /// <summary>
    /// グループ略称情報 コレクションを変換クラスを提供します。
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ略称情報を変換し、パラメーターで受け渡されたコレクションに格納します。<br />
        /// </summary>
        /// <param name="sourceList">コレクションオブジェクト</param>
        /// <returns>変換後のコレクション</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbrCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            // No entries are filtered, so the output count always equals the input count. An empty
            // source gives an empty collection.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbrCollection retVal = new DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr item in sourceList)
            {
                retVal.Add(Convert(item));
            }

            return retVal;
        }

        /// <summary>
        /// グループ略称情報を変換し、パラメーターで受け渡されたインスタンスに格納します。<br />
        /// </summary>
        /// <param name="source">グループ略称情報(変換元)</param>
        /// <returns>変換後の グループ略称情報</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr
            Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source)
        {
            // Properties not assigned below keep the values SetDefault(true) gives them.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr dest =
                new DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr();

            // デフォルト値を設定する
            dest.SetDefault(true);

            // GroupAbbrNo
            dest.GroupAbbrNo = source.GroupAbbrNo;

            // Name
            dest.Name = source.Name;

            // SendGroup
            dest.SendGroup = source.SendGroup;

            #region ---- AbbrNoList START ----

            // AbbrNoList
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CAbbrNoList();

            // The list is rebuilt, so the V65 entry never shares a list with the source. Numbers
            // are copied in order as strings, duplicates included.
            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }

            #endregion ---- AbbrNoList END ----

            // Model
            dest.Model = source.Model;

            #region ---- ReferLicence START ----

            // dest.ReferLicence is used as it exists after SetDefault, and it must be non-null.
            // Unlike the abbreviation converter, all three values come from the source.
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter.CReferLicence destReferLicence =
                dest.ReferLicence;

            destReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            destReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            #endregion ---- ReferLicence END ----

            //V2 EditFlag
            dest.EditFlag = V719toV65.Common.CCommon.GetEditFlag(source.EditFlag);

            // EditFlag is set after every other field, so the mapped flag is the final value.
            return dest;
        }
    }
}
