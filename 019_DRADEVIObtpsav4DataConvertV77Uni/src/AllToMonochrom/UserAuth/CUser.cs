/*
 * Rewrites the copy, print and print-send function-limit strings of each user-authentication entry
 * for a monochrome target. UpdateCollection walks the collection and hands each entry to
 * UpdateUser, along with the AppOption's BlackOnly-to-All flag. UpdateUser overwrites the three
 * strings in place with the result of CCommon.ConvertFunctionLimitForMonochrom. With the flag set,
 * "BlackOnly" becomes "All"; otherwise it becomes "Off". A null string becomes "".
 */
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.AllToMonochrom.UserAuth
{
    /// <summary>
    /// ユーザ認証データクラス
    /// フルカラー機から、モノクロ機へ変換する。
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// 認証情報のコレクションを変換する。
        /// </summary>
        /// <param name="sourceList">変換元のコレクションオブジェクト</param>
        /// <param name="oAppOption">AppOption情報</param>
        public static void UpdateCollection(CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Each entry is changed in place; the loop adds and removes nothing, so enumeration of
            // the collection stays valid.
            foreach (CUserInfo objItem in sourceList)
            {
                // Each user receives the same flag value, so all users in one call are converted
                // under one rule.
                UpdateUser(objItem, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }


        /// <summary>
        /// 認証情報（オブジェクト）を変換する。
        /// </summary>
        /// <param name="target">変換元のオブジェクト</param>
        /// <param name="bBlackToAll">モノクロからすべて</param>
        public static void UpdateUser(CUserInfo target, bool bBlackToAll)
        {
            // [本機][コピー]                          = "モノクロ"
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(
                                                                    target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll);

            // [本機][プリント]                        = "モノクロ"
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(
                                                                    target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll);

            // [本機][送って保存]                      = "モノクロ"
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(
                                                                        target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);
        }


    }
}
