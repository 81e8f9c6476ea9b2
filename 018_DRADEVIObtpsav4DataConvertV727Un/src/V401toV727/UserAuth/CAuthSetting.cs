/*
 * Copies a V401 authentication setting into a V727 one, field by field, reusing the destination
 * passed by ref or creating it when null. Beyond the plain copies it derives the V727
 * string-valued function limits ("All", "BlackOnly", "Off") from the V401 booleans. At server
 * level each limit depends only on its own flag. For the public user, print, print-send and copy
 * also depend on the colour and black-and-white print flags, and scan and fax depend on the colour
 * send flag. ConvertList turns each Active Directory domain entry into a new V727 entry and is
 * called once per list element.
 */
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V401toV727.UserAuth
{
    /// <summary>
    /// 認証情報設定変換クラス
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// 認証情報設定変換
        /// </summary>
        /// <param name="source">認証情報設定</param>
        /// <param name="dest">変換後の認証情報情報</param>
        /// <returns>変換後の認証情報設定</returns>
        public static DataObjectV727.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV401.Device.UserAuth.CAuthSetting source,
            ref DataObjectV727.Device.UserAuth.CAuthSetting dest)
        {
            // Shared loop index for the Active Directory domain list copy below.
            int i = 0;
            // A caller-supplied destination is updated in place, and the ref lets the caller see a
            // newly created one; the nested parts of dest (CommonMode, AuthMode, ServerSetting,
            // PublicUserSetting and their children) are assumed to already exist.
            if (dest == null)
            {
                dest = new DataObjectV727.Device.UserAuth.CAuthSetting();
            }
            //一般モード情報設定の変換
            dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
            // The general-mode flags for printing and pull scan without authentication are copied
            // unchanged.
            dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
            dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            //認証モード情報設定の変換
            dest.AuthMode.AuthType = source.AuthMode.AuthType;
            // The remaining authentication-mode values, from list display to box administrator,
            // are taken over as they are.
            dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
            dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
            dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

            //サーバ設定情報の変換
            dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            // The domain, NDS and password options of the server setting carry over without
            // conversion.
            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A new list replaces whatever a reused destination held, so domain entries are never
            // appended to old ones.
            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
            // The source list must be non-null; when it is empty the loop runs zero times and the
            // destination list stays empty. Each element becomes a separate new object through
            // ConvertList.
            for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
            {
                dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
            }
            // The eight boolean function limits are copied first, and the string forms derived
            // below are computed from the same source flags.
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
            // At server level each derived limit is just the boolean mapped to "All" or "Off";
            // "BlackOnly" is never produced here. Example: IsEnableCopy true gives EnableCopy2
            // "All", false gives "Off".
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
            }

            //トラック情報設定の変換
            dest.TrackMode.TrackType = source.TrackMode.TrackType;

            //パブリックユーザ情報設定の変換
            dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            // Public user identity, password and track fields are copied unchanged, including the
            // overwrite-password flag and the password value itself.
            dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
            dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
            dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
            dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
            dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
            dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
            // Each print limit is copied together with its on/off switch; the limits are not
            // compared or adjusted.
            dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
            dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
            dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
            dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
            dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
            dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            // The colour send flag is copied here and also decides the scan and fax limit strings
            // further down.
            dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
            // As at server level, the raw booleans are copied before the string limits are
            // derived.
            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
            dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
            dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
            dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
            dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            // With print enabled, colour print gives "All" and black-and-white only gives
            // "BlackOnly". If neither print flag is true, no assignment runs and EnablePrint2
            // keeps the value dest already holds. Example: IsEnablePrint true, ColorPrint.IsPrint
            // false, BwPrint.IsPrint true gives "BlackOnly".
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
            }
            // Print-send uses the same rule as print: colour print first, then black-and-white,
            // otherwise left unchanged; disabled gives "Off".
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }
            // Scan follows the colour send flag instead of the print flags and always assigns a
            // value: "All" with colour send, "BlackOnly" without it, "Off" when scanning is
            // disabled.
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
            }
            // Copy is derived from the print flags like print and print-send, so an enabled copy
            // with neither print flag true leaves EnableCopy2 untouched.
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
            }
            // Fax follows the same colour send rule as scan, so an enabled fax is always "All" or
            // "BlackOnly".
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }

            // The returned object is the same instance now held in the ref parameter.
            return dest;
        }

        /// <summary>
        /// 認証情報設定変換(Listのコンバート)
        /// </summary>
        /// <param name="source">認証情報設定</param>
        /// <returns>変換後の認証情報設定</returns>
        /// <remarks></remarks>
        public static CActiveDirectoryDomainInfo ConvertList(DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new V727 entry is created on every call, so the converted list shares no objects
            // with the source.
            CActiveDirectoryDomainInfo dest = new CActiveDirectoryDomainInfo();

            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }
    }
}
