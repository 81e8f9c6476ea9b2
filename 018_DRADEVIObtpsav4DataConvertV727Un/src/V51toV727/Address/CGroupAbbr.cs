// Written from the V51toV79 copy of this class in DataConvertV79 (020), read as V7.27.
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V51toV727.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V51toV727.Address
{
    /// <summary>
    /// CGroupAbbrクラスの変換
    /// </summary>
    public class CGroupAbbr
    {
        #region Static Method
        /// <summary>
        /// 一括変換 (CGroupAbbrCollection)
        /// </summary>
        /// <param name="sourceList">変換前オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV727.Device.Address.CGroupAbbrCollection Convert(
            DataObjectV51.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Each source group becomes a new V727 object, in source order. An empty source gives
            // an empty collection.
            DataObjectV727.Device.Address.CGroupAbbrCollection data =
                new DataObjectV727.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV51.Device.Address.CGroupAbbr sourceElement in sourceList)
            {
                data.Add(
                    DataConvertV727.UnityToUnity.V51toV727.Address.CGroupAbbr.Convert(sourceElement));
            }

            return data;
        }

        /// <summary>
        /// 一括変換 (CGroupAbbr)
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV727.Device.Address.CGroupAbbr Convert(
            DataObjectV51.Device.Address.CGroupAbbr source)
        {
            // 出力オブジェクトの生成
            DataObjectV727.Device.Address.CGroupAbbr dest =
                new DataObjectV727.Device.Address.CGroupAbbr();

            // 初期化
            dest.SetDefault(true);

            // グループアドレス番号
            dest.GroupAbbrNo = source.GroupAbbrNo;

            // グループ名
            dest.Name = source.Name;

            // 送信先グループ
            dest.SendGroup = source.SendGroup;

            // 送信先アドレスリスト
            dest.AbbrNoList = new CAbbrNoList();
            // A new list is built and filled one element at a time, so the V727 group does not
            // share the source's list. The address numbers keep their order, and duplicates are
            // kept.
            foreach (String tmpElement in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(tmpElement);
            }

            // 機器情報
            dest.Model = source.Model;

            // リファーライセンス
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // All three licence fields are copied from the source. CAbbr.ConvertItem differs: it
            // fixes UseReferLicence to Level and ReferGroupNo to 0.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // 編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // 出力
            return dest;
        }
        #endregion
    }
}
