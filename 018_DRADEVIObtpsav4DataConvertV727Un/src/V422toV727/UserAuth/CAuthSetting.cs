// Written from the V422toV722 copy of this class in DataConvertV722 (017), read as V7.27.
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V422toV727.UserAuth
{
/// <summary>
/// Converts common mode, auth mode with its server settings, track type and the public user, and
/// fills the V727 string limits such as EnableCopy2 from the V422 flags.
/// </summary>
public class CAuthSetting
{

    /// <summary>
    /// Uses the same ByRef contract as the other converters: a Nothing dest is created and also
    /// returned through the argument. source and every nested source object must be non-null.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting dest)
    {

        // index serves only as the counter for the domain list loop below.
        int index = 0;
        // A dest passed in is reused, and its fields are overwritten one by one. Any field this
        // method does not assign keeps the value it already had.
        if ((dest == null))
        {
            // CommonMode, AuthMode.ServerSetting, FunctionLimit and PublicUserSetting are written
            // into but not created here, so they must already be non-null on dest, whether it is
            // new or reused.
            dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting();
        }

                // Common mode is a straight copy: LimitAction and the two no-auth switches are
                // assigned with no value mapping.
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                dest.AuthMode.AuthType = source.AuthMode.AuthType;
                // The list switch, assigned user, public-user and box-admin switches are copied as
                // they stand, with no checks between them.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                    // Server settings go into the ServerSetting object already on dest, field by
                    // field. Only the domain list below gets a new object.
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // The domain list is rebuilt from scratch, so a reused dest never keeps old
                    // entries. Order and Index values are copied unchanged.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // index runs from 0 to Count - 1. A source list of three entries adds three
                    // items in the same order, and an empty source list leaves the new list empty.
                    for (index = 0; index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index++)
                    {
                        // ConvertList reads its argument without a null check, so each source
                        // entry must be non-null.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
                    }
                        // The boolean permission flags are copied as they are. The string limits
                        // set after them are worked out from these same source flags, so dest
                        // holds both forms.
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
                        //v4Å@V422 â∫à íPîFóp
                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
                        {
                            // On the server setting, each string limit depends only on its own
                            // flag and is always "All" or "Off", never "BlackOnly". A reused dest
                            // therefore keeps no earlier value here. For example, IsEnableCopy
                            // True gives "All".
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
                        }
                        // Scan here follows IsEnableScan alone, and ColorSend plays no part. The
                        // public user below uses a different rule.
                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
                        }
                        // Print send follows the same two-way rule: True gives "All" and False
                        // gives "Off".
                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
                        }
                        // Fax send is also decided by its own flag only, with no colour setting
                        // read.
                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
                        }
                        // Each of these five blocks writes a different field and reads only the
                        // source, so their order does not change the result.
                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
                        }
            // Only TrackType is carried over from the track mode.
            dest.TrackMode.TrackType = source.TrackMode.TrackType;
                // The public user fields are copied into the existing PublicUserSetting object on
                // dest, and none of them is validated or trimmed.
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                // The public user password is copied as stored, without re-encoding.
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                // TargetTrackType, TrackID and TrackName are copied as given and are not checked
                // against any track list here.
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    // Counter limits and their switches are copied unchanged with no range checks,
                    // so a Limit is carried over even when IsLimitOn is False.
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    // The BwPrint.IsPrint and ColorPrint.IsPrint values copied here equal the
                    // source values that the print, print-send and copy decisions below read.
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                // Only IsSend is copied for colour sending. It later decides between "All" and
                // "BlackOnly" for scan and fax.
                dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                    // The boolean function flags are copied first. The string forms below are
                    // derived from the source flags, not from these copies.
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
                    //v4
                    if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                    {
                        // With print enabled, the colour permission wins over black-and-white. For
                        // example, ColorPrint.IsPrint False with BwPrint.IsPrint True gives
                        // "BlackOnly", and ColorPrint.IsPrint True gives "All" whatever
                        // BwPrint.IsPrint holds.
                        if (source.PublicUserSetting.ColorPrint.IsPrint)
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                            }
                        }
                    }
                    else
                    {
                        // Disabled print gives "Off" regardless of the colour and black-and-white
                        // permissions.
                        dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                    }
                    // Uses the same rule as print: with both print permissions False,
                    // EnablePrintSend2 is left unchanged.
                    if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                    {
                        if (source.PublicUserSetting.ColorPrint.IsPrint)
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                            }
                        }
                    }
                    else
                    {
                        // Disabled print send gives "Off" even when colour printing is allowed.
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                    }
                    // Scan and fax depend on ColorSend.IsSend instead. When enabled they always
                    // get "All" or "BlackOnly", never a leftover value.
                    if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
                    {
                        // For example, IsEnableScan True with ColorSend.IsSend False gives
                        // "BlackOnly". The print permissions do not matter here.
                        if (source.PublicUserSetting.ColorSend.IsSend)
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
                        // Disabled scan gives "Off" whatever ColorSend.IsSend holds.
                        dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
                    }
                    // Copy follows the print permissions, not ColorSend. An enabled copy with both
                    // print permissions False leaves EnableCopy2 unchanged.
                    if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                    {
                        // For example, IsEnableCopy True, ColorPrint.IsPrint False and
                        // BwPrint.IsPrint True give "BlackOnly". ColorPrint.IsPrint True gives
                        // "All".
                        if (source.PublicUserSetting.ColorPrint.IsPrint)
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                            }
                        }
                    }
                    else
                    {
                        // A disabled copy gives "Off" whatever the print permissions are.
                        dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                    }
                    // For example, IsEnableFaxSend True with ColorSend.IsSend True gives "All",
                    // while IsEnableFaxSend False gives "Off" even when colour sending is allowed.
                    if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
                    {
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
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
                    }
        // The returned object is the same one the caller's dest variable now refers to, so a
        // caller may use either.
        return dest;
    }
    /// <summary>
    /// Copies one domain entry. Index and Entry are kept as they are, so positions are never
    /// renumbered.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // A new object is built on every call, so the V727 list shares no entry objects with the
        // source. ActiveDirectoryDomain is carried with Index and Entry, and source is read
        // without a check, so it must be non-null.
        return new DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };
    }
}
}
