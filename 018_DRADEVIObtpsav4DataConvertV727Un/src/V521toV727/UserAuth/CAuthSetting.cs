// Written from the V521toV79 copy of this class in DataConvertV79 (020), read as V7.27.
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V521toV727.UserAuth
{

/// <summary>
/// 認証設定　コンバータークラス
/// </summary>
/// <remarks></remarks>
public class CAuthSetting
{

    /// <summary>
    /// 認証デバイス情報(V5.2)をV7.27へ変換する
    /// </summary>
    /// <param name="source">変換元(V5.2)</param>
    /// <param name="dest">変換先(V7.27)</param>
    /// <returns>変換結果</returns>
    /// <remarks></remarks>
    public static DataObjectV727.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV521.Device.UserAuth.CAuthSetting source, ref DataObjectV727.Device.UserAuth.CAuthSetting dest)
    {

        // Loop counter for the domain list copy below; it has no other use in this method.
        int index = 0;

        // Same ByRef pattern as the other converters. CommonMode, AuthMode, TrackMode and
        // PublicUserSetting are written into in place, so they must already exist on dest.
        if (dest == null)
        {
            // The new instance is written back through the ref parameter, so the caller's variable
            // and the returned value are the same object. A dest passed in non-null is updated in
            // place and keeps any member this method does not assign.
            dest = new DataObjectV727.Device.UserAuth.CAuthSetting();
        }


            //共通
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                // No member of source is checked for null, so source, CommonMode, AuthMode,
                // ServerSetting, FunctionLimit, TrackMode and PublicUserSetting must all be set. A
                // missing one throws at its first read and leaves dest partly written.
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            //認証
                dest.AuthMode.AuthType = source.AuthMode.AuthType;
                // The authentication fields are copied without any translation, so the V7.27
                // object holds exactly the V5.2 values.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    // Server connection settings are copied member by member into the
                    // ServerSetting that dest already holds, rather than replacing that object.
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // The domain list is rebuilt on every call, discarding what dest held. Entries
                    // keep source order, and the source list must not be Nothing.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // The bound Count - 1 makes an empty source list leave the new destination
                    // list empty; for a list of three domains, index runs 0, 1, 2.
                    for (index = 0; index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index += 1)
                    {
                        // ConvertList builds a fresh V7.27 entry for each item and reads it
                        // without a null check, so a null entry in the source list throws here.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
                    }
                        // The server-side boolean flags are copied unchanged, and the five string
                        // limits below are then derived from the same source flags. After this
                        // call each of those five flags and its string agree: True goes with
                        // "All", False with "Off".
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                        // The server-side limit has only on and off, so each V5.2 flag maps to
                        // "All" or "Off" and never to "BlackOnly".
                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
                        {
                            // Example: IsEnableCopy True sets EnableCopy2 to "All" and False sets
                            // "Off". Every server string is assigned in both branches, so none
                            // keeps an older dest value.
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
                        }

                        // Scan and each block after it assign a different field, so the order of
                        // these five blocks does not change the result.
                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
                        }

                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
                        }

                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
                        }

                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
                        }





            //追加
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

                // Public user identity fields are copied as is, with no trimming or validation.
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                // The public user password is copied exactly as stored.
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                // TargetTrackType and TrackID are copied without checking that the referenced
                // account exists in the converted data.
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                    // The print limits are copied verbatim. The ColorPrint.IsPrint and
                    // BwPrint.IsPrint values read further down come from source, not from these
                    // copies, so reordering these lines does not change the derived strings.
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                // ColorSend.IsSend is the only input besides the scan and fax flags that decides
                // EnableScan2 and EnableFaxSend2 below.
                dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    // The public user booleans are copied raw. The string limits below combine
                    // them with the colour and black-and-white print settings and ColorSend, so
                    // unlike the server section a flag does not map to its string one to one.
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

                    // Colour is checked before black-and-white, so a user allowed both gets "All".
                    // Example: IsEnablePrint True, ColorPrint.IsPrint False, BwPrint.IsPrint True
                    // gives "BlackOnly". When neither print flag is set, EnablePrint2 is not
                    // assigned and keeps the value dest already had.
                    if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                    {
                        // Example: ColorPrint.IsPrint True gives "All" whatever BwPrint.IsPrint
                        // holds.
                        if (source.PublicUserSetting.ColorPrint.IsPrint)
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                        }
                        else if (source.PublicUserSetting.BwPrint.IsPrint)
                        {
                            // Only reached when colour printing is off; if BwPrint.IsPrint is also
                            // False, no branch assigns EnablePrint2.
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        // "Off" depends only on the function flag; the colour and black-and-white
                        // settings are not consulted on this path.
                        dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                    }

                    // Print-and-send follows the same colour-then-black rule as print, including
                    // leaving the value untouched when neither print flag is set.
                    if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                    {
                        // Example: IsEnablePrintSend True with ColorPrint.IsPrint False and
                        // BwPrint.IsPrint False leaves EnablePrintSend2 as dest held it, which for
                        // a newly created dest is its initial value.
                        if (source.PublicUserSetting.ColorPrint.IsPrint)
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else if (source.PublicUserSetting.BwPrint.IsPrint)
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        // As with print, a disabled print send is "Off" regardless of the print
                        // settings.
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                    }

                    // Scan depends on ColorSend rather than the print flags. An enabled scan is
                    // never "Off": without colour send it becomes "BlackOnly".
                    if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
                    {
                        // Example: IsEnableScan True with ColorSend.IsSend False gives
                        // "BlackOnly"; with ColorSend.IsSend True it gives "All".
                        if (source.PublicUserSetting.ColorSend.IsSend)
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            // Both inner branches assign, so an enabled scan never leaves
                            // EnableScan2 unset, unlike print, print send and copy.
                            dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
                    }

                    // Copy follows the print flags, not ColorSend, with the same colour-first
                    // order as print.
                    if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                    {
                        // Copy reads the same ColorPrint and BwPrint inputs as print. When both
                        // copy and print are enabled and either print setting is on, they get the
                        // same string.
                        if (source.PublicUserSetting.ColorPrint.IsPrint)
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                        }
                        else if (source.PublicUserSetting.BwPrint.IsPrint)
                        {
                            // As with print, copy stays unassigned when neither colour nor
                            // black-and-white printing is allowed.
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                    }

                    // Fax send follows ColorSend like scan, so an enabled fax send is either "All"
                    // or "BlackOnly".
                    if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
                    {
                        // Example: IsEnableFaxSend True and ColorSend.IsSend True gives "All". Fax
                        // send and scan share this input, so with both enabled they always get the
                        // same string.
                        if (source.PublicUserSetting.ColorSend.IsSend)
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
                        // A disabled fax send is "Off" without reading ColorSend.
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
                    }




        // The returned object is the one now held by the caller's dest variable, so callers may
        // use either.
        return dest;

    }

    /// <summary>
    /// アクティブ・ディレクトリーのドメイン情報をV7.27へ変換する
    /// </summary>
    /// <param name="source">変換元</param>
    /// <returns>変換先</returns>
    /// <remarks></remarks>
    public static DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // A new V7.27 entry is built for each call, so the result shares no object with the source.
        // source must not be Nothing.
        DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo retItem = new DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
        // Index is copied rather than recomputed, so each entry keeps its V5.2 Index value,
        // independent of the position ConvertItem adds it at.
        retItem.Index = source.Index;
        // Entry and ActiveDirectoryDomain are copied as is; the source entry is only read, never
        // changed.
        retItem.Entry = source.Entry;
        retItem.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
        return retItem;
    }
}

}
