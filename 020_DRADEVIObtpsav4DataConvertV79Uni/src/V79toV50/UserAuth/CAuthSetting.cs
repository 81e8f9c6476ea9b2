
/*
 * Maps one user-authentication settings object from the V79 data objects onto the V50 model in a
 * single static pass. ConvertItem fills a given or new V50 object in this order: common mode,
 * authentication mode with its server settings and domain list, tracking mode, then public user
 * settings. It returns that same object. For each domain entry it calls ConvertList, which builds
 * a new V50 entry. Most fields are copied verbatim; the exceptions are the authentication type,
 * five server function-limit booleans derived from string flags, and a "UserSelect" track type
 * resolved through the caller's IsNeedTrack flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV50.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts V74 user authentication settings to V50, resolving values that V50 cannot hold.
    /// </summary>
    public class CAuthSetting
    {

#region 項目変換用
        /// <summary>
        /// AuthSettingオブジェクトに値を設定する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV50.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV50.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {

            // Loop index for the domain list; it runs from 0 to Count - 1, so a list of three
            // entries is read at 0, 1 and 2.
            int Count = 0;

            // dest is ByRef, so a new object created here is written back to the caller and also
            // returned.
            if (dest == null)
            {
                dest = new DataObjectV50.Device.UserAuth.CAuthSetting();
            }

                //CommonMode Window -------------------------------------------------------------------------------
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // Common mode values are plain copies, so anything dest held in these fields
                    // before the call is overwritten rather than merged.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                //Basic Window -------------------------------------------------------------------------------
                    // "DeviceAndExtServer" becomes "Device". Every other type, "DeviceAndServer"
                    // included, is copied unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        // This is the only authentication type that is rewritten: source
                        // "DeviceAndExtServer" becomes "Device", while the server settings below
                        // are still copied as they stand.
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    // These four fields do not depend on the authentication type chosen above and
                    // are copied as they are.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                        // Server settings are copied whatever AuthType ended up as, so a type
                        // mapped to "Device" still carries the source server values.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        // The V50 domain list is always rebuilt from scratch, so any earlier
                        // entries in dest are dropped. The source list must not be Nothing.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

                        // Entries are converted in source order. An empty list runs zero times and
                        // leaves the new list empty.
                        for (Count = 0; Count <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; Count++)
                        {
                            // ConvertList returns a new V50 entry, so the dest list shares no
                            // entry objects with the source list. Source entries must not be
                            // Nothing, because ConvertList reads their fields without a check.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[Count]));
                        }

                        // These flags are copied first so that the block below can overwrite five
                        // of them. Reversing the order would let the V74 boolean values win over
                        // the "2" string values.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            // From here to IsEnableFileDownload the copied flags are final,
                            // because none of them is overwritten by the string tests below.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;
                            // V74にはEnablePrint2が存在するため、こちらからEnablePrintを更新する

                            // Device認証の場合
                            // Printの場合
                            if ((source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off"))
                            {
                                // Only the exact, case-sensitive string "Off" disables print. Any
                                // other value, including Nothing, gives True, so both "All" and
                                // "BlackOnly" become True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            // PrintSendの場合
                            if ((source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off"))
                            {
                                // Same rule as print: for example, EnablePrintSend2 "Off" gives
                                // False and any other value gives True, whatever boolean was
                                // copied above.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            // COPYの場合
                            if ((source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off"))
                            {
                                // Copy follows the same "Off" test, so the boolean copied from
                                // IsEnableCopy never survives.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            // SCANの場合
                            if ((source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off"))
                            {
                                // Scan is decided by EnableScan2 alone, replacing the IsEnableScan
                                // value copied earlier.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            // FAXの場合
                            if ((source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off"))
                            {
                                // Fax send is the last of the five flags rebuilt from its string
                                // counterpart.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }


                //Track Window -------------------------------------------------------------------------------
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // "UserSelect" is resolved here, so V50 never receives it from this method.
                    // IsNeedTrack True gives "OnWithUserAuthentication" and False gives "None";
                    // other track types are copied unchanged.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // The choice depends only on the IsNeedTrack argument; no source field is
                        // read for it.
                        if (IsNeedTrack == true)
                        {
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }


                //Public User設定 -------------------------------------------------------------------------------


                    // Public user fields are copied as they are, with no format conversion.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType and TrackID are copied as stored and are not adjusted to the
                    // track type resolved above.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                        // The TotalPrint, BwPrint, ColorPrint, ColorSend and FunctionLimit
                        // sub-objects are written into, not created. They must therefore already
                        // exist on dest, and a Nothing sub-object would throw here.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;


                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;


                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;



                        // Only IsSend is copied for colour send.
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;


                        // Unlike the server function limits above, these public user values get no
                        // "Off" test or boolean derivation; each field keeps the value the source
                        // held.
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


            // The returned reference is the same object left in dest, so callers may use either.
            return dest;
        }

#endregion

#region データ類変換用

        /// <summary>
        /// ActiveDirectoryDomainInfo(V74)をオブジェクトに値を設定する
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {

            // A new V50 object is built for each entry. Index is copied so that each domain keeps
            // its number.
            DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ds = new DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

            ds.Index = source.Index;
            // Entry and the domain name are plain copies; nothing here checks that Index values
            // are unique or in order.
            ds.Entry = source.Entry;
            ds.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            // The new entry is not attached to any list here; ConvertItem adds it to the V50
            // domain list.
            return ds;

        }

#endregion

    }

}
