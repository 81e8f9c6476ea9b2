/*
 * Converts V79 group abbreviation entries into V511s ones, one converted entry per source entry in
 * the same order with no filtering. Each entry starts from defaults. It then gets its number,
 * name, send group, member abbreviation numbers, model and reference licence copied explicitly,
 * and its EditFlag mapped through CCommon.GetEditFlag.
 */
using System;
using System.Text;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using V511s = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV511s.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV511s.Address
{
    /// <summary>
    /// 職責：GroupAbbrオブジェクトを変換します。
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// 指定されたデータオブジェクトを、指定されたCGroupAbbr9-17オブジェクトに変換します。
        /// </summary>
        /// <param name="sourceList">変換元のオブジェクト</param>
        public static V511s.CGroupAbbrCollection Convert(V79.CGroupAbbrCollection sourceList)
        {
            V511s.CGroupAbbrCollection retList = new V511s.CGroupAbbrCollection();
            foreach (V79.CGroupAbbr source in sourceList)
            {
                retList.Add(CGroupAbbr.Convert(source));
            }

            return retList;
        }

        /// <summary>
        /// 指定されたデータオブジェクトを、指定されたCGroupAbbr9-17オブジェクトに変換します。
        /// </summary>
        /// <param name="source">変換元のオブジェクト</param>
        /// <returns>変換後のオブジェクト</returns>
        public static V511s.CGroupAbbr Convert(V79.CGroupAbbr source)
        {
            // Members not assigned below keep the values SetDefault(true) gives them.
            V511s.CGroupAbbr destObject = new V511s.CGroupAbbr();

            // Defaultで初期化する
            destObject.SetDefault(true);

            // 基本情報をコピーを行う
            // AbbrとGroupAbbrは同値のため同じタイプ名になっている
            destObject.GroupAbbrNo = source.GroupAbbrNo;
            destObject.Name = source.Name;
            destObject.SendGroup = source.SendGroup;
            // The defaulted AbbrNoList is replaced by a new list, and each source number is then
            // added in order, so duplicates and ordering are kept as they are.
            destObject.AbbrNoList = new V511s.Parameter.CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                destObject.AbbrNoList.Add(abbrNo);
            }

            // V79新規分
            destObject.Model = source.Model;
            // The reference licence is written into the object destObject already holds after
            // SetDefault, with all three members taken from source. CAbbr.ConvertItem, by
            // contrast, fixes two of them.
            destObject.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            destObject.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destObject.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // 編集フラグの変換
            destObject.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return destObject;
        }

    }
}
