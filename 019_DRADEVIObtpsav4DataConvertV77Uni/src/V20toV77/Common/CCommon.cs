namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV77.Common
{
    /// <summary>共通処理クラス</summary>
    public class CCommon
    {
        /// <summary>
        /// 編集フラグEnum值取得
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // objEditFlag is never read, so every input maps to Registered.
            return DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Registered;
        }
    }
}
