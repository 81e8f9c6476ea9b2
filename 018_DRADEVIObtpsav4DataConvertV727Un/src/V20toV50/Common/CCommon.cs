/*
 * Maps a v2.0 edit flag to the v5.0 edit-flag enum.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV50.Common
{
    public class CCommon
    {
        #region パブリック処理
        /// <summary>
        /// 編集フラグ科目処理
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // The input flag is not read, so Appended, Deleted or any other v2.0 value all yield
            // Modified.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag oRetEditFlag = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified;
            return oRetEditFlag;
        }
        #endregion
    }
}
