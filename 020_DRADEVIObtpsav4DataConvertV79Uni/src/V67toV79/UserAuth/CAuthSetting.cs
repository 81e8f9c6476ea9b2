
/*
 * Copies a V67 authentication setting into the V79 CAuthSetting type one field at a time.
 * ConvertItem writes into a dest the caller supplies, or into a new one, and hands that object
 * back both through ref and as its return value. ConvertList turns each Active Directory domain
 * entry into a new V79 entry for the list that ConvertItem rebuilds. Besides the two documented
 * rewrites, the server function limits are also rewritten from their string counterparts, and the
 * remaining values are copied unchanged. The class keeps no state, so calls are independent.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V67toV79.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;

/// <summary>
/// Converts authentication settings. Besides copying, it rewrites two values: the combined
/// "DeviceAndServer" auth type and the "UserSelect" track type.
/// </summary>
public class CAuthSetting
{

#region Convert Class Property to Class Variable

    /// <summary>Convert Class Property to Class Variable</summary>
    /// <param name="source">Source Class(V67)</param>
    /// <param name="dest">Destination Class(V74)</param>
    /// <returns>Destination Class(V74)</returns>
    /// <remarks></remarks>
    public static DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV67.Device.UserAuth.CAuthSetting source, ref DataObjectV79.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {
        // Only the domain-list loop uses i, and that loop sets it before use, so its starting
        // value has no effect.
        int i = 0;
        //Check destination is same or not
        if (dest == null)
        {
            // Passing Nothing as dest creates a new object, and the ByRef parameter hands it back
            // to the caller too.
            dest = new DataObjectV79.Device.UserAuth.CAuthSetting();
        }

        // The nested objects written below (CommonMode, AuthMode, ServerSetting, FunctionLimit,
        // TrackMode, PublicUserSetting and its parts) are not created here and must already exist
        // on dest.
            //Variable
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                // "DeviceAndServer" is replaced with the source's DefaultAuthType. Every other
                // auth type is copied unchanged.
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // DefaultAuthType is used without a further check, and it is not itself
                    // carried over to dest here. For AuthType "DeviceAndServer", dest simply gets
                    // whatever string DefaultAuthType holds.
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else
                {
                    // A null AuthType does not equal "DeviceAndServer", so it arrives here and is
                    // copied as null.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                // The remaining AuthMode values are copied without change, whatever AuthType
                // became above.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                    // The ServerSetting strings, including DefaultActiveDirectoryDomain, are
                    // copied directly. No check ties the default domain to any entry of the domain
                    // list rebuilt below.
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                    // The list is rebuilt from scratch, replacing any entries already in dest. The
                    // source list must not be Nothing, and an empty one leaves an empty list.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
                    // Count - 1 is the last index. A list of 3 entries runs i = 0, 1, 2, and a
                    // list of 0 entries runs no pass, because -1 is below the start.
                    for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                    {
                        // ConvertList reads each entry's members directly, so every entry in the
                        // source list must be non-null. Entries keep their source order in the new
                        // list.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                    }

                        // The V67 boolean flags are copied from here on. Box, ScanToUsb,
                        // AddressManualInput, AuthDevice, MobilePrint, UsbRead, WebBrowser and the
                        // file flags keep these copied values. Print, Scan, PrintSend, Copy and
                        // FaxSend are replaced further down.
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

                        //2012/02/10 >>>
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;
                        //2012/02/10 <<<

                        //2012/3/8 >>>
                            // These checks run after the copies above and override five of them,
                            // so the "2" string fields decide the final value. Only the text "Off"
                            // disables a function; any other value, including Nothing, enables it.
                            // For example, EnableScan2 = "On" gives IsEnableScan = True whatever
                            // IsEnableScan held in the source.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // An EnablePrint2 of "BlackOnly" or "All" is not "Off", so
                                // IsEnablePrint becomes true. The string test is exact and
                                // case-sensitive, so "off" also enables printing.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }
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
                            // Each of the five checks writes a different flag, so their order
                            // among themselves does not change the result.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }
                        //2012/3/8 <<<

                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                // The check runs after the copy, so only "UserSelect" is rewritten. IsNeedTrack
                // True gives "OnWithUserAuthentication" and False gives "None"; every other track
                // type is kept as it is.
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    // IsNeedTrack is read only in this branch, so for any other track type the
                    // argument has no effect.
                    if (IsNeedTrack)
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        // Only dest is rewritten, so the source TrackType still reads "UserSelect"
                        // after the call.
                        dest.TrackMode.TrackType = "None";
                    }
                }

                // Every PublicUserSetting value, including the password and the overwrite flag, is
                // copied as it is, with no transformation.
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                // The UserSelect rewrite above touches only TrackMode.TrackType. TargetTrackType
                // here is copied unchanged even when it holds "UserSelect".
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    // IsPrint and Limit are copied independently, so a limit is kept as it is even
                    // when IsPrint is false.
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                // Only IsSend of ColorSend is copied; any other members keep the values dest
                // already had.
                dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                    // These public-user function limits are copied straight from the source.
                    // Unlike the server function limits above, no "Off" test or conversion is
                    // applied to them.
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;

                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                    //2012/02/10 >>>
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                    // After this last copy the same dest object is returned, so the return value
                    // and the ref argument refer to one object.
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;
                    //2012/02/10 <<<

        //Return new class.
        return dest;
    }

#endregion

#region Convert List

    /// <param name="source">Source class</param>
    /// <returns>Destination class</returns>
    /// <remarks></remarks>
    public static DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {

        //Declare work variable.
        DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

        //2012/12/26 >>>
        dest.Index = source.Index; //int
        // A new object is built for each call, so every entry added to the destination list is a
        // distinct object.
        dest.Entry = source.Entry; //string
        // Index, Entry and ActiveDirectoryDomain are the only members set. Any other member keeps
        // the value the new object's constructor gives it.
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain; //string
        //2012/12/26 <<<

        //Return new class.
        return dest;
    }


#endregion

}
}
