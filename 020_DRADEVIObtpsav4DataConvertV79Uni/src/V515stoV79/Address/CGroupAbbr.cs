/*
 * Converts group address entries from the V515s model into the V79 model. The collection overload
 * builds a new collection and converts every source group with the item overload. The item
 * overload starts from a defaulted object and copies each field explicitly, including a fresh copy
 * of the member number list and the reference licence settings.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V515stoV79.Address {
    /// <summary>
    /// グループアドレス
    /// </summary>
    public class CGroupAbbr {

        /// <summary>
        /// コレクションコピー
        /// </summary>
        /// <param name="sourceList">コピー元リスト</param>
        /// <returns>コピー先リスト</returns>
        /// <remarks>コピー先リストは新規に作成され返される</remarks>
        public static DataObjectV79.Device.Address.CGroupAbbrCollection Convert(
            DataObjectV515s.Device.Address.CGroupAbbrCollection sourceList) {
            // Every source group is converted with no filtering; a null sourceList makes the
            // foreach throw.
            DataObjectV79.Device.Address.CGroupAbbrCollection dest = new DataObjectV79.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV515s.Device.Address.CGroupAbbr item in sourceList) {
                dest.Add(Convert(item));
            }
            return dest;
        }

        /// <summary>
        /// 1項目をコピー
        /// </summary>
        /// <param name="source">コピー元項目データ</param>
        /// <returns>コピー先項目データ</returns>
        /// <remarks>コピー先項目データは新規に作成され返される</remarks>
        public static DataObjectV79.Device.Address.CGroupAbbr Convert(DataObjectV515s.Device.Address.CGroupAbbr source) {
            DataObjectV79.Device.Address.CGroupAbbr dest = new DataObjectV79.Device.Address.CGroupAbbr();
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is built and filled with each number string, so the result does not share
            // the source's list object.
            dest.AbbrNoList = new DataObjectV79.Device.Address.Parameter.CAbbrNoList();
            foreach (string item in source.AbbrNoList) {
                dest.AbbrNoList.Add(item);
            }
            dest.Model = source.Model;

            // All three reference licence values are copied from the source unchanged.
            // dest.ReferLicence is written into rather than created, so it must already be
            // non-null here.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // The two models use separate EEditFlag enum types, so the source flag is translated
            // by GetEditFlag rather than assigned.
            dest.EditFlag =
                Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
