// Written from the V66toV711 copy of this class in DataConvertV711 (014), read as V7.7.


namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V66toV77.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;


    /// <summary>
    /// Converts V66 user-authentication settings into the V77 model field by field. Along the way
    /// it resolves the values V77 takes differently: the DeviceAndServer auth type, the string
    /// print, copy, scan and fax limits, and the UserSelect track type.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// Follows the same pattern as CAbbr.ConvertItem: a null dest is replaced by a new object
        /// that reaches the caller through the ref, a non-null dest is overwritten in place, and
        /// dest is returned. IsNeedTrack only matters when the source track type is "UserSelect".
        /// Nested objects of dest, other than ActiveDirectoryDomainInfoList, are used without being
        /// created, so they must already be non-null.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // Loop counter for the domain list copy below.
            int i = 0;

            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting();
            }

                //for Common mode
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                //for Auth mode.

                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // The match is exact and case-sensitive, so only the string
                        // "DeviceAndServer" is swapped for the source's DefaultAuthType. dest
                        // receives "DeviceAndServer" only if DefaultAuthType itself holds it.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else
                    {
                        // Every other auth type, including an empty or null one, is copied as is.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }

                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    //Server setting
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;

                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        //Modify CR#6300
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();

                        // The list was just replaced with an empty one, so entries dest held
                        // before are dropped. Each source entry is then turned into a new object
                        // by ConvertList, in index order; an empty source list leaves the dest
                        // list empty.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }


                            // These flags are copied first, but IsEnablePrint, IsEnableScan,
                            // IsEnablePrintSend, IsEnableCopy and IsEnableFaxSend are then
                            // overwritten by the string checks below. For those five the value
                            // copied here never survives; the remaining flags keep it.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                                // Only the exact string "Off" disables; anything else, including
                                // an empty string or null, enables. Example: IsEnablePrint true
                                // with EnablePrint2 "Off" ends as false, and IsEnablePrint false
                                // with EnablePrint2 "" ends as true.
                                if ((source.AuthMode.ServerSetting.FunctionLimit).EnablePrint2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }

                                // Same rule for print-send: "Off" gives false, and every other
                                // value gives true.
                                if ((source.AuthMode.ServerSetting.FunctionLimit).EnablePrintSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                                }

                                // Same rule for copy, overriding the IsEnableCopy value copied
                                // above.
                                if ((source.AuthMode.ServerSetting.FunctionLimit).EnableCopy2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                                }

                                // Same rule for scan, overriding the IsEnableScan value copied
                                // above.
                                if ((source.AuthMode.ServerSetting.FunctionLimit).EnableScan2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                                }

                                // Same rule for fax send; this is the last of the five overrides.
                                if ((source.AuthMode.ServerSetting.FunctionLimit).EnableFaxSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }






                //for Track mode
                    // Any track type other than "UserSelect" is copied unchanged.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    //UserAuth.CTrack will set Track type to UserSelect if UserAuth.CAuthSetting.TrackMode is UserSelect
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // Source "UserSelect" becomes "OnWithUserAuthentication" when IsNeedTrack
                        // is true and "None" when it is false, so "UserSelect" itself never
                        // reaches dest.
                        if (IsNeedTrack)
                        {
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                //for Public user
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;

                    // Public-user identity and password fields are copied unchanged; the password
                    // is carried over as stored in the source, with no re-encoding here.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;

                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                        // Each print limit is copied as a pair of limit value and on flag, with no
                        // check that a limit is set when IsLimitOn is true.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                    //BW
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                    //Color
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                    //Color send
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    //Function limit
                        ////////////////////////settings COPY PRINT FAX ////////////////////
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        // Unlike the server-setting limits above, the public user's print, scan,
                        // print-send, copy and fax limits are copied straight across with no "Off"
                        // string check.
                        dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                        ////////////////////////settings box, address, usb///////////////////
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        ////////////////////////settings Web and File///////////////////
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;



            // Returns the same object dest refers to, whether it was passed in or created above.
            return dest;

        }


        /// <summary>
        /// Builds a V77 domain entry from Index, Entry and ActiveDirectoryDomain; any other members
        /// of the V77 type keep whatever values construction gives them.
        /// </summary>
        public static CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {

            // A new object per call, so entries in the dest list never share an instance with each
            // other or with the source.
            CActiveDirectoryDomainInfo dest = new CActiveDirectoryDomainInfo();
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;

        }

    }


}
