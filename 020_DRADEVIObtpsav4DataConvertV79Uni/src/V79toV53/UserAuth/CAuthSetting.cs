
/*
 * Converts a V79 authentication and account-tracking settings object into its V53 counterpart,
 * filling the caller's destination or a new one. ConvertItem works through the common mode, the
 * auth mode with its server settings, the track mode and the public-user section in that order,
 * copying most values field by field. A few values are translated: one auth type is mapped to
 * another, the server function limits take their print, scan, print-send, copy and fax flags from
 * string fields, and a user-select track type is settled by the caller's IsNeedTrack flag.
 * ConvertList turns each Active Directory domain entry into a new V53 entry and is called once per
 * list item.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV53.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts the V74 user authentication and account tracking settings into V53.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// CAuthSetting 型のオブジェクトの変換を行う関数
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <param name="IsNeedTrack"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV53.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV53.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // Loop index for the domain list copy below; the for statement sets it to 0 before it
            // is used.
            int intposition = 0;
            // dest is passed by ref, so when it is null the caller's variable also receives the
            // new object. source is never checked, and the nested objects on source and dest are
            // read without a check, so none of them may be null.
            if (dest == null) { dest = new DataObjectV53.Device.UserAuth.CAuthSetting(); }
                // Common mode/limit on, auth no print possible
                    // The common mode values are copied as they are.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                // AuthMode
                    // "DeviceAndExtServer" becomes "Device". Every other auth type,
                    // "DeviceAndServer" included, is copied unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        // Only the auth type changes here. The ServerSetting values below are
                        // still copied in full, so a "DeviceAndExtServer" source that names an
                        // Active Directory domain becomes "Device" and still carries that domain.
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    // These four values are copied whatever auth type was chosen above.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                    // ServerSetting
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        // The server fields are copied whatever ServerType holds, so values for
                        // other server types are carried over too.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // A new list replaces the one in dest, so earlier domain entries are
                        // dropped. The source order is kept.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

                        // An empty source list leaves the new list empty.
                        for (intposition = 0; intposition <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intposition++)
                        {
                            // ConvertList returns a new V53 entry for each item, so the
                            // destination list holds no V79 objects. With three source domains the
                            // loop runs for intposition 0, 1 and 2.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intposition]));
                        }

                        // FunctionLimit
                            // The print, scan, print-send, copy and fax flags set here are
                            // overwritten below from the string fields. Only the other seven flags
                            // keep the values copied here.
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

                            // This block must run after the boolean copies above. Only an exact
                            // "Off" gives False. Any other string, Nothing included, gives True.
                            // The dest paths refer to the same FunctionLimit as the enclosing
                            // With.
                            DataObjectV79.Device.UserAuth.Parameter.CFunctionLimit sourceFuncLimit = source.AuthMode.ServerSetting.FunctionLimit;
                            // The comparison is ordinal and case-sensitive. "Off" gives false even
                            // when the source IsEnablePrint is true, while "off" or an empty
                            // string gives true.
                            if (sourceFuncLimit.EnablePrint2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            // Print-send uses the same rule, independent of the print result
                            // above. For example, EnablePrint2 "Off" with any other value in
                            // EnablePrintSend2 gives false for print and true for print-send.
                            if (sourceFuncLimit.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            // Copy uses the same "Off" test. The five checks do not depend on one
                            // another, so their order among themselves has no effect on the
                            // result.
                            if (sourceFuncLimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            if (sourceFuncLimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            // Fax-send is the last of the five converted flags. Nothing after this
                            // point writes to the server FunctionLimit.
                            if (sourceFuncLimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }


                // Track

                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // "UserSelect" is resolved here using IsNeedTrack. All other track types pass
                    // through as they are.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // IsNeedTrack is read only in this branch. For any other track type it has
                        // no effect.
                        if (IsNeedTrack == true)
                        {
                            // For example, a source of "UserSelect" becomes
                            // "OnWithUserAuthentication" when IsNeedTrack is true, and "None" when
                            // it is false.
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                //  PublicUser
                    // AuthNo, TrackID and the other identity values are copied as they are.
                    // Nothing here checks them against the user or track collections.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public-user values come from source.PublicUserSetting alone and do not
                    // depend on the auth or track types chosen above.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // Password and OverWritePassword are copied unchanged.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                    // Print limits and flags are copied without range checks.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                        // The black-and-white and colour limits are copied separately, and nothing
                        // here relates them to TotalPrint.Limit.
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                        // Only IsSend is copied from ColorSend.
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                        // Unlike the server-setting FunctionLimit above, these public-user values
                        // are copied as they are, with no "Off" test and no conversion to
                        // booleans.
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;

                        // The remaining public-user flags are copied one to one. They are the same
                        // seven flags that keep their copied values in the server-setting
                        // FunctionLimit.
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

            // The returned object is the same one the caller's ref variable now holds, so a caller
            // can use either.
            return dest;
        }
        /// <summary>
        /// List型(CActiveDirectoryDomainInfo)のオブジェクトの変換を行う関数
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Builds a new entry. Index is copied as it is, not renumbered from the list position.
            DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo retobj = new DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                retobj.Index = source.Index;
                retobj.Entry = source.Entry;
                retobj.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            // source is not checked, so a null item in the source list throws here instead of
            // adding a null entry.
            return retobj;
        }

    }
}
