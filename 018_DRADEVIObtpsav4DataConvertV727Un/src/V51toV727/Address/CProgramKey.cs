// Written from the V51toV79 copy of this class in DataConvertV79 (020), read as V7.27.
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V51toV727.Common;
using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V51toV727.Address
{
    /// <summary>
    /// CProgramKeyクラスの変換
    /// </summary>
    public class CProgramKey
    {
        #region Static
        /// <summary>
        /// 一括変換 (CProgramKeyCollection)
        /// </summary>
        /// <param name="sourceList">変換前オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV727.Device.Address.CProgramKeyCollection Convert(
            DataObjectV51.Device.Address.CProgramKeyCollection sourceList)
        {
            // Each source key becomes a new V727 object, in source order, so the count matches the
            // source. An empty source gives an empty collection.
            DataObjectV727.Device.Address.CProgramKeyCollection data =
                new DataObjectV727.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV51.Device.Address.CProgramKey sourceElement in sourceList)
            {
                data.Add(
                    DataConvertV727.UnityToUnity.V51toV727.Address.CProgramKey.Convert(
                        sourceElement));
            }

            return data;
        }

        /// <summary>
        /// 一括変換 (CProgramKey)
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV727.Device.Address.CProgramKey Convert(
            DataObjectV51.Device.Address.CProgramKey source)
        {
            // 出力オブジェクトの生成
            DataObjectV727.Device.Address.CProgramKey dest =
                new DataObjectV727.Device.Address.CProgramKey();

            // 初期化
            dest.SetDefault(true);

            // Transfer takes its destination as a ref object, so dest is passed through wkDest and
            // filled from the source's properties into its fields. Members Transfer does not fill
            // keep the defaults set just before.
            object wkDest = dest;
            CTransferByReflection.Transfer(source, ref wkDest, CTransferByReflection.CopyMethod.PropToField);

            // 編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // 出力
            return dest;
        }
        #endregion

    }
}
