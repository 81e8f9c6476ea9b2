/*
 * Converts V42 group address-book entries into V79 ones, one new object per source entry in source
 * order. Each entry is first defaulted with SetDefault(true). Then its number, name, send group,
 * model, member address numbers and all three reference-licence values are copied explicitly.
 * Finally the edit flag is mapped through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V42toV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V42toV79.Address
{
    /// <summary>
    /// CGroupAbbrクラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// DataObjectV42：CGroupAbbrクラスの変換(配列)
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <returns>CGroupAbbr</returns>
        public static CGroupAbbrCollection Convert(DataObjectV42.Device.Address.CGroupAbbrCollection sourceList)
        {
            // DataObjectV79のCGroupAbbrCollectionインスタンス
            CGroupAbbrCollection destList = new CGroupAbbrCollection();

            // 分だけ繰り返し
            foreach (DataObjectV42.Device.Address.CGroupAbbr sourceItem in sourceList)
            {
                // Listに追加
                destList.Add(Convert(sourceItem));
            }

            // 変換結果を返す
            return destList;
        }

        /// <summary>
        /// DataObjectV42：CGroupAbbrクラスの変換(オブジェクト)
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>CGroupAbbr</returns>
        public static DataObjectV79.Device.Address.CGroupAbbr Convert(DataObjectV42.Device.Address.CGroupAbbr source)
        {
            // DataObjectV79のCGroupAbbrインスタンス
            DataObjectV79.Device.Address.CGroupAbbr dest = new DataObjectV79.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;                                        // グループアドレス帳番号
            dest.Name = source.Name;                                                        // グループ名称
            dest.SendGroup = source.SendGroup;                                              // 送信グループ

            // アドレス帳登録番号
            dest.AbbrNoList = new DataObjectV79.Device.Address.Parameter.CAbbrNoList();
            // Member numbers are copied string by string into a fresh CAbbrNoList, so the V79
            // entry keeps their order without holding the source list object.
            foreach (String AbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(AbbrNo);
            }
            
            dest.Model = source.Model;                                                      // モデル
            // Unlike the address-entry ConvertItem, which fixes the control condition and the
            // group number, all three licence values come from the source here. They are written
            // into the ReferLicence that dest already holds, so it must be non-null after
            // SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;              // 参照可能なグループ番号
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;  // 参照可能なライセンスレベル
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;        // ライセンス制御条件

            // 編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
