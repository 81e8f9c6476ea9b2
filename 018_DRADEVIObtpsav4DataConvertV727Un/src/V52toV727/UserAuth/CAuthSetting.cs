// Written from the V52toV79 copy of this class in DataConvertV79 (020), read as V7.27.


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V52toV727.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV727;
    using DRADEVIO.bt.psa.v4.DataObjectV727.Device;
    using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter;
    using SourceConfigure = DRADEVIO.bt.psa.v4.DataObjectV52;
    using SourceConfigureParameter = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter;
    using DestinationConfigure = DRADEVIO.bt.psa.v4.DataObjectV727;

    /// <summary>
    /// Converts user authentication settings: common mode, auth mode with its server settings,
    /// track mode, and the public user.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        ///                       AuthSettingData CAuthSetting
        /// </summary>
        /// <param name="source">SourceConfigure.Device.UserAuth.CAuthSetting</param>
        /// <param name="dest">DestinationConfigure.Device.UserAuth.CAuthSetting</param>
        /// <param name="IsNeedTrack">bool</param>
        /// <returns>DestinationConfigure.Device.UserAuth.CAuthSetting</returns>
        public static DestinationConfigure.Device.UserAuth.CAuthSetting ConvertItem(SourceConfigure.Device.UserAuth.CAuthSetting source, ref DestinationConfigure.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {

            // idx serves only as the counter of the domain-list loop below and starts again from 0
            // there.
            int idx = 0;

            // A Nothing dest is replaced and handed back through the ByRef parameter. source and
            // its nested parts are read without checks, so they must all be present.
            if (dest == null)
            {
                // The steps below write into CommonMode, AuthMode, ServerSetting, FunctionLimit,
                // TrackMode and PublicUserSetting without creating them, so a freshly made object
                // must already hold all of these, just as a passed-in dest must.
                dest = new DestinationConfigure.Device.UserAuth.CAuthSetting();
            }
            // objAuthSetting is a second reference to dest, not a copy, so every write through
            // either name lands in the one object that is finally returned and that the caller's
            // ref variable points to.
            DestinationConfigure.Device.UserAuth.CAuthSetting objAuthSetting = dest;

            ///''''''''''''''''''''''''''''''''''''''''''''''''
            //CommonMode
                objAuthSetting.CommonMode.LimitAction = source.CommonMode.LimitAction;
                // The common-mode values are taken as stored; no mapping applies to them.
                objAuthSetting.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                objAuthSetting.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            ///''''''''''''''''''''''''''''''''''''''''''''''''''
            //AuthMode

                // The combined "DeviceAndServer" type is stored as the source's DefaultAuthType.
                // Every other type is copied unchanged.
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // For example, AuthType "DeviceAndServer" with DefaultAuthType "X" gives a
                    // target AuthType of "X". DefaultAuthType is not checked, so if it is Nothing
                    // the target's AuthType becomes Nothing.
                    objAuthSetting.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else
                {
                    // The comparison is exact and case-sensitive, so a Nothing AuthType or a
                    // differently cased value lands here and is copied as it stands.
                    objAuthSetting.AuthMode.AuthType = source.AuthMode.AuthType;
                }

                // These four flags pass straight across and do not depend on which branch chose
                // AuthType above.
                objAuthSetting.AuthMode.IsListOn = source.AuthMode.IsListOn;
                objAuthSetting.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                objAuthSetting.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                objAuthSetting.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;


                    // The server fields are copied one by one because source and target are
                    // different types, and ServerSetting has to exist on both sides.
                    objAuthSetting.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    objAuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    objAuthSetting.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    objAuthSetting.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    objAuthSetting.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    objAuthSetting.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    // This value is copied as a plain string. It is not matched against the domain
                    // list rebuilt below, so it may name a domain that no entry holds.
                    objAuthSetting.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                    //旧機種データは無いので初期化してからコレクションをコピーする
                    objAuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
                    // The list was just recreated, so any entries dest held are dropped. Source
                    // entries are then copied one by one in order.
                    for (idx = 0; idx <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; idx++)
                    {
                        //構造体とかが簡略されていればリスト一つ一つコピー
                        objAuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[idx]));
                    }

                    // FunctionLimit
                        // For print, scan, print send, copy and fax send these copies are
                        // provisional, because the string fields below overwrite them.
                        objAuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        objAuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        objAuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        objAuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        objAuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        // From IsEnableBox down to IsEnableWebBrowser no string field overrides
                        // the value, so these copies are final.
                        objAuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        objAuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        objAuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        objAuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        objAuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        objAuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        objAuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;


                        // This block must stay after the boolean copies above, or those copies
                        // would win. Only the exact string "Off" gives False. Any other value,
                        // Nothing included, gives True.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // dest and objAuthSetting are the same object, so this writes into the
                            // result being built.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            // For example, a source with IsEnablePrint False and EnablePrint2
                            // "All" or Nothing ends up True here, because only the string is
                            // consulted.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                        }
                        // The remaining four checks follow the same rule, each pairing one string
                        // with its own boolean. None of them reads another's result, so their
                        // order among themselves does not matter.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                        }
                        // EnableCopy2 decides IsEnableCopy, replacing the value copied earlier.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                        }
                        // EnableScan2 decides IsEnableScan, replacing the value copied earlier.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                        }
                        // EnableFaxSend2 decides IsEnableFaxSend, replacing the value copied
                        // earlier.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                        }


            ///''''''''''''''''''''''''''''''''''''''''''''''''''
            //TrackMode
                objAuthSetting.TrackMode.TrackType = source.TrackMode.TrackType;
                // "UserSelect" becomes "OnWithUserAuthentication" when the caller's option asks
                // for tracking, and "None" otherwise. Other track types pass through unchanged.
                if (objAuthSetting.TrackMode.TrackType == "UserSelect")
                {
                    // IsNeedTrack is looked at only when the copied type is "UserSelect". For
                    // example, "UserSelect" with IsNeedTrack False gives "None", while "None"
                    // coming in stays "None" whatever IsNeedTrack is.
                    if ((IsNeedTrack))
                    {
                        objAuthSetting.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        objAuthSetting.TrackMode.TrackType = "None";
                    }

                }


            ///''''''''''''''''''''''''''''''''''''''''''''''''''
            //PublicUserSetting

                objAuthSetting.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                // The public user's identity fields are copied field by field with no mapping, so
                // any value the target does not accept passes through unchanged.
                objAuthSetting.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                objAuthSetting.PublicUserSetting.Address = source.PublicUserSetting.Address;
                objAuthSetting.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                objAuthSetting.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                // Copied as stored, like OverWritePassword, without conversion.
                objAuthSetting.PublicUserSetting.Password = source.PublicUserSetting.Password;

                // The track fields are copied even when TrackMode has just become "None", so the
                // public user keeps its track ID and name either way.
                objAuthSetting.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                objAuthSetting.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                objAuthSetting.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

                objAuthSetting.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                    // Limits and their on/off flags are copied without range checks, so a limit is
                    // carried over even when IsLimitOn is False.
                    objAuthSetting.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    objAuthSetting.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                    // The monochrome and color print limits are copied apart from TotalPrint, so
                    // no check here makes them agree with the total.
                    objAuthSetting.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    objAuthSetting.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    objAuthSetting.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                    objAuthSetting.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    objAuthSetting.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    objAuthSetting.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                    // Only IsSend exists to copy for color sending.
                    objAuthSetting.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                // 別構造体なので、個々にコピーする
                    // The first five of these come from the source's server-side function limit.
                    // The rest come from the public user's own limit.
                    objAuthSetting.PublicUserSetting.FunctionLimit.EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint;
                    // These read the source's server-side values directly, not the booleans set
                    // above from the "Off" strings, so those overrides do not reach the public
                    // user.
                    objAuthSetting.PublicUserSetting.FunctionLimit.EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan;
                    objAuthSetting.PublicUserSetting.FunctionLimit.EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend;
                    objAuthSetting.PublicUserSetting.FunctionLimit.EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy;
                    objAuthSetting.PublicUserSetting.FunctionLimit.EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend;
                    // From IsEnableBox on, the source is the public user's own FunctionLimit,
                    // which must therefore exist in the source.
                    objAuthSetting.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    objAuthSetting.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    objAuthSetting.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    objAuthSetting.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    objAuthSetting.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    objAuthSetting.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    objAuthSetting.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

            // Returning dest returns the same object the caller's ref variable now holds, whether
            // it was passed in or made above.
            return dest;

        }

        /// <summary>
        /// Makes a fresh V74 domain entry with the same index, entry and domain as the source
        /// entry.
        /// </summary>
        public static CActiveDirectoryDomainInfo ConvertList(SourceConfigureParameter.CActiveDirectoryDomainInfo source)
        {

            // Each call builds a new entry, so the target list shares no entry objects with the
            // source. Only these three members are set, and any other member of the new entry
            // keeps its default. A Nothing source entry would fail here.
            return new CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };

        }


    }
}
