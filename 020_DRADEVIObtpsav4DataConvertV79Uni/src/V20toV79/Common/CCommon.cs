/*
 * Maps an edit state from the v2 model to the v7.9 enum. The given value is never read, and the
 * result is always Registered whatever is passed in.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV79.Common
{
    using DataObject = DRADEVIO.bt.psa.v2.DataObject;

    public class CCommon
    {
        #region 情報
        /// <summary>
        /// 編集状態取得
        /// </summary>
        public static DataObjectV79.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObject.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;
        }
        #endregion

    }
}
