/*
 * Applies the Monochrom function-limit mapping in place to each user in a user collection.
 * UpdateCollection hands every CUserInfo to UpdateUser with the option's BlackOnly flag.
 * UpdateUser rewrites the three *2 strings under AuthUserSetting through
 * CCommon.ConvertFunctionLimitForMonochrom.
 */
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.AllToMonochrom.Common;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.AllToMonochrom.UserAuth
{
    /// <summary>
    /// 認証装置アカウント情報コレクション(Monochromモデル用)
    /// </summary>
	public class CUser
    {
        /// <summary>
        /// 認証装置アカウント情報コレクションを更新する。（設定値が false の場合は書き込みは行われない。）
        /// </summary>
        /// <param name="sourceList">認証装置アカウント情報コレクション</param>
        public static void UpdateCollection(CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            foreach (CUserInfo objItem in sourceList)
            {
                // Items are changed where they sit; the collection is not rebuilt.
                UpdateUser(objItem, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }

        /// <summary>
        /// 認証装置アカウント情報を更新する。（設定値が false の場合は書き込みは行われない。）
        /// </summary>
        /// <param name="target">認証装置アカウント情報</param>
        public static void UpdateUser(CUserInfo target, bool bBlackToAll)
        {
            // 機能制限
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll);
            // Example with bBlackToAll false: EnablePrint2 "BlackOnly" becomes "Off", "All" and
            // "Off" stay, and any unrecognised string becomes "Off".
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll);
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);
        }
    }
}
