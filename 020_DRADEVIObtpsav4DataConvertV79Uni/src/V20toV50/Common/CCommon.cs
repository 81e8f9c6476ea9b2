/*
 * Maps v2 edit flags onto V50 edit flags. The input value is never read, so every record passed
 * through here is marked Appended.
 */
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network;

//Plugin参照
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV50.Common
{
    #region クラス

    /// <summary>
    /// コモン情報コンバート処理
    /// </summary>
    public class CCommon
    {


        #region パブリックメソッド


        /// <summary>
        /// 編集フラグのコンバート処理
        /// </summary>
        /// <param name="objEditFlag">編集フラグ] IN/OUT引数</param>
        /// <returns>編集フラグ</returns>
        public static DataObjectV50.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v2.DataObject.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Whatever v2 flag comes in, the result is always Appended.
            return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended;
        }

        #endregion

    }
    #endregion

}
