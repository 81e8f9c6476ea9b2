/*
 * Rewrites per-user function limits in place for a monochrome target, following the same pattern
 * as the track converter. UpdateCollection visits each user and calls UpdateUser with the app
 * option's BlackOnly flag. UpdateUser then passes Copy2, Print2 and PrintSend2 of AuthUserSetting
 * through CCommon.ConvertFunctionLimitForMonochrom.
 */
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.AllToMonochrom.UserAuth
{
    public class CUser
    {
        #region パブリック処理

        /// <summary>
        /// コレクション機能制限更新処理
        /// </summary>
        /// <param name="sourceList">[IN/OUT]コレクション情報</param>
        /// <param name="oAppOption">[IN]外部オプション</param>
        public static void UpdateCollection(DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // The option flag is read again for each user, and an empty collection leaves
            // everything unchanged.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CUserInfo sourceItem in sourceList)
            {
                UpdateUser(sourceItem, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }

        /// <summary>
        /// 機能制限設定更新処理
        /// </summary>
        /// <param name="target">[IN/OUT]機能制限設定</param>
        /// <param name="bBlackToAll">trueの場合モノクロだけの機能制限も「すべて許可」に、falseの場合モノクロだけの機能制限は「許可しない」に変更する。</param>
        public static void UpdateUser(DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CUserInfo target, bool bBlackToAll)
        {
            // The three fields are converted independently, so one can end up "All" while another
            // becomes "Off", depending on each original value.
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll);
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll);
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);
        }

        #endregion

    }
}
