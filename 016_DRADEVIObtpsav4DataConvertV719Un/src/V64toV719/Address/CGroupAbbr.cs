// Written from the V64toV77 copy of this class in DataConvertV77 (019), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V64toV719.Address
{
    using System;

    /// <summary>
    /// Converts V64 address groups into V719 ones by copying fields one by one.
    /// </summary>
    public class CGroupAbbr
    {
        #region staticメソッドの定義

        //--------------------------------------------------------------------------
        //アドレス帳グループデータのコレクションをバージョンアップ変換し渡す
        //--------------------------------------------------------------------------
        /// <summary>
        /// アドレス帳グループデータのコレクションをバージョンアップ変換し渡す
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection Convert
                            (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Every group is converted, with no filter, and the source order is kept.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection ret =
                new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CGroupAbbr item in sourceList)
            {
                ret.Add(Convert(item));
            }
            return ret;
        }

        //--------------------------------------------------------------------------
        //アドレス帳グループデータをバージョンアップ変換し渡す
        //--------------------------------------------------------------------------
        /// <summary>
        /// アドレス帳グループデータをバージョンアップ変換し渡す
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr Convert
                            (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr ret =
            new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr();

            // Defaults come first, so any V719 field not assigned below keeps its default value.
            ret.SetDefault(true);

            // 基本情報
            ret.GroupAbbrNo = source.GroupAbbrNo;
            ret.Name = source.Name;

            // 設定情報
            ret.SendGroup = source.SendGroup;

            // A fresh list is built so the V719 group does not share the V64 list object. The
            // member numbers are copied in their original order.
            ret.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CAbbrNoList();
            foreach (string no in source.AbbrNoList)
            {
                ret.AbbrNoList.Add(no);
            }

            ret.Model = source.Model;

            // 参照権限
            ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            ret.EditFlag = UnityToUnity.V64toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return ret;
        }

        #endregion
    }
}
