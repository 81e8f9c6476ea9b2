/*
 * Adjusts a device auth setting in place for a monochrome target. Server-side and no-auth limits
 * whose text is BlackOnly get their boolean counterpart set to true. The public user's three
 * second-generation limits are then rewritten through CCommon.ConvertFunctionLimitForMonochrom,
 * with the app option deciding whether BlackOnly becomes All.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.AllToMonochrom.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.AllToMonochrom.UserAuth
{
    public class CAuthSetting
    {
        public static void UpdateItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting source, CAppOption oAppOption)
        {
            // Only the boolean changes here and the string keeps BlackOnly. Any other text leaves
            // the boolean as it was rather than clearing it.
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

            // Each of these three fields ends as All, Off, or an empty string for null, so
            // BlackOnly becomes Off unless the option is set.
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
        }

    }
}
