/*
 * Converts V7.11 program-key entries into V6.11 ones, one at a time or as a whole collection kept
 * in source order with no filtering. Each entry is set to V6.11 defaults and filled by the
 * reflection-based field-to-property transfer. Its EditFlag is then replaced by the value mapped
 * through CCommon.GetEditFlag.
 */
using KNBase = DRADEVIO.bt.psa.v4.DataObjectV611.Device;
using OPBase = DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV611.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV611.Address
{
    /// <summary>
    /// CProgramKey 変換
    /// </summary>
    public class CProgramKey
    {
        #region Convert V7.11 → V6.11
        /// <summary>
        /// コレクション Convert
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static KNBase.Address.CProgramKeyCollection Convert(OPBase.Address.CProgramKeyCollection sourceList)
        {
            var destList = new KNBase.Address.CProgramKeyCollection();
            // コレクション生成
            foreach (OPBase.Address.CProgramKey item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// オブジェクト Convert
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static KNBase.Address.CProgramKey Convert(OPBase.Address.CProgramKey source)
        {
            var dest = new KNBase.Address.CProgramKey();
            // デフォルト値セット
            dest.SetDefault(true);

            // objectで受けないとならない
            object o = dest;
            // Defaults set just before this stay on any property the transfer does not write.
            // EditFlag is assigned afterwards, so the mapped flag overrides anything the transfer
            // put there.
            CTransferByReflection.Transfer(source, ref o, CTransferByReflection.CopyMethod.FieldToProp);
            // 編集フラグ変換
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV611.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion
    }
}
