/*
 * Updates one user/job-track authentication settings object in place for a monochrome target, so
 * the caller sees the result through source rather than a return value. For the device's
 * server-side copy, print and print-send limits, and for the no-auth print setting, a string value
 * of "BlackOnly" sets the matching boolean flag to true. Any other string value leaves that
 * boolean untouched. The public user's three function-limit strings are then rewritten through
 * CCommon.ConvertFunctionLimitForMonochrom. One AppOption flag decides for all three whether
 * "BlackOnly" becomes "All" or "Off".
 */
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.AllToMonochrom.UserAuth
{
    /// <summary>
    /// ユーザ/ジョブトラック認証データクラス
    /// フルカラー機から、モノクロ機へ変換する。
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// 認証情報を変換する。
        /// </summary>
        /// <param name="source">変換対象の認証設定</param>
        /// <param name="oAppOption">AppOption情報</param>
        public static void UpdateItem(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // [本機]の制限機能（カラー／モノクロ制限 - アプリケーション毎）
            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy == "BlackOnly")
            {
                // Only the boolean changes; the EnableCopy string itself keeps "BlackOnly". For
                // any other value, IsEnableCopy is not reset to false.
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

            // [本機]の制限機能（その他）
            if (source.CommonMode.NoAuthPrintOn == "BlackOnly")
            {
                // As with the limits above, a NoAuthPrintOn value other than "BlackOnly" leaves
                // IsNoAuthPrintOn unchanged.
                source.CommonMode.IsNoAuthPrintOn = true;
            }

            // PublicUserのFunctionLimitを変換する。
            source.PublicUserSetting.FunctionLimit.EnableCopy2      = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2     , oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            source.PublicUserSetting.FunctionLimit.EnablePrint2     = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2    , oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
        }
    }
}
