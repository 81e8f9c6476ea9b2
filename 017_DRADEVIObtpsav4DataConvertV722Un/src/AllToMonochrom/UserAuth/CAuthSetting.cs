/*
 * Rewrites one authentication-device account setting in place for the Monochrom model and returns
 * nothing. The server and no-auth print blocks set a Boolean flag when the matching string is
 * "BlackOnly", whatever the app option says. The public-user *2 limits go through
 * CCommon.ConvertFunctionLimitForMonochrom, whose result depends on
 * BulkFunctionConvertBluckOnlyIsTrue. source, every nested setting it dereferences, and oAppOption
 * must be non-null.
 */
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.AllToMonochrom.Common;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using v722Model = DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.AllToMonochrom.UserAuth
{
    /// <summary>
    /// 認証装置アカウント情報(Monochromモデル用)
    /// </summary>
	public class CAuthSetting
    {
        /// <summary>
        /// 認証装置アカウント情報を更新する。（設定値が false の場合は書き込みは行われない。）
        /// </summary>
        /// <param name="source">認証装置アカウント情報</param>
        public static void UpdateItem(v722Model.CAuthSetting source, CAppOption oAppOption)
        {
            //  機能制限 一括機能制限BlackOnlyをAllに変換
            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy == "BlackOnly")
            {
                // Only the flag changes; EnableCopy keeps its "BlackOnly" text. For any other
                // string the flag is left as it was.
                source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint == "BlackOnly")
            {
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend == "BlackOnly")
            {
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
            }

            //  認証しないで印刷  BlackOnlyをAllに変換
            if (source.CommonMode.NoAuthPrintOn == "BlackOnly")
            {
                // Same pattern: this flag is only ever set to true here and never cleared.
                source.CommonMode.IsNoAuthPrintOn = true;
            }

            // 機能制限
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            // Example: EnablePrint2 "BlackOnly" becomes "All" when the option is true and "Off"
            // when it is false. A null value becomes "".
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
        }
    }
}
