// Written from the V421toV77 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V421toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth;

    /// <summary>
    /// Converts the user-authentication settings from the V421 object model to the V719 one. It
    /// copies fields group by group and derives the V719 string function limits ("All",
    /// "BlackOnly", "Off") from the V421 boolean flags. Both methods are static and keep no state;
    /// ConvertList converts each Active Directory domain entry for ConvertItem.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        ///  Get value [AuthSetting] for v4.2.1 to V4.7
        /// </summary>
        /// <param name="source">[AuthSetting] for v4.2.1</param>
        /// <param name="dest">[AuthSetting]  for V4.7</param>
        /// <returns>[AuthSetting] for v4.7 </returns>
        public static DataObjectV719.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV421.Device.UserAuth.CAuthSetting source, ref DataObjectV719.Device.UserAuth.CAuthSetting dest)
        {
            int j = 0;
            // dest is passed by ref, so a null dest is replaced here by a new object that the
            // caller's variable also holds afterwards. A non-null dest is filled in place, and any
            // member not written below keeps its earlier value.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.CAuthSetting();
            }

                //.CommonMode
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                //.AuthMode
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    // The AuthMode scalars are copied as they stand; the nested server setting
                    // follows.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                        // The server-side domain, NDS and password fields are copied directly from
                        // the V421 server setting.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The destination domain list is replaced by a new empty list rather than
                        // appended to. Entries an existing dest already had are dropped, and the
                        // result holds exactly the source entries in source order.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The index runs from 0 to Count - 1, so an empty source list leaves the
                        // new list empty. Each entry becomes a new V719 object through
                        // ConvertList.
                        for (j = 0; j <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; j++)
                        {

                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[j]));

                        }

                            // The eight boolean server limits are copied first. Only Copy, Scan,
                            // PrintSend, FaxSend and Print get a derived string counterpart below;
                            // Box, ScanToUsb and AddressManualInput have none.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;

                            //v4.7.x ($ Adding four option "Copy + Copy2, Scan + Scan2,  Fax Send + Fax Send 2, Print + Print 2")
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
                            {
                                // Server-side string limits are only ever "All" or "Off", with no
                                // colour split, unlike the public-user limits further down. For
                                // example, IsEnableCopy true gives EnableCopy2 "All", and false
                                // gives "Off".
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
                            }

                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
                            }

                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
                            }

                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
                            }


                // TrackType is the only TrackMode value carried over.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

                //.PublicUserSetting
                    // Public user identity, password and track link are copied unchanged.
                    // OverWritePassword travels alongside Password.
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

                    //.TotalPrint
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // The total, black-and-white and colour print limits are copied unchanged.
                        // BwPrint.IsPrint and ColorPrint.IsPrint also decide the colour level of
                        // the public user's Print2, PrintSend2 and Copy2 below.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                    //.BwPrint
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                    //.ColorPrint
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                    //.ColorSend
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;


                    //.FunctionLimit
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        // The public user's eight boolean limits are copied before the string
                        // limits are derived from them and from the print and send permissions.
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

                        //v4.7.x ($ Adding four option "Copy + Copy2, Scan + Scan2,  Fax Send + Fax Send 2, Print + Print 2")
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
                        {
                            // For print, the level comes from the print permissions.
                            // ColorPrint.IsPrint true gives "All" whatever BwPrint says; otherwise
                            // BwPrint.IsPrint true gives "BlackOnly".
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else
                            {
                                // When IsEnablePrint is true but ColorPrint.IsPrint and
                                // BwPrint.IsPrint are both false, no branch assigns EnablePrint2,
                                // so it keeps whatever value dest already held.
                                if (source.PublicUserSetting.BwPrint.IsPrint == true)
                                {
                                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                                }
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                        }

                        // PrintSend2 follows the same rule as Print2. It is keyed on
                        // IsEnablePrintSend but reads the print permissions ColorPrint and
                        // BwPrint, not ColorSend.
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
                        {
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else
                            {
                                if (source.PublicUserSetting.BwPrint.IsPrint == true)
                                {
                                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                                }
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                        }

                        if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
                        {
                            // Scan takes its level from ColorSend instead: true gives "All" and
                            // false gives "BlackOnly", so an enabled scan always gets a value
                            // here.
                            if (source.PublicUserSetting.ColorSend.IsSend == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
                        }

                        if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
                        {
                            // Copy2 uses the print permissions like Print2. For example,
                            // IsEnableCopy true, ColorPrint.IsPrint false and BwPrint.IsPrint true
                            // give "BlackOnly"; with both permissions false the value is left as
                            // it was.
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else
                            {
                                if (source.PublicUserSetting.BwPrint.IsPrint == true)
                                {
                                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                                }
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                        }

                        if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
                        {
                            // FaxSend2 is derived from ColorSend the same way as Scan2, so an
                            // enabled fax send is either "All" or "BlackOnly".
                            if (source.PublicUserSetting.ColorSend.IsSend == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
                        }

            // This is the same object the ref parameter now refers to, whether it was passed in or
            // created above.
            return dest;
        }
        /// <summary>
        /// Builds a new V719 domain entry that carries only the source's Index, Entry and
        /// ActiveDirectoryDomain values. The source entry itself is only read.
        /// </summary>
        public static DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {

            return (new DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain } );
        }
    }
}
