// Written from the V51toV79 copy of this class in DataConvertV79 (020), read as V7.27.

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V51toV727.UserAuth
{
    using s51 = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth;
    using Oj = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
    using Oj2 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter;

/// <summary>
/// Converts the system-wide authentication settings, including the server function limits and the
/// public user.
/// </summary>
public class CAuthSetting
{
    /// -----------------------------------------------------------------------------
    /// <summary>
    /// 	V51.UserAuth.CAuthSettingから、V74.UserAuth.CAuthSettingへの変換
    /// </summary>
    /// <param name="source"></param>
    /// <param name="dest"></param>
    /// <returns></returns>
    /// <remarks>認証情報（システムの設定）</remarks>
    /// -----------------------------------------------------------------------------
    public static Oj.CAuthSetting ConvertItem(DataObjectV51.Device.UserAuth.CAuthSetting source, ref Oj.CAuthSetting dest)
    {
        int i = 0;
        // When dest is null a new object is created, and because dest is passed by ref the
        // caller's variable is set to that same object, which is also returned. A non-null dest is
        // updated in place, so any field this method does not assign keeps its earlier value.
        // source and its nested objects, and the nested objects of dest, are read and assigned
        // without null checks.
        if (dest == null) { dest = new Oj.CAuthSetting(); }
                // CommonMode values are copied one to one, with no mapping or range checks.
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                // The AuthMode settings are copied as stored; this method does not check that the
                // chosen AuthType fits the server settings copied below.
                dest.AuthMode.AuthType = source.AuthMode.AuthType;
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                    // The scalar server settings are copied first, and the domain list is rebuilt
                    // from scratch after them.
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // A new list is created so the appended entries do not add to entries already
                    // in dest. The source list must not be Nothing.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new Oj2.CActiveDirectoryDomainInfoList();
                    // The loop runs from 0 to Count - 1, so an empty source list leaves the new
                    // list empty. For example, three source entries give three new entries.
                    for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                    {
                        // Each entry becomes a new object, and source order is kept.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                    }
                    // Both the old booleans and the new string levels are set, so they agree after
                    // conversion.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        // The boolean server limits are copied as they are. Only print, scan,
                        // print send, copy and fax send also get a string level below.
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

                        // >>>>>2016/07/04 No.68
                        if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true))
                        {
                            // At server level the string level depends only on the boolean, so it
                            // is only ever "All" or "Off", never "BlackOnly". For example,
                            // IsEnableCopy true gives "All" and false gives "Off".
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
                        }
                        // Scan uses the same two-way mapping as copy; no colour-send setting is
                        // consulted at server level.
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
                        // Fax send follows its own boolean in the same way.
                        if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true))
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
                        }
                        // Print is mapped last, but no step here reads another, so the order of
                        // these five blocks does not change the result.
                        if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true))
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
                        }
                        // <<<<<2016/07/04
            // Only TrackType is copied from TrackMode.
            dest.TrackMode.TrackType = source.TrackMode.TrackType;
            //パブリックユーザー設定
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                // The identity and tracking fields of the public user are copied with no checks or
                // mapping.
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                // The OverWritePassword flag is copied beside the password; this method does not
                // act on either value.
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                // The password is copied as stored.
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                //回数制限
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    // Each limit group copies its limit value together with its on flag, so a
                    // limit and its switch stay paired.
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                //モノクロ印刷
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    // The IsPrint flags copied here are the same source flags that decide
                    // EnablePrint2, EnablePrintSend2 and EnableCopy2 below.
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                //カラー印刷
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    // ColorPrint.IsPrint is tested before BwPrint.IsPrint below, so when both are
                    // true the level becomes "All".
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                //カラー送信
                dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                //ファンクション制限
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                    // As with the server limits, the booleans are copied first, and the string
                    // levels are derived from them and from the colour flags below.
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

                    // >>>>>2016/07/04 No.217
                    if ((source.PublicUserSetting.FunctionLimit.IsEnablePrint == true))
                    {
                        // If the function is enabled but neither colour nor black-and-white
                        // printing is allowed, EnablePrint2 is not assigned and keeps dest's
                        // current value. Print send and copy behave the same way.
                        if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                        {
                            // For example, IsEnablePrint true with ColorPrint.IsPrint true gives
                            // "All", whatever BwPrint.IsPrint holds.
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                        }
                        else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                        {
                            // For example, IsEnablePrint true with ColorPrint.IsPrint false and
                            // BwPrint.IsPrint true gives "BlackOnly".
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        // A disabled function always gives "Off", whatever the colour flags hold.
                        dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                    }
                    // Print send reads the same colour print flags as print, so when both
                    // functions are enabled they take the same branch.
                    if ((source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true))
                    {
                        if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                    }

                    // Scan and fax are governed by ColorSend.IsSend, not by the print flags.
                    // Enabled without colour send always gives "BlackOnly", so these two are
                    // always assigned.
                    if ((source.PublicUserSetting.FunctionLimit.IsEnableScan == true))
                    {
                        // For example, IsEnableScan true with ColorSend.IsSend true gives "All",
                        // and with IsSend false gives "BlackOnly".
                        if ((source.PublicUserSetting.ColorSend.IsSend == true))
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
                        // A disabled scan gives "Off" even when colour send is allowed.
                        dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
                    }

                    // Copy follows the print colour permissions, not ColorSend.
                    if ((source.PublicUserSetting.FunctionLimit.IsEnableCopy == true))
                    {
                        if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                        }
                        else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                        {
                            // "BlackOnly" results only when colour printing is denied and
                            // black-and-white printing is allowed.
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                    }

                    // Fax send mirrors scan exactly: it reads the same ColorSend flag and has the
                    // same three outcomes.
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
                    // <<<<<2016/07/04


        return dest;
    }

    /// <summary>
    /// Returns a new object with Index, Entry and domain copied. source must not be Nothing.
    /// </summary>
    public static DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // A new object is always created here, so the source entry itself is never placed in the
        // destination list.
        DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
        // Index is copied as stored, not recomputed from the entry's position in the list.
        dest.Index = source.Index;
        dest.Entry = source.Entry;
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
        return dest;
    }
}
}
