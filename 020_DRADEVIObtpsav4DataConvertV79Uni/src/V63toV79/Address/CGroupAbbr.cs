/*
 * Converts V63 group address book entries to V79. The list overload converts each entry in source
 * order with no filtering. The entry overload starts from a defaulted V79 object and explicitly
 * copies the number, name, send group, member address numbers, model and reference licence. It
 * then maps the edit flag through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V63toV79.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V63toV79.Address
{
    /// <summary>
    /// グループアドレス帳データ変換をするクラス
    /// </summary>
    public class CGroupAbbr
    {
        #region static関数 : 旧バージョンからのコンバート
        /// <summary>
        /// コンバートを行います。
        /// </summary>
        /// <param name="sourceList">変換前アドレス帳</param>
        /// <returns>変換後アドレス帳</returns>
        public static DataObjectV79.Device.Address.CGroupAbbrCollection Convert(DataObjectV63.Device.Address.CGroupAbbrCollection sourceList)
        {
            // The result holds one entry per source entry, in the same order.
            DataObjectV79.Device.Address.CGroupAbbrCollection AbbrList = new DataObjectV79.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV63.Device.Address.CGroupAbbr item in sourceList)
            {
                AbbrList.Add(Convert(item));
            }
            return AbbrList;
        }

        /// <summary>
        /// 旧バージョンのアドレス帳Dataオブジェクトから現在使っているアドレス帳Dataオブジェクトに変換する場合の関数です。
        /// </summary>
        /// <param name="source">移行元データ</param>
        /// <returns>移行先データ</returns>
        public static DataObjectV79.Device.Address.CGroupAbbr Convert(DataObjectV63.Device.Address.CGroupAbbr source)
        {
            DataObjectV79.Device.Address.CGroupAbbr dest = new DataObjectV79.Device.Address.CGroupAbbr();
            // Defaults are applied first, so members not copied below keep their default values.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // The member list is replaced with a new one and filled item by item, so the result
            // shares no list with the source. Order and duplicates are kept as they are.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string str in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(str);
            }
            dest.Model = source.Model;
            // Unlike the address book conversion, all three reference licence values come from the
            // source here. dest.ReferLicence must already be non-null after SetDefault, since it
            // is written into directly.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // The edit flag is mapped last through CCommon.GetEditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion
    }
}
