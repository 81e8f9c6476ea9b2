
/*
 * Converts V511s authentication settings into the V711 shape by copying each group of values and
 * deriving the V711 string limits that have no V511s counterpart. ConvertItem fills dest, or a new
 * object when dest is Nothing, group by group: common mode, auth mode with its server setting,
 * track mode and the public user. For the Active Directory domains it calls ConvertList once per
 * source entry and builds a new list from the results. The server-side string limits come from the
 * enable flags alone, while the public-user ones also consult the color and black-and-white flags.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711;
    using V511s = DRADEVIO.bt.psa.v4.DataObjectV511s;

    /// <summary>
    /// Has no fields and both methods are static, so nothing is kept between calls and each result
    /// depends only on the arguments and on dest.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// 認証設定を変換する
        /// </summary>
        /// <param name="source">変換元:認証設定</param>
        /// <param name="dest">変換先:認証設定</param>
        /// <returns>変換後:認証設定</returns>
        /// <remarks></remarks>
        public static V711.Device.UserAuth.CAuthSetting ConvertItem(V511s.Device.UserAuth.CAuthSetting source, ref V711.Device.UserAuth.CAuthSetting dest)
        {

            // Nothing is the usual argument. A new setting is then created and handed back through
            // ByRef and through the return value.
            if (dest == null)
            {
                // Only this path creates an object; when the caller passes an existing setting,
                // its values are overwritten in place and any member not assigned below keeps what
                // it held.
                dest = new V711.Device.UserAuth.CAuthSetting();
            }

            //共通認証設定の変換
                // source and each of its groups and sub-objects are read without null checks.
                // dest's groups must already exist, because only their members are assigned.
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                // The two no-auth flags are copied as they are and nothing below reads them back.
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            //認証設定の変換
                dest.AuthMode.AuthType = source.AuthMode.AuthType;
                // AuthType and the list, public-user and box-admin flags pass through unchanged;
                // IsPublicUser does not decide whether PublicUserSetting is converted further
                // down, which happens in every call.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    // The single-domain fields, including DefaultActiveDirectoryDomain, are copied
                    // before the domain list is rebuilt, so dest holds both the scalar domain
                    // values and the list.
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    // AuthenticationWithPassword is copied like the other server fields; no value
                    // in this group is derived from another.
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                    //2010/03/12 ActiveDirectory複数登録対応 ここから
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new V711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // The list is replaced, not merged, so entries already in dest are dropped.
                    // Source order and count are kept.
                    for (int lp = 0; lp <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; lp++)
                    {
                        // ConvertList reads every member of the entry it is given, so each source
                        // entry must be non-Nothing; a source list of three entries yields three
                        // new V711 entries at indices 0 to 2, sharing no objects with the source.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(  ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[lp]));
                    }
                    //2010/03/12 ActiveDirectory複数登録対応 ここまで

                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        // The boolean enable flags are copied first and then read again from
                        // source below to build the string limits, so for copy, scan, print send,
                        // fax send and print the flag and its string always agree.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        // Mobile print, USB read and web browser have only boolean flags in this
                        // group, and no string limit is derived for them.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint; //#1575
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead; //#1582
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser; //#1483
                        // Server-side limits have no color distinction here, so each "2" value has
                        // two states: "All" when the function is enabled and "Off" otherwise.
                        if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true))
                        {
                            // Example: IsEnableCopy True gives "All" and False gives "Off";
                            // "BlackOnly" never appears in the server setting.
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            // "Off" is written explicitly rather than left unset, so a reused dest
                            // never keeps an earlier server string limit.
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
                        }
                        if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true))
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
                        }
                        if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true))
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
                        }
                        if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true))
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
                        }
                        // Each string limit depends only on its own flag, so the order of these
                        // five blocks does not change the result.
                        if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true))
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            // After these five blocks every server string limit has been assigned,
                            // unlike the public-user block below where some cases leave a value
                            // untouched.
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
                        }



            //集計モードの変換
                // Only TrackType carries over from TrackMode.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

            //公開ユーザ
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                // The public user's identity and tracking fields are copied one to one, and none
                // of them is derived from another.
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                // Password and OverWritePassword are copied verbatim.
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                // TrackID and TrackName are copied as separate values, and nothing here checks
                // that they agree.
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                //印刷枚数制限
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    // These limit values and the IsPrint flags copied here are the same source
                    // fields that later decide EnablePrint2, EnablePrintSend2 and EnableCopy2.
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    // ColorSend.IsSend is copied here and is also the only color input used for
                    // the scan and fax send strings below.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    // As with the server setting, the booleans are copied first and the string
                    // limits are then derived from the same source flags.
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint; //#1575
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead; //#1582
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser; //#1483

                    // For the public user the "2" values have three states. Print, print-send and
                    // copy take "All" when color printing is allowed and "BlackOnly" when only
                    // black-and-white printing is. They take "Off" when the function is disabled.
                    // Example: print enabled, ColorPrint.IsPrint False and BwPrint.IsPrint True
                    // gives "BlackOnly".
                    if ((source.PublicUserSetting.FunctionLimit.IsEnablePrint == true))
                    {
                        // Color is tested first, so it wins when both color and black-and-white
                        // printing are allowed.
                        if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                        {
                            // Example: print enabled with ColorPrint.IsPrint True gives "All" even
                            // when BwPrint.IsPrint is False.
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                        }
                        else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                        {
                            // If print is enabled but neither ColorPrint.IsPrint nor
                            // BwPrint.IsPrint is True, no branch assigns EnablePrint2, so dest
                            // keeps its previous value; print send and copy below behave the same
                            // way.
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        // A disabled function gives "Off" whatever the color and black-and-white
                        // flags say.
                        dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                    }

                    if ((source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true))
                    {
                        if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                        {
                            // Print send follows the print rule exactly, reading the same
                            // ColorPrint and BwPrint flags rather than ColorSend.
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                        {
                            // Example: print send enabled, ColorPrint.IsPrint False and
                            // BwPrint.IsPrint True gives "BlackOnly", matching the print result
                            // for the same user.
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                    }

                    // Scan and fax send use ColorSend.IsSend instead of the print flags. They fall
                    // back to "BlackOnly" without checking any black-and-white flag, so an enabled
                    // function always gets a value here.
                    if ((source.PublicUserSetting.FunctionLimit.IsEnableScan == true))
                    {
                        if ((source.PublicUserSetting.ColorSend.IsSend == true))
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            // Example: scan enabled with ColorSend.IsSend False gives "BlackOnly"
                            // even when BwPrint.IsPrint is also False.
                            dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        // For scan and fax send only the enable flag can produce "Off"; the color
                        // flag just chooses between "All" and "BlackOnly".
                        dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
                    }

                    if ((source.PublicUserSetting.FunctionLimit.IsEnableCopy == true))
                    {
                        // Copy is keyed to the print flags, not to ColorSend, so a user allowed
                        // color sends but only black-and-white prints gets "BlackOnly" for copy
                        // and "All" for scan.
                        if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                        }
                        else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                    }

                    // Because scan and fax send share ColorSend.IsSend, when both are enabled they
                    // always get the same string.
                    if ((source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true))
                    {
                        if ((source.PublicUserSetting.ColorSend.IsSend == true))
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


            // The object returned is the one left in the caller's dest variable, so either may be
            // used afterwards.
            return dest;
        }


        /// <summary>
        /// ActiveDirectoryドメインリストを変換する(v3.5.0.0にて追加)
        /// </summary>
        /// <param name="source">CActiveDirectoryDomainInfo</param>
        /// <returns>CActiveDirectoryDomainInfo</returns>
        /// <remarks></remarks>
        public static V711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(V511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {

            // Index, Entry and the domain name are copied into a new object, so later changes to
            // the source entry do not reach it.
            return new V711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };
        }

    }
}
