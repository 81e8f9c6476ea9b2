/*
 * Rewrites the copy, print and print-send limits of each user in a collection, in place, for a
 * monochrome target. UpdateCollection passes the BlackOnly-to-All option to UpdateUser, which runs
 * each AuthUserSetting limit through CCommon.ConvertFunctionLimitForMonochrom.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.AllToMonochrom.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.AllToMonochrom.UserAuth
{
    public class CUser
    {
        public static void UpdateCollection(CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            foreach (object objSourceItem in sourceList)
            {
                CUser.UpdateUser((CUserInfo)objSourceItem, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }
        /// <summary>
        /// Only the three AuthUserSetting limits change, and a null limit becomes an empty string.
        /// </summary>
        public static void UpdateUser(CUserInfo target, bool bBlackToAll)
        {
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll);
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll);
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);
        }
    }
}
