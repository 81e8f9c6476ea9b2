/*
 * Adjusts one authentication-setting object in place for a monochrome target. Server-side and
 * common-mode limits that read "BlackOnly" keep their string, but their paired boolean is set to
 * true. The public-user Copy2, Print2 and PrintSend2 strings are replaced through
 * CCommon.ConvertFunctionLimitForMonochrom, using the app option's BlackOnly flag.
 */
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.AllToMonochrom.UserAuth
{
    public class CAuthSetting
    {
        #region パブリック処理

        /// <summary>
        /// 統計情報取得の認証設定更新処理
        /// </summary>
        /// <param name="source">更新するデータ</param>
        /// <param name="oAppOption">外部オプション</param>
        public static void UpdateItem(DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting source, CAppOption oAppOption)
        {
            // Only a "BlackOnly" value touches the flag, and only to set it true; any other value
            // leaves IsEnableCopy and the other booleans as they were.
            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy == "BlackOnly")
            {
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
            if (source.CommonMode.NoAuthPrintOn == "BlackOnly")
            {
                source.CommonMode.IsNoAuthPrintOn = true;
            }
            // Each call returns a new string that is written back into the same field; a null
            // field becomes an empty string because of the helper's null check.
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);

        }

        #endregion

    }
}
