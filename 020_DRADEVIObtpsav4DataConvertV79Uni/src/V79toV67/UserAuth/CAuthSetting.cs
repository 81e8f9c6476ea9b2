

/*
 * Converts a user authentication setting from the DataObjectV79 model to the DataObjectV67 model.
 * ConvertItem fills a destination object that is either supplied by the caller or newly created,
 * working through common mode, auth mode with its server setting, track mode and public user
 * setting in that order. For each Active Directory domain entry it calls ConvertList, which
 * returns a new v67 entry. Both methods are static and keep no state between calls, so the outcome
 * depends only on the arguments.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV67.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV67.Common;
    using v67UserAuth = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth;
    using v79UserAuth = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using v67useraaut = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter;
    using v79usetParam = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts v74 user authentication settings to v67. Most fields are copied; auth type, track
    /// type and the print, print send, copy, scan and fax limits are remapped.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// dest is ByRef and is created when Nothing. IsNeedTrack matters only when the source
        /// track type is "UserSelect". Every nested source object read below must be present.
        /// </summary>
        public static v67UserAuth.CAuthSetting ConvertItem(v79UserAuth.CAuthSetting source, ref v67UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            int i = 0;
            // A non-null dest is written into in place, so any member not assigned below keeps its
            // earlier value. Every nested object of dest that is written below, such as
            // CommonMode, AuthMode.ServerSetting and PublicUserSetting.TotalPrint, is dereferenced
            // without a check and must be non-null.
            if (dest == null)
            {
                dest = new v67UserAuth.CAuthSetting();
            }
                //UnityV1.2.3の仕様
                //_CommonModeにMBATICのLimitActionValueにPluginのLimitActionが含まれる
                //今回，MBTICが初期値を持たないのでPlugin側での初期値設定の必要有
                //現状は，On/Offだけだがcopy,Color等の変更が有る可能性もり
                //_AuthModeにMBATICのNoAuthValueにPluginのUseAuthentication及び，azAuthを含むものとする
                //の設定がある
                //_PublicUserSettingはAuthType=None&&TrackType=OnWithUserAuthenticationの時のUser情報
                //_TrackModeにMBATICのTrackingValue
                //にPluginのUseTrackingが含まれる
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                    // "DeviceAndExtServer" becomes "Device". All other types, "DeviceAndServer"
                    // included, are copied unchanged.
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
                    // These four auth-mode values are copied unchanged whatever AuthType became
                    // above. They are kept even when "DeviceAndExtServer" was turned into
                    // "Device".
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                        // The server fields are copied whatever ServerType holds, so the domain,
                        // tree and context values all carry over even when only one of them
                        // applies.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // A new list is built on every call, so any domains already in dest are
                        // dropped. Order and Index values follow the source.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new v67useraaut.CActiveDirectoryDomainInfoList();
                        // The bound is Count - 1 inclusive. With Count 3 the loop visits 0, 1 and
                        // 2. With Count 0 the test 0 <= -1 fails at once and the new list stays
                        // empty.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // ConvertList builds a separate v67 object for each entry, so the dest
                            // list never shares entry objects with the source. A null entry in the
                            // source list throws inside ConvertList.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }
                            // Of this first group, only IsEnableBox, IsEnableScanToUsb and
                            // EnableAddressManualInput keep the copied value. The other five are
                            // replaced by the string checks further down.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;

                            // These six flags are not touched by the string checks below, so their
                            // copied values are final.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;


                            // This block runs after the boolean copies above and overwrites five
                            // of them from the string fields. Any value other than "Off",
                            // including Nothing, gives True. For example, EnableCopy2 =
                            // "BlackOnly" sets IsEnableCopy to True even when the source
                            // IsEnableCopy was False.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                                {
                                    // The string == comparison is ordinal and case-sensitive. A
                                    // value such as "off" or "OFF" therefore lands in the True
                                    // branch, just like "On".
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }

                                // Both "All" and "BlackOnly" fail the "Off" test and give True.
                                // The difference between those two strings therefore does not
                                // reach these v67 booleans.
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

                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }

                // The track type is assigned first and then resolved. A "UserSelect" value is
                // replaced using IsNeedTrack; any other value is kept as given.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // The test reads dest, which at this point holds the source value just
                    // assigned. It is an exact, case-sensitive match.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // For example, "UserSelect" with IsNeedTrack True becomes
                        // "OnWithUserAuthentication", and with IsNeedTrack False it becomes
                        // "None". A source value of "None" stays "None" whatever IsNeedTrack is.
                        if (IsNeedTrack)
                        {
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }
                // The public user's identity, password and track fields are copied unchanged, with
                // no check against the auth or track mode converted above.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // The password string is carried into dest as it is, whatever value
                    // OverWritePassword holds.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    // Limits and their on/off flags are copied as they are. A limit value is kept
                    // even when its flag is off.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // Only some members of each limit object are copied. TotalPrint gets Limit
                        // and IsLimitOn, BwPrint and ColorPrint also get IsPrint, and ColorSend
                        // gets only IsSend. Any other members of these dest objects keep their
                        // earlier values.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                        // The five public-user Enable values are copied directly. The "Off" to
                        // boolean conversion applied to the server function limit above is not
                        // used here.
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                        // The remaining public-user flags are copied one to one, matching the
                        // server-setting flags of the same names copied earlier.
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;

            // The returned object is the same one the caller's dest variable now refers to, so
            // either one can be used after the call.
            return dest;
        }

        /// <summary>
        /// Copies Index, Entry and the domain name into a new v67 object. source must not be
        /// Nothing.
        /// </summary>
        public static v67useraaut.CActiveDirectoryDomainInfo ConvertList(v79usetParam.CActiveDirectoryDomainInfo source)
        {
            // A new object is built on each call and nothing from an earlier destination is
            // reused. This is why the caller can rebuild the domain list from empty.
            v67useraaut.CActiveDirectoryDomainInfo dest = new v67useraaut.CActiveDirectoryDomainInfo();
            // Index is copied, not renumbered. Gaps or repeated Index values in the source
            // therefore appear unchanged in the v67 list, while list order follows the source
            // order.
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }
    }
}
