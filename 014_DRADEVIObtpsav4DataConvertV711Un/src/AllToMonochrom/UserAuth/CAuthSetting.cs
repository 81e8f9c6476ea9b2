/*
 * Rewrites an authentication settings object in place for a monochrome device. Server function
 * limits and the no-auth print setting that read BlackOnly get their matching boolean flag raised.
 * The public-user function limits are passed through CCommon.ConvertFunctionLimitForMonochrom with
 * the app option's bulk BlackOnly flag as bBlackToAll.
 */
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.AllToMonochrom.Common;
using CAppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.AllToMonochrom.UserAuth
{
	public class CAuthSetting
    {
        /// <summary>
        /// 認証制御機能クラスのコピー
        /// </summary>
        /// <param name="source">旧のオブジェクト</param>
        /// <param name="oAppOption">オプション</param>
        public static void UpdateItem(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting source, CAppOption oAppOption)
        {
            // Each of these four checks only ever sets a flag to true. A value other than
            // BlackOnly leaves the flag as it was, and the string itself is never rewritten here.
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
            // Unlike the checks above, these three fields are replaced. BlackOnly turns into All
            // or Off depending on the option, null turns into empty, and unknown values turn into
            // Off.
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
        }
    }
}
