/*
 * Converts a V611 authentication setting into its V79 form by writing values field by field into a
 * destination object that ConvertItem either receives by reference or creates. ConvertItem works
 * through the common mode, then the authentication mode with its server settings, then the track
 * mode and then the public user setting. It calls ConvertList once per Active Directory domain
 * entry to rebuild that list. Apart from three remappings, values are copied unchanged: the auth
 * type "DeviceAndServer", the track type "UserSelect" and the server's string function settings.
 * IsNeedTrack affects only the track type.
 */
#region Imports


#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V611toV79.UserAuth
{
    using System.Collections.Generic;
    using v611Object = DRADEVIO.bt.psa.v4.DataObjectV611;
    using v79Object = DRADEVIO.bt.psa.v4.DataObjectV79;
    using v79Common = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
    using NextObject = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;

    /// <summary>
    /// CAuthSetting
    /// </summary>
    /// <remarks></remarks>
    public class CAuthSetting
    {

#region Convert

        /// <summary>
        /// ConvertAuthSetting
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static NextObject.CAuthSetting ConvertItem(v611Object.Device.UserAuth.CAuthSetting source, ref NextObject.CAuthSetting dest, bool IsNeedTrack)
        {
            // Copies the authentication setting into dest and returns it. A new dest is created
            // only when null. Every nested part of source read below must be non-null, or this
            // throws.
            int i = 0;
            // Because dest is passed by ref, a caller whose variable holds null gets the new
            // object back in that variable as well as in the return value. The nested parts of
            // dest (CommonMode, AuthMode, ServerSetting, TrackMode, PublicUserSetting and their
            // children) are written into and never created here. So they must already exist on
            // dest, whether it is new or passed in.
            if (dest == null)
            {
                dest = new NextObject.CAuthSetting();
            }

                    // The three common-mode values are copied directly, with no mapping or
                    // validation.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                    // A "DeviceAndServer" type is replaced by the source's DefaultAuthType. Any
                    // other type is copied as is.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    // These four flags are copied whichever branch set AuthType above, so a
                    // remapped auth type still keeps the source's list, public user and box admin
                    // settings.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                        // The server's plain values are copied before the domain list is rebuilt.
                        // DefaultActiveDirectoryDomain is copied as a string and is not checked
                        // against the list entries.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        // The domain list is always replaced with a new one, never merged. An
                        // empty source list leaves it empty, and a null one throws on Count.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new NextObject.Parameter.CActiveDirectoryDomainInfoList();
                        // The loop runs from 0 to Count - 1. For example, a source list of three
                        // entries gives i = 0, 1, 2, and an empty one gives an upper bound of -1,
                        // so the body never runs.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // The result keeps the source order, and each dest entry is a fresh
                            // object from ConvertList, not the source entry itself.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }

                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            // Box, ScanToUsb, AddressManualInput, AuthDevice, MobilePrint, UsbRead
                            // and WebBrowser are not touched again below. For these, the values
                            // copied here are the final ones.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                            //Add FileUpload, FileDownload
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                            // These string settings run after the direct copies above, so they
                            // overwrite Print, PrintSend, Copy, Scan and FaxSend. Only the exact
                            // string "Off" gives False. Any other value gives True, including
                            // Nothing, which VB compares as an empty string. For example, "On" or
                            // "" both enable the function.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }
                                // Each string setting decides the flag with the matching base
                                // name: PrintSend2 sets IsEnablePrintSend, Copy2 sets
                                // IsEnableCopy, and so on.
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
                                // The test is C# string equality, which is ordinal and
                                // case-sensitive. So "off" or "OFF" enable scanning just as "On"
                                // does.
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

                    // TrackType is copied first and then tested on dest. At that point dest holds
                    // the same value as the source, so the test sees the source's track type.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;

                    // A "UserSelect" track type is turned into a fixed type. When IsNeedTrack is
                    // True it becomes "OnWithUserAuthentication", otherwise "None". Every other
                    // track type is copied unchanged.
                    if ((dest.TrackMode.TrackType == "UserSelect"))
                    {
                        //>>> 2019/09/11 Incorporate V611's Access Limit Function
                        if ((IsNeedTrack))
                        {
                            // With IsNeedTrack True, a source of "UserSelect" becomes
                            // "OnWithUserAuthentication". For example, IsNeedTrack False with the
                            // same source gives "None".
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                        //<<< 2019/09/11
                    }

                    // The public user's identity and tracking fields are copied field for field.
                    // No remapping like the track type above is applied to TargetTrackType.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    // The public user's password and its overwrite flag are copied exactly as
                    // stored.
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                        // The print limits and their on/off flags are copied as a set, whether or
                        // not IsLimitOn is set. A limit value is kept even when its limit is off.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    // Only IsSend is carried over for colour send.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                        // The public user's function limits use the EnablePrint, EnableScan,
                        // EnablePrintSend, EnableCopy and EnableFaxSend members and copy them as
                        // they are. This differs from the server function limits above, where the
                        // string settings are turned into booleans.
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
                        //Add FileUpload, FileDownload
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;

            // The returned object is the same one held in dest, so callers may use either the
            // return value or their ref variable.
            return dest;
        }

        /// <summary>
        /// Convert the activeDirectoryDomain list
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static NextObject.Parameter.CActiveDirectoryDomainInfo ConvertList(v611Object.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {

            // Copies one domain entry. Index and Entry are kept as they are, so numbering matches
            // the source.
            NextObject.Parameter.CActiveDirectoryDomainInfo mActiveDirectoryDomainInfo = new NextObject.Parameter.CActiveDirectoryDomainInfo();
            mActiveDirectoryDomainInfo.Index = source.Index;
            mActiveDirectoryDomainInfo.Entry = source.Entry;
            // The domain name is copied as stored, with no trimming or case change.
            mActiveDirectoryDomainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return mActiveDirectoryDomainInfo;
        }

#endregion
    }

}
