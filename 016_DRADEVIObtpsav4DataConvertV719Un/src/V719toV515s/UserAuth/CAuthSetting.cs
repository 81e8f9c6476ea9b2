// Written from the V79toV515s copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s.UserAuth
{
/// <summary>
/// Converts a V719 user-auth settings object into its V515s form. ConvertItem fills the common,
/// auth, server, track and public-user sections field by field. It calls ConvertList once for each
/// Active Directory domain entry. Both methods are static and keep no state between calls.
/// </summary>
public class CAuthSetting
{
#region 共通
    /// <summary>
    /// AuthSettingsのコンバート
    /// </summary>
    /// <param name="source">変換元</param>
    /// <param name="dest">&gt;変換先オブジェクト</param>
    /// <returns>変換オブジェクト</returns>
    /// <remarks></remarks>
    public static DataObjectV515s.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV719.Device.UserAuth.CAuthSetting source, ref DataObjectV515s.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {

        // Loop index for the domain list copy; nothing else reads it.
        int i = 0;

        // dest is passed by ref. A null argument gets a fresh V515s object here, and the caller's
        // variable then refers to it. A non-null argument is overwritten in place. Either way the
        // nested sections of dest and of source are used without null checks, so a null section
        // throws NullReferenceException.
        if (dest == null)
        {
            dest = new DataObjectV515s.Device.UserAuth.CAuthSetting();
        }


            //共通モード
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                // Common-mode values are assigned straight across with no translation.
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            //認証モード
            //AuthTypeにExternallyServerがフォーマットされているのを修正
                // The combined modes have no direct V515s value. "DeviceAndServer" falls back to
                // the source's DefaultAuthType, "DeviceAndExtServer" becomes "Device", and every
                // other string is copied unchanged.
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // The result is whatever value DefaultAuthType holds, including null if the
                    // source left it null.
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                {
                    dest.AuthMode.AuthType = "Device";
                }
                else
                {
                    // String == is ordinal and case-sensitive, so a value such as
                    // "deviceandserver" in lower case is not rewritten and lands here unchanged.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                // The remaining auth-mode flags and the assigned user are copied with no
                // conversion.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                //サーバ認証設定
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    // Server-setting values are assigned directly. Only the function-limit flags
                    // further down are recomputed.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                    // A new empty list replaces whatever list dest held. Re-running the conversion
                    // on an existing dest therefore does not append duplicates; earlier entries
                    // are dropped.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // Walks indices 0 to Count-1 and keeps source order. An empty source list
                    // leaves dest with an empty list. Each element becomes a new V515s object
                    // through ConvertList.
                    for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                    {
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                    }

                    //センターサーバー
                        // The print, scan, print-send, copy and fax-send flags are overwritten by
                        // the string block below, so only the other seven copies survive. That
                        // block must stay after these lines.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                        //追加5.1.1へのConv制御
                            // Only the exact string "Off" disables a function; "BlackOnly", "All",
                            // Nothing or any other value enables it. For example, EnablePrint2 =
                            // "BlackOnly" gives IsEnablePrint = True.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }

                            // Each flag tests only its own string. For example, EnablePrint2 "Off"
                            // with EnablePrintSend2 "All" disables printing but keeps print-send
                            // enabled.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }

                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }

                            // Each of these five checks writes a separate flag, so their order
                            // among themselves does not matter. They only have to run after the
                            // plain copies above.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }

                            // These checks read the server FunctionLimit strings. The public-user
                            // section below applies the same rule to its own strings, so the two
                            // sections can end up with different flags.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }






            //トラック認証モード
                // Copied first, then "UserSelect" is rewritten: IsNeedTrack True gives
                // "OnWithUserAuthentication" and False gives "None". Every other track type passes
                // through.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

                //UserSelect（Mugenからの制御バグ）対応
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    // IsNeedTrack is read nowhere else in the method. It matters only when the
                    // source track type is exactly "UserSelect".
                    if (IsNeedTrack == true)
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        dest.TrackMode.TrackType = "None";
                    }
                }


            //パブリックユーザー設定
            //権限制御変更

                // 基本項目
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                // The password value and its overwrite flag are copied as-is, with no
                // transformation.
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;


                // 総印刷制限
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    // The total print limit and its switch are copied without any range check on
                    // the limit.
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                // モノクロ印刷
                    // [Mod] 旧Limitと上下関係注意
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    // IsPrint copied here is replaced later by the block that derives print
                    // permission from the Enable*2 strings, since every branch of that block sets
                    // it. Only IsLimitOn and Limit keep the source values.
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                // カラー印刷
                    // [Mod] 旧Limitと上下関係注意
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    // As with black-and-white, color IsPrint is overwritten below in every branch.
                    // Limit and IsLimitOn survive.
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                // カラー送信
                // カラー送信[追加]
                    // Overwritten later by the EnableScan2 and EnableFaxSend2 rule.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                // 機能制限・Visible制御
                // センターサーバー
                    // As in the server function limit, the print, scan, print-send, copy and
                    // fax-send flags are replaced by the string block below.
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                    // Box, manual address input, USB scan, auth device, mobile print, USB read and
                    // web browser keep their source values, because nothing later writes them.
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                    // [Mod] ScanToUSB追加
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    // [Mod] MobilePrint追加
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    // [Mod]UsbReadd追加
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;

                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

                    //追加5.1.1へのConv制御
                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                        }

                        if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
                        }

                        if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
                        }

                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
                        }

                        // These five checks use the public user's own strings. The same strings
                        // also drive the print and send permissions derived after this block.
                        if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
                        }





            // 旧仕様用の設定をConvertする
            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All" ||  source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All" ||  source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
            {

                // Print permission comes from the print, print-send and copy strings together, and
                // "All" in any one of them outranks "BlackOnly" in another. For example,
                // EnablePrint2 "BlackOnly" with EnableCopy2 "All" allows both color and
                // black-and-white printing.
                dest.PublicUserSetting.ColorPrint.IsPrint = true;
                dest.PublicUserSetting.BwPrint.IsPrint = true;
            }
            else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly" ||  source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly" ||  source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
            {
                // Reached only when none of the three strings is "All" but at least one is
                // "BlackOnly". Black-and-white printing is allowed and color is denied.
                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                dest.PublicUserSetting.BwPrint.IsPrint = true;
            }
            else
            {
                // 印刷不許可
                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                // Any other combination denies both, such as all three "Off" or all null. For
                // example, EnablePrint2 null gives IsEnablePrint true above but BwPrint.IsPrint
                // false here.
                dest.PublicUserSetting.BwPrint.IsPrint = false;
            }

            // Color send is turned off only when scan and fax send are both exactly "Off". If
            // either is another value or null, sending is allowed. For example, EnableScan2 "Off"
            // with EnableFaxSend2 "BlackOnly" gives IsSend true.
            if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" &&  source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
            {
                dest.PublicUserSetting.ColorSend.IsSend = false;

            }
            else
            {
                dest.PublicUserSetting.ColorSend.IsSend = true;

            }


        // Returns the same object the ref parameter now holds, so a caller may use either one.
        return dest;

    }

    /// <summary>
    ///	ActiveDirectoryDomainInfoを変換するメソッド
    /// </summary>
    /// <param name="source"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {

        // Every call builds a new V515s entry, so the converted list never shares entry objects
        // with the source list.
        DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

        // コピー先オブジェクトのセット（入ってきたオブジェクトに含まれる項目を対象とする）
            dest.Index = source.Index;
            // Only the index, entry and domain values are copied. A null source throws on its
            // first field access, before dest receives anything.
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

        // The returned entry is independent of dest lists until the caller adds it, as ConvertItem
        // does in source order.
        return dest;

    }
#endregion

}
}
