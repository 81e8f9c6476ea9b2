

/*
 * Converts a V79 authentication setting into its V70 form. ConvertItem copies four areas in a
 * fixed order: common mode, auth mode with its server settings, track mode and public user
 * settings. It calls ConvertList once for each Active Directory domain entry. Most values are
 * copied as they are; three are translated on the way: the auth type, five server function flags
 * derived from their string settings, and a "UserSelect" track type, which is resolved through the
 * caller's IsNeedTrack. The class keeps no state, and each call touches only the objects passed to
 * it.
 */
#region Class
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV70.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;

    /// <summary>
    /// Both members are static, so no instance is ever needed and separate calls share nothing.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// Fills dest in place, or creates it when it is Nothing; the new object is stored back
        /// through the ByRef argument and also returned. Nested parts such as CommonMode, AuthMode,
        /// TrackMode and PublicUserSetting are not created here, so dest must already hold them.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {

            // Shared loop counter, used only by the domain list loop below.
            int i = 0;

            if ((dest == null))
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CAuthSetting();
            }

                    // Neither source nor any nested part read from it is checked for Nothing, so a
                    // missing CommonMode, AuthMode, ServerSetting, TrackMode or PublicUserSetting
                    // throws a NullReferenceException at its first access and leaves dest partly
                    // filled.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                    // Only "DeviceAndExtServer" is changed, to "Device". Every other type,
                    // including "DeviceAndServer", is copied unchanged.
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

                    // The remaining AuthMode values pass through without translation, whatever
                    // AuthType became above.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                        // Server settings are written into the ServerSetting object dest already
                        // holds rather than a new one, so any of its fields not listed here keep
                        // their earlier values.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        // The default domain is copied as plain text and is not checked against
                        // the domain list rebuilt below.
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        // A new list is built on every call, which drops any domains dest held
                        // before. The source list must not be Nothing.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // With an empty source list the loop runs zero times and leaves an empty
                        // destination list. Entries keep their source order, so position 0 stays
                        // position 0.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i += 1)
                        {
                            // ConvertList builds a new V70 object for every entry, so dest never
                            // shares a domain info object with source.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }

                            // The fourteen boolean flags are all copied first, and five of them
                            // are then recomputed from their string settings further down.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            // Box, USB, mobile print, browser and file transfer flags have no
                            // string counterpart, so the copied source values are their final
                            // values.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;


                            // These string settings overwrite five of the flags copied just above,
                            // so this block must stay after those copies. Only the exact text
                            // "Off" gives False; any other value, Nothing included, gives True.
                            // For example, IsEnablePrint True with EnablePrint2 "Off" ends as
                            // False.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                                {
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

                                // Scan and fax use the same on or off rule as print and copy, with
                                // no mapping by device type, so "BlackOnly" or any other text
                                // except "Off" still leaves the function enabled.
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



                    // The copy goes in first and the test below reads dest, so the "UserSelect"
                    // case is judged on the value just copied.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;

                    // "UserSelect" is resolved to a fixed type here: IsNeedTrack True gives
                    // "OnWithUserAuthentication" and False gives "None". All other types pass
                    // through unchanged.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        if ((IsNeedTrack))
                        {
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                    // Public user settings are written into dest's existing nested objects,
                    // TotalPrint, BwPrint, ColorPrint, ColorSend and FunctionLimit included, so
                    // each of them must already exist on dest.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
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
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                        // These five string settings are copied as text with no "Off" test and no
                        // device-type mapping, unlike the server-side flags handled above.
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


            // The object returned is the one also stored in the ByRef dest, so a caller can use
            // either one.
            return dest;

        }

        /// <summary>
        /// Copies Index, Entry and ActiveDirectoryDomain into a new V70 entry. source must not be
        /// Nothing.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {

            // The object is created and filled in a single expression. If reading source fails, no
            // entry comes back, so the loop in ConvertItem never adds a half-filled domain entry.
            DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo returnValue = new DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };

            return returnValue;
        }
    }
}
#endregion
