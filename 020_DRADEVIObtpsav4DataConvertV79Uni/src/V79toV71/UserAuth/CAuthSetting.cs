
/*
 * Copies a V79 user-authentication setting onto a V71 one, almost entirely field by field.
 * ConvertItem works through common mode, then auth mode with its server settings, Active Directory
 * domain list and function limits, then track mode and the public user settings, and it calls
 * ConvertList once per domain entry. Values pass through unchanged except in three places: an auth
 * type with no V71 counterpart, five server function-limit flags rebuilt from the strings ending
 * in 2, and a UserSelect track type resolved by IsNeedTrack. Neither method keeps state between
 * calls, and ConvertItem hands back its result both through the ref parameter and as its return
 * value.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV71.UserAuth
{
    /// <summary>
    /// Has no fields, so repeated or interleaved calls never affect each other. ConvertItem is the
    /// entry point, and ConvertList handles one domain entry.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// dest is ByRef and is created when Nothing; otherwise it is updated in place. The nested
        /// objects of dest used in the With blocks are not created here, so they must exist. Every
        /// nested object of source that is read must not be Nothing.
        /// </summary>
        public static DataObjectV71.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV71.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // Reused as the index for the domain-list loop below, which overwrites its starting
            // value.
            int intCount = 0;
            if ((dest == null))
            {
                dest = new DataObjectV71.Device.UserAuth.CAuthSetting();
            }

                    // Common mode is written first. A null CommonMode on either side therefore
                    // throws before any other part of dest has been changed.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                    // "DeviceAndExtServer" has no V71 counterpart and becomes "Device". Every
                    // other value, "DeviceAndServer" included, passes through unchanged. The
                    // comparison is case-sensitive under the default Option Compare Binary.
                    if ((source.AuthMode.AuthType == "DeviceAndServer"))
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    else if ((source.AuthMode.AuthType == "DeviceAndExtServer"))
                    {
                        // For example, a source AuthType of "DeviceAndExtServer" is written as
                        // "Device", but its server settings below are still copied.
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    // These four auth-mode fields are copied whatever AuthType became, so a
                    // remapped "Device" entry still keeps the source's list, assigned-user,
                    // public-user and box-admin settings.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    // Server/Setting
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        // Like ServerType above, the domain, NDS and password-authentication
                        // fields are copied with no condition on AuthType. A device-only mode
                        // therefore still carries the source's server values.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        // NtlmDomain and the NDS fields are copied whatever ServerType holds.
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;

                        // ActiveDirectoryDomainInfo
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is always replaced with a new one, so entries already on
                        // dest are dropped. Entries keep their source order.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // An empty source list leaves the new dest list empty, and a null one
                        // throws at Count. With three entries the loop runs intCount 0, 1 and 2
                        // and appends each converted entry in that order.
                        for (intCount = 0; intCount <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intCount++)
                        {
                            // ConvertList builds a new V71 object for every entry, so dest never
                            // shares entry objects with source.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intCount]));
                        }

                        // Server/Setting/FunctionLimite
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint; //bug-26378  Server Authentication & External Server is blank when Bulk Export from V74 to V71
                            // Changing what is assigned here, or in the three lines after, has no
                            // effect on the returned object, because the checks further down
                            // assign these flags again.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan; //bug-26378  Server Authentication & External Server is blank when Bulk Export from V74 to V71
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend; //bug-26378  Server Authentication & External Server is blank when Bulk Export from V74 to V71
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy; //bug-26378  Server Authentication & External Server is blank when Bulk Export from V74 to V71
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend; //bug-26378  Server Authentication & External Server is blank when Bulk Export from V74 to V71
                            // From here the function-limit booleans are final: box, scan to USB,
                            // manual address input, device auth, mobile print, USB read, browser,
                            // upload and download all keep their source values.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                            // This block overwrites the IsEnablePrint, IsEnablePrintSend,
                            // IsEnableCopy, IsEnableScan and IsEnableFaxSend values copied above.
                            // Those five flags therefore come from the string fields ending in 2,
                            // not from the V74 booleans. Any value other than "Off", including
                            // Nothing, gives True.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }
                                // Only the exact string "Off" disables a flag, because C# string
                                // == is ordinal and case-sensitive. A value of "off" or
                                // "BlackOnly" in EnablePrintSend2 gives IsEnablePrintSend true.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                                }
                                // Each target here receives only true or false, so any difference
                                // between non-Off values, such as "All" versus "BlackOnly", is
                                // lost in the V71 result.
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
                                // Fax send is the last flag rebuilt. After this block the five
                                // flags reflect only the string fields.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }


                    // TrackType is written to dest first and then tested on dest, so the check
                    // sees the source value just copied. A null TrackMode on either side throws
                    // here.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // "UserSelect" becomes "OnWithUserAuthentication" when tracking is needed and
                    // "None" otherwise. All other track types are copied unchanged.
                    if ((dest.TrackMode.TrackType == "UserSelect"))
                    {
                        // IsNeedTrack is consulted only in this branch. For any other track type
                        // it has no effect on the result.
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
                    // Public-user identity fields pass through unchanged. TargetTrackType below is
                    // copied as stored, because the UserSelect mapping above touches only
                    // TrackMode.TrackType.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // OverWritePassword and Password are copied as stored, with no transformation.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    // TrackID and TrackName are copied without checking that a matching track
                    // exists on the V71 side.
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    // IconID is the last of the scalar fields. The nested limit objects below must
                    // exist on both public-user settings.
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                    //TotalPrint
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // Limit and IsLimitOn are copied independently, so a limit value carries
                        // over even when its switch is off.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;


                        // Black-and-white print and colour print each copy the same three fields,
                        // with no range check or clamping of Limit.
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;


                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                    // Only IsSend is carried over for ColorSend.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                        // Unlike the server function limits above, the public user's print, scan,
                        // print-send, copy and fax limits are copied directly, with no mapping
                        // from strings ending in 2.
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;

                        // The remaining public-user flags match the server block's list and are
                        // also copied directly.
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;
            // The returned object is the one now held in the caller's dest variable, so either may
            // be used.
            return dest;
        }

        // Convert ActiveDirectoryDomainInfoList Item from V74 To V71
        public static DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A fresh object is built on every call. source must not be null, since its fields are
            // read without a check.
            DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo tempItem = new DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            // Index is copied as stored and not renumbered, so gaps or repeats in the source
            // indexes carry over to the V71 list.
            tempItem.Index = source.Index;
            tempItem.Entry = source.Entry;
            tempItem.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return tempItem;
        }

    }

}
