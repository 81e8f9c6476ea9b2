/*
 * Converts one V79 authentication-settings object into the V613 form by writing into a target
 * object, either the caller's or a new one. ConvertItem works from top to bottom through common
 * mode, then auth mode with its server setting and function limits, then track mode and the
 * public-user setting. It copies most fields one for one. For each Active Directory domain entry
 * it calls ConvertList, which builds a fresh target entry, and the results form a new list. Only
 * the auth type, the track type and five server function-limit flags are rewritten rather than
 * copied. The nested target objects are written here but never created here, so they must already
 * exist on dest.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV613.UserAuth
{
    /// <summary>
    /// Holds only static methods, so no state is kept or shared between calls.
    /// </summary>
    public class CAuthSetting
    {
#region V613へのコンバート
        /// <summary>
        /// Converts V7.4 authentication settings and creates dest when it is Nothing. IsNeedTrack
        /// only affects how a "UserSelect" track type is mapped. Source and all the nested objects
        /// read below must not be Nothing.
        /// </summary>
        public static DataObjectV613.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV613.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // Loop counter for the domain-list copy below. It is declared here so the for
            // statement can reuse it.
            int intLoop = 0;
            // Because dest is passed by reference, a new object created here is also seen by the
            // caller. The same object is returned at the end. When dest is given, its values are
            // overwritten field by field, and any field not listed below keeps its old value.
            if (dest == null) { dest = new DataObjectV613.Device.UserAuth.CAuthSetting(); }

                    // Limit action and the two no-authentication flags are copied without change.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                    // "DeviceAndExtServer" is reduced to "Device". Every other type, including
                    // "DeviceAndServer", is copied unchanged.
                    if ((source.AuthMode.AuthType == "DeviceAndServer"))
                    {
                        // This branch and the final else both copy the type as it is. Only the
                        // middle branch changes it.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    else if ((source.AuthMode.AuthType == "DeviceAndExtServer"))
                    {
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }

                    // These four auth-mode fields are copied directly, with no check against the
                    // auth type chosen above. A type rewritten to "Device" still carries the
                    // source's list and public-user flags.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                        // Server type and domain strings are copied one for one.
                        // ActiveDirectoryDomain and DefaultActiveDirectoryDomain are separate
                        // fields from the per-entry list that follows.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // A fresh list replaces whatever dest held, so entries are never merged.
                        // It follows the source's order and count, and is empty when the source
                        // list is empty.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The bound is Count - 1 with <=, so every index from 0 to the last is
                        // visited. With Count 0, the test 0 <= -1 fails and the loop runs zero
                        // times. Count is read on each pass, so the source list must not be
                        // Nothing.
                        for (intLoop = 0; intLoop <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intLoop++)
                        {
                            // ConvertList returns a new V613 entry on each call, so the
                            // destination list holds no object shared with the source list.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intLoop]));
                        }

                            // These eight flags are copied first. Five of them (print, scan, print
                            // send, copy and fax send) are set again by the string checks further
                            // down, so only those later values stay.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;

                            // The six flags for authentication device, mobile print, USB read, web
                            // browser, file upload and file download are copied and not touched
                            // again.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                            //V74 から バルク変換 無い場合、Device認証ディスプレイ制限時のPrint設定
                                if ((source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off"))
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }
                                if ((source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off"))
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                                }
                                if ((source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off"))
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                                }
                                if ((source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off"))
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                                }
                                if ((source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off"))
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }
                            //ここまで
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // Only "UserSelect" is rewritten. For example, with IsNeedTrack True it
                    // becomes "OnWithUserAuthentication", with False it becomes "None", and any
                    // other type passes through as is.
                    if ((dest.TrackMode.TrackType == "UserSelect"))
                    {
                        // IsNeedTrack is read only here, after the source type has been copied to
                        // dest. It has no effect when the copied type is anything other than
                        // "UserSelect".
                        if ((IsNeedTrack == true))
                        {
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }
                    // The public user's identity, address and track link fields are copied
                    // directly.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // The password is copied as stored, together with OverWritePassword, with no
                    // conversion.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                        // Each limit has its own IsLimitOn flag and Limit value. They are copied
                        // as pairs, with no check that a limit is set only when its flag is on.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                        // Unlike the server function limits above, the public user's string
                        // settings are copied as text, with no mapping from "Off" to a Boolean.
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;

                        // The remaining public-user Boolean flags pass through unchanged, so a
                        // source value of False stays False.
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;

            // The returned object is the same instance held in dest, so callers may use either the
            // return value or the ref argument.
            return dest;
        }

#region ListからListへのコンバート
        /// <summary>
        /// Copies one domain entry, keeping its Index so that entry numbering matches the source.
        /// </summary>
        public static DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new object is built on each call, so entries in the destination list never point
            // at a source entry.
            DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo temp = new DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

                temp.Index = source.Index;
                // Entry and the domain name are copied with no check, so an empty or Nothing
                // domain passes through as given.
                temp.Entry = source.Entry;
                temp.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            // Only these three fields are set. Any other member of the new entry keeps the value
            // its constructor gives it.
            return temp;
        }
#endregion

#endregion

    }
}
