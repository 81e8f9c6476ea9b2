/*
 * Maps a V20 edit flag to the V50 enum.
 */
using static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine;
using EEditFlagOld = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV50.Common
{
    /// <summary>
    /// 変換クラス
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// EEditFlag 変換
        /// </summary>
        /// <param name="objEditFlag">EEditFlag</param>
        /// <returns>EditFlag</returns>
        public static EEditFlag GetEditFlag(EEditFlagOld objEditFlag)
        {
            // The argument is ignored: every input value, Registered included, yields Modified.
            return EEditFlag.Modified;
        }
    }
}
