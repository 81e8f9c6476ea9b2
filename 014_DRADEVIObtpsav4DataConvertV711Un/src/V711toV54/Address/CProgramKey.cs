/*
 * Converts V711 program-key entries into V54 entries, one for one and in source order. Each entry
 * is created with defaults applied, filled by a reflection transfer from source fields to
 * destination properties, and then given an edit flag mapped through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV54.Common;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV54.Address
{
    /// <summary>
    /// ファンクションキーモデル変換クラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// 個人短縮.Program Key 変換
        /// </summary>
        /// <param name="sourceList">変換元ファンクションキーコレクション</param>
        /// <returns>変換後ファンクションキーコレクション</returns>
        public static DataObjectV54.Device.Address.CProgramKeyCollection Convert(DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
        {
            // An empty source collection yields an empty result; no entry is filtered out.
            DataObjectV54.Device.Address.CProgramKeyCollection retVal = new DataObjectV54.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV711.Device.Address.CProgramKey source in sourceList)
            {
                retVal.Add(Convert(source));
            }

            return retVal;
        }

        /// <summary>
        /// 個人短縮.Program Key 変換
        /// </summary>
        /// <param name="source">変換元ファンクションキーモデル</param>
        /// <returns>変換後ファンクションキーモデル</returns>
        public static DataObjectV54.Device.Address.CProgramKey Convert(DataObjectV711.Device.Address.CProgramKey source)
        {
            var retVal = new DataObjectV54.Device.Address.CProgramKey();
            // Defaults come first, so properties the reflection copy does not reach keep their
            // default values.
            retVal.SetDefault(true);
            object target = retVal;
            // The edit flag is assigned after this call, so the mapped flag overrides any value
            // the transfer copied.
            CTransferByReflection.Transfer(source, ref target, CTransferByReflection.CopyMethod.FieldToProp);

            // 個人短縮.編集フラグ 変換
            retVal.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // 返却する
            return retVal;
        }
    }
}
