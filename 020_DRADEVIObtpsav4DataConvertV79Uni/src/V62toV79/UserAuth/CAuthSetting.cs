
/*
 * Copies a V62 user-authentication setting into a V79 one, section by section: common mode, auth
 * mode with its server settings and function limits, track mode, and the public user's limits and
 * permissions. ConvertItem fills the target the caller passes, or a new one, and returns it.
 * ConvertList turns each Active Directory domain entry into a new V79 entry for the target's
 * domain list. Most fields are copied verbatim, but a DeviceAndServer auth type, the five
 * string-based server permission switches and a UserSelect track type are rewritten on the way.
 * IsNeedTrack matters only for that last case.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V62toV79.UserAuth
{
    using V62 = DRADEVIO.bt.psa.v4.DataObjectV62;
    using V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;

    /// <summary>
    /// Both members are static and keep no state between calls.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// ConvertItem
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static V79.CAuthSetting ConvertItem(V62.Device.UserAuth.CAuthSetting source, ref V79.CAuthSetting dest, bool IsNeedTrack)
        {
            // Index into the source domain list, used only by the loop further down.
            int _serverIdx = 0;

            // dest is ByRef. When it is Nothing it is created and the caller sees the new object.
            // The nested objects used through With blocks below are never created here, so they
            // must already be non-null on dest.
            if (dest == null) { dest = new V79.CAuthSetting(); }


                //CommonMode
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                //AuthMode
                    // A combined "DeviceAndServer" source type is not carried over; the source's
                    // DefaultAuthType is used instead. Any other value is copied unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // The comparison is exact and case-sensitive, so any spelling other than
                        // "DeviceAndServer" is copied through unchanged by the else branch.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }

                    // These four auth-mode fields are copied without any translation.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    //ServerSetting
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        // The server identity fields are copied verbatim, and
                        // DefaultActiveDirectoryDomain is kept apart from the domain list that is
                        // rebuilt below.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is always replaced with a new one, so entries already on
                        // dest are dropped. An empty source list gives an empty target list.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new V79.Parameter.CActiveDirectoryDomainInfoList  ();

                        // Entries are added in source order, and each one is converted into a new
                        // object.
                        for (_serverIdx = 0; _serverIdx <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; _serverIdx++)
                        {
                            // Indexes run from 0 to Count - 1, so a source list of 3 entries
                            // yields entries 0, 1 and 2 appended in that order. The source list is
                            // read without a null check and must exist.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add( ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[_serverIdx]) );
                        }

                            // Of these fourteen server-side permissions, nine reach the target as
                            // copied here. The rest are replaced by the string checks that follow.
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
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;
                            // These checks must stay after the plain copies above, because they
                            // overwrite IsEnablePrint, IsEnablePrintSend, IsEnableCopy,
                            // IsEnableScan and IsEnableFaxSend. The With points at the source, so
                            // the target is written through the full dest path.
                                // Only the exact string "Off" gives False. Any other value,
                                // including Nothing, gives True.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    // So the copied IsEnablePrint value never survives. For
                                    // example, a source with IsEnablePrint false and EnablePrint2
                                    // "On" ends with IsEnablePrint true.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }
                                // Print-send follows the same rule and is driven by
                                // EnablePrintSend2, not by the boolean copied earlier.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                                }
                                // Copy follows the same rule, driven by EnableCopy2.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                                }
                                // Scan follows the same rule, driven by EnableScan2.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                                }
                                // Fax send follows the same rule, driven by EnableFaxSend2, and is
                                // the last of the five overwritten permissions.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }




                //TrackMode
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // "UserSelect" is resolved to a fixed type. It becomes
                    // "OnWithUserAuthentication" when IsNeedTrack is True and "None" otherwise.
                    // Other track types are copied unchanged.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // This test reads dest after the copy above, so it sees the source's track
                        // type. For any other track type, IsNeedTrack has no effect on the result.
                        if (IsNeedTrack)
                        {
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }


                //PublicUserSetting
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public user's identity fields, including Password and OverWritePassword,
                    // are copied as stored, without any transformation.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                    //TotalPrint
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // Limit and IsLimitOn are copied independently, so a limit value is
                        // carried over even when IsLimitOn is false.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                    //BwPrint
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        // Black-and-white printing also carries IsPrint, which TotalPrint lacks,
                        // and its three fields are copied without regard to one another.
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                        // Colour printing follows the same pattern as black-and-white printing:
                        // each field is copied on its own.
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                        // Only IsSend is copied for colour send.
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                        // Unlike the server function limits above, the public user's EnablePrint,
                        // EnableScan, EnablePrintSend, EnableCopy and EnableFaxSend values are
                        // copied straight across, with no "Off" translation.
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
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;

            // This is the same object that dest now refers to, so a caller can use either the
            // return value or the ref argument.
            return dest;
        }

        /// <summary>
        /// Builds a new V79 domain entry and copies Index, Entry and the domain name as they are.
        /// </summary>
        public static V79.Parameter.CActiveDirectoryDomainInfo ConvertList(V62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new target is always created and no existing entry is reused. The source is read
            // without a null check and must not be null.
            V79.Parameter.CActiveDirectoryDomainInfo target = new V79.Parameter.CActiveDirectoryDomainInfo();

                // Index and Entry are copied as they are, so the target list keeps the source
                // numbering instead of being renumbered by position.
                target.Index = source.Index;
                target.Entry = source.Entry;
                target.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return target;
        }

    }

}
