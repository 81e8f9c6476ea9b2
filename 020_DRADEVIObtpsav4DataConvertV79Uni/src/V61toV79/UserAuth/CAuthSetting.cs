
/*
 * Converts one V61 user authentication setting into the V79 form by copying it section by section
 * into dest: common mode, auth mode with its server setting and domain list, track mode, and the
 * public user setting. Most values are copied as they stand, but three are rewritten on the way. A
 * "DeviceAndServer" auth type becomes the source's default auth type. The five server function
 * flags are recomputed from V61 text fields after the plain copy. A "UserSelect" track type is
 * resolved by the caller's IsNeedTrack flag. ConvertList builds each domain list entry, and
 * ConvertItem calls it once per source entry, in order.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V61toV79.UserAuth
{
    /// <summary>
    /// Has only static members and keeps no state, so each call depends only on its arguments and
    /// on the dest object passed in.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// Fills dest from a V61 auth setting and returns it, creating dest only when it is
        /// Nothing. IsNeedTrack matters only when the track type is "UserSelect": True turns it
        /// into "OnWithUserAuthentication" and False into "None". source and all its nested
        /// settings must not be Nothing.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV61.Device.UserAuth.CAuthSetting source, ref DataObjectV79.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // Loop index for the domain list copy below; it is not used anywhere else.
            int wkCount = 0;

            // dest is passed by ref, so a newly created object reaches the caller through the
            // argument as well as through the return value. The code below writes into
            // dest.CommonMode, dest.AuthMode and the other nested objects without creating them,
            // so they must already exist on dest. When an existing dest is reused, any field not
            // written here keeps its old value.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.CAuthSetting();
            }


                // CommonMode
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                // AuthMode
                    // 6.1> DeviceAndServerをデフォルト値に置き換える処理
                    if ((source.AuthMode.AuthType == "DeviceAndServer"))
                    {
                        // The match is exact and case-sensitive, so only the literal
                        // "DeviceAndServer" is replaced. For example, a source with AuthType
                        // "DeviceAndServer" gives dest whatever DefaultAuthType holds, and
                        // "deviceandserver" would be copied unchanged.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else
                    {
                        // Every other auth type, including null, is copied without checking.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                    // ServerSetting
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // A new list is always assigned, so domain entries in a reused dest are
                        // dropped. Source entries are copied one by one, in order.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The loop runs from index 0 to Count - 1, so three source entries give
                        // indices 0, 1 and 2. An empty source list leaves dest with an empty list
                        // rather than no list.
                        for (wkCount = 0; wkCount <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; wkCount++)
                        {
                            // The entry's own Index is copied from the source by ConvertList. It
                            // is not renumbered from wkCount, so gaps or odd numbering in the
                            // source carry over.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[wkCount]));
                        }
                        // FunctionLimit
                            // These five flags are provisional. The V61 string fields checked
                            // below overwrite Print, Scan, PrintSend, Copy and FaxSend.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            // Box through FileDownload have no V61 text counterpart checked below,
                            // so the values copied here are final.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                            // Despite its name, this holds the source's V61 function limit, not
                            // dest. That is why the writes below go through dest explicitly.
                            DataObjectV61.Device.UserAuth.Parameter.CFunctionLimit DestFunctionLimit_V61 = source.AuthMode.ServerSetting.FunctionLimit;

                            // ユニティからユニティに変換する場合に必要

                                // Only the exact text "Off" disables the function. Any other value
                                // enables it. Nothing also enables it, because VB's = compares it
                                // as an empty string. For example, "On" or "" gives True.
                                if (DestFunctionLimit_V61.EnablePrint2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }

                                // The same rule applies as for print: the text field decides, and
                                // the boolean copied above is overwritten.
                                if (DestFunctionLimit_V61.EnablePrintSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                                }

                                if (DestFunctionLimit_V61.EnableCopy2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                                }

                                // Each of these five blocks writes a different flag and reads only
                                // the source, so their order among themselves does not change the
                                // result.
                                if (DestFunctionLimit_V61.EnableScan2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                                }

                                // For example, EnableFaxSend2 "Off" gives False even when the
                                // copied IsEnableFaxSend was True, and "off" in lower case gives
                                // True.
                                if (DestFunctionLimit_V61.EnableFaxSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }


                // TrackMode
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // Any track type other than "UserSelect" is copied unchanged.
                    if ((dest.TrackMode.TrackType == "UserSelect"))
                    {
                        // The test reads dest's track type, which was just copied from the source,
                        // so it behaves like a test on the source value. The comparison is exact,
                        // so only the literal "UserSelect" is rewritten.
                        if (IsNeedTrack)
                        {
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                // PublicUserSetting
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // Unlike AuthMode and TrackMode, the public user setting is copied value for
                    // value with no mapping.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // The public user password and its overwrite flag are copied as stored.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // Copied as it stands, even when the TrackMode above was rewritten from
                    // "UserSelect". The two track values are not checked against each other.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    // TotalPrint
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // The limits are copied without range checks. A limit is kept even when
                        // IsLimitOn is False.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    // BwPrint
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    // ColorPrint
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    // ColorSend
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                    // FunctionLimit
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        // Unlike the server function limits, these values get no "Off" check and
                        // are copied directly.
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
            // This is the same object held in dest, so the caller can read the result from either.
            return dest;

        }

        /// <summary>
        /// リストから１件コピー（V61形式からV74形式）
        /// </summary>
        /// <param name="source">コピー元のリスト要素</param>
        /// <returns>コピー先のリスト要素</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Returns a new object on each call, so the V74 list never shares items with the V61
            // one.
            DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo objInfoSource = new DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            // Index and Entry are copied as they stand. The new list's order comes from the loop
            // in ConvertItem, not from Index.
            objInfoSource.Index = source.Index;
            objInfoSource.Entry = source.Entry;
            objInfoSource.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            // The caller adds this new object to a fresh V79 list.
            return objInfoSource;

        }
}
}
