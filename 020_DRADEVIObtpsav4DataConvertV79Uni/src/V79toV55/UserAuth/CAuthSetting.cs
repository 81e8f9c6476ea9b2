/*
 * Copies a V79 user-authentication setting into the V55 object field by field, changing only a few
 * values on the way. The auth type "DeviceAndExtServer" becomes "Device". The server
 * function-limit flags are rebuilt from their string fields. The tracking type "UserSelect" is
 * resolved using IsNeedTrack. ConvertItem fills a given dest, or a new one, and returns it, and it
 * calls ConvertList once for each Active Directory domain entry. The nested objects of dest, such
 * as CommonMode, AuthMode.ServerSetting.FunctionLimit, TrackMode and PublicUserSetting, are
 * written through but never created here, so dest must already hold them.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV55.UserAuth
{
/// <summary>
/// Holds only static methods and keeps no state between calls.
/// </summary>
public class CAuthSetting
{

    /// <summary>
    /// Every sub-object of source is read without checks, so none may be Nothing. IsNeedTrack only
    /// matters when the tracking type is "UserSelect".
    /// </summary>
    public static DataObjectV55.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV55.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {

        // This is the index for the domain loop only. It is declared up front and reset by that
        // loop.
        int i = 0;

        // Because dest is passed by ref, a setting created here reaches the caller through the
        // argument as well as through the return value. On a reused dest, any member not written
        // below keeps its earlier value.
        if (dest == null) { dest = new DataObjectV55.Device.UserAuth.CAuthSetting(); }

            //CommonMode Start
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
            //CommonMode End
            //AuthMode Start
                // Only "DeviceAndExtServer" is changed, to "Device". Every other type, including
                // "DeviceAndServer", passes through unchanged.
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                {
                    dest.AuthMode.AuthType = "Device";
                }
                else
                {
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                //ServerSetting Start
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    // DefaultActiveDirectoryDomain is copied as is and is not checked against the
                    // domain list rebuilt below.
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // This list is recreated on every call, so domains already in a reused dest
                    // are dropped, not appended to. The order follows the source list.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // The loop runs from 0 to Count - 1, so an empty source list runs no
                    // iterations and dest ends up with an empty list. The source list itself must
                    // not be null.
                    for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                    {
                        // ConvertList builds a fresh V55 entry each time, so dest never shares a
                        // domain object with source.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                    }
                    //FunctionLimit Start
                        // The print, scan, print-send, copy and fax-send flags copied here are
                        // overwritten below from the string fields. The later values are the ones
                        // the result keeps, so this order must stay.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        // IsEnableBox through IsEnableWebBrowser keep their copied values, because
                        // no later step in this method writes them again.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                        //v55で追加した部分
                            // Any value other than an exact "Off", including Nothing, enables the
                            // function. For example, EnablePrint2 = "BlackOnly" gives True.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // The C# string == operator is ordinal and case-sensitive. For
                                // example, EnablePrint2 = "off" is not equal to "Off", so it takes
                                // the else branch and gives True.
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
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            // Fax-send is the last of the five flags derived from strings. The
                            // other flags in this FunctionLimit keep the bools copied above.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }
                            //V55終わり
                    //FunctionLimit End
                //ServerSetting End
            //AuthMode End
            //TrackMode Start
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                // A "UserSelect" tracking type becomes "OnWithUserAuthentication" when IsNeedTrack
                // is True and "None" otherwise. All other types are copied unchanged.
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    // The test above reads dest right after the copy, so it really checks the
                    // source tracking type. IsNeedTrack is read only here. For example,
                    // "UserSelect" with IsNeedTrack False leads to "None".
                    if (IsNeedTrack == true)
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        dest.TrackMode.TrackType = "None";
                    }
                }
            //TrackMode End
            //PublicUserSetting Start
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                // PublicUserSetting starts here. Its fields are copied one to one, with no value
                // mapping.
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                // The password and its overwrite flag are copied as stored, with no conversion.
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                // The "UserSelect" rule applied to TrackMode.TrackType does not apply here, so
                // TargetTrackType keeps whatever the source holds, "UserSelect" included.
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                //Print and Send Start
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    // Each Limit and its IsLimitOn flag are copied separately, and no check ties
                    // one to the other. A limit can be carried over while the flag is off.
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                //Print and Send End
                //FunctionLimit Start

                    //v55で追加
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    // Unlike the server function limits above, these public-user string fields are
                    // copied as is and not turned into booleans. An "Off" value stays "Off".
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;

                    // The remaining public-user permissions are plain booleans, copied straight
                    // across.
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

                //FunctionLimit End
            //PublicUserSetting End


        return dest;

    }

    /// <summary>
    /// Index is copied from the source entry and not renumbered from the position in the list. Dest
    /// entries therefore keep the source numbering, even where it has gaps or a different order.
    /// </summary>
    public static DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {

        // Copies one domain entry into a new object, so the source entry must not be Nothing.
        return new DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };

    }

}
}
