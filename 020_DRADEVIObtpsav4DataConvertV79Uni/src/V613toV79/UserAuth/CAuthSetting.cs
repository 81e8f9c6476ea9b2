
/*
 * Converts user authentication settings from the 6.13 data objects into the V79 ones. ConvertItem
 * walks CommonMode, AuthMode with its server setting and function limits, TrackMode and
 * PublicUserSetting, mostly copying values field by field. It changes three things on the way: a
 * DeviceAndServer auth type, a UserSelect track type, and five server function flags that are
 * rebuilt from their string fields. ConvertList turns one Active Directory domain entry into a new
 * V79 entry and is called once per source entry from the ConvertItem loop. Neither method keeps
 * state between calls; everything lives on the objects passed in.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V613toV79.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;

    /// <summary>
    /// Both members are static, so the class is used without creating an instance.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// Fills dest from source. When dest is Nothing a new one is created and also returned
        /// through the ByRef argument. The nested objects written below must already exist on dest;
        /// only ActiveDirectoryDomainInfoList is created here. IsNeedTrack only matters when the
        /// track type is UserSelect.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV613.Device.UserAuth.CAuthSetting source, ref DataObjectV79.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // i is used only as the index of the domain list loop below.
            int i = 0;

            // A dest given by the caller is written in place, so any of its fields this method
            // does not assign keep their current values.
            if (dest == null)
            {
                // Every nested object below is read from source and dest without a Nothing check.
                dest = new DataObjectV79.Device.UserAuth.CAuthSetting();
            }

                //CommonMode
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // These two flags are copied without regard to LimitAction.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                //AuthMode

                    // DeviceAndServer is replaced by the source's DefaultAuthType; every other
                    // value is copied unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // The replacement is taken verbatim from DefaultAuthType. For example, an
                        // AuthType of DeviceAndServer with a DefaultAuthType of X gives dest an
                        // AuthType of X.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else
                    {
                        // The test above is an exact, case-sensitive string match, so any other
                        // spelling of DeviceAndServer is copied through unchanged.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }

                    // The remaining AuthMode values are copied whatever auth type was chosen
                    // above.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;


                    //ServerSetting

                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        // Domain, tree and context values are copied whatever ServerType is, so
                        // values that do not apply to the chosen server type still carry over.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;

                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        // The default domain is copied as a plain value and is not checked against
                        // the entries of the domain list built next.
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // ActiveDirectoryDomainInfoList
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
                        // The list is always a new one, so a reused dest loses its old entries.
                        // Entries keep source order, and an empty source gives an empty list.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // ConvertList makes a new entry on each call, so the dest list and the
                            // source list hold different entry objects.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }

                            // These flags are written first, and five of them are then overwritten
                            // below from the string fields, so this block must stay ahead of that
                            // one.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            // This flag does not survive. It is overwritten below from
                            // EnableScan2, as are print, print send, copy and fax send.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            // From here on, the nine flags keep the value copied here, because no
                            // string field replaces them later.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            // This value is copied as it stands, with no conversion.
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                            // Inside this block the With target is the source, so dest is written
                            // through its full path. Any value other than exactly "Off", including
                            // an empty or missing string, enables the function.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                                {
                                    // For example, an EnablePrint2 of "Off" gives false even when
                                    // the source's IsEnablePrint was true.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    // For example, "All", "BlackOnly" or an empty string all give
                                    // true here.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }
                                // Each check writes a different flag, so the order of these five
                                // checks does not change the result.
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
                                // This replaces the IsEnableScan value copied in the block above,
                                // so the source's boolean scan flag has no effect on the result.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                                }
                                // Fax send is the last flag rebuilt from a string; none of the
                                // later blocks touch the server function limits again.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }



                //TrackMode
                    // UserSelect is resolved here: IsNeedTrack True gives
                    // OnWithUserAuthentication, False gives None. Any other type is copied as is.
                    // The check reads the value just assigned, so it must follow this line.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    //ユーザーセレクトの場合
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        //トラック集計の最大設定数の判定結果により分岐
                        //デバイス.トラック数 < AppOption.集計管理設定可能数(TotalManagementMaximum)
                        if (IsNeedTrack)
                        {
                            //オンー後
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            //オフー前
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                //PublicUserSetting
                    // Password and OverWritePassword are copied unchanged; no value in this block
                    // is validated.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // UserType is copied verbatim and is not checked against AuthNo or the auth
                    // type chosen above.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType and TrackID are copied as they stand. The UserSelect
                    // resolution above changes only TrackMode.TrackType, never these.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

                    // IconID is copied with no lookup or check.
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                    //TotalPrint
                        // Print limits are copied as given, with no range check against the other
                        // limits.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;


                    //BwPrint
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        // IsPrint and Limit are copied separately from IsLimitOn, so a limit value
                        // carries over even when the limit is off.
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;


                    //ColorPrint
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        // Colour print values are copied as they are; unlike the track conversion,
                        // this method has no monochrome flag.
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;


                    //ColorSend
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    //FunctionLimit
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        // These public user function limits are copied directly. There is no "Off"
                        // string mapping here, unlike the server function limits above.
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
                        // This is the last field written, and it completes the public user
                        // function limits.
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;


            // The returned object is the same instance that dest now refers to, so the ref
            // argument and the return value point to the same object.
            return dest;

        }

        /// <summary>
        /// Builds a new V74 entry from one source entry; the caller adds it to the list.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new entry is built on every call, and source is read without a Nothing check, so
            // it must not be Nothing.
            DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            // The index is copied as it stands and is not renumbered, so gaps or repeats in the
            // source indices carry over.
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            // Only Index, Entry and ActiveDirectoryDomain are set on the new entry.
            return dest;
        }

    }
}
