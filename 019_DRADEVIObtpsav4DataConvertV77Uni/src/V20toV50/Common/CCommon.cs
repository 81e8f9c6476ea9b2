using EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag;
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV50.Common
{
    /// <summary>
    /// V2.0のCommonデータクラス
    /// V2.0のオブジェクトをV5.0のオブジェクトへ変換する。
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// 編集単位を設定する。
        /// </summary>
        /// <param name="objEditFlag">編集単位</param>
        /// <returns>変換結果</returns>
        public static EEditFlag GetEditFlag(DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // 変換不要
            return EEditFlag.Registered;
        }
    }
}
