/*
 * Produces the V727 edit flag for a given V20 edit flag value.
 */
using V20 = DRADEVIO.bt.psa.v2.DataObject;
using V30 = DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV727.Common
{
    /// <summary>
    /// 機器情報変換クラス
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// 処理種別情報取得
        /// </summary>
        /// <param name="objEditFlag">コピー元</param>
        /// <returns>編集フラグ情報</returns>
        public static V30.Device.Common.CEnumDefine.EEditFlag GetEditFlag(V20.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // The input is never inspected: every V20 flag value yields Appended.
            return V30.Device.Common.CEnumDefine.EEditFlag.Appended;
        }
    }
}
