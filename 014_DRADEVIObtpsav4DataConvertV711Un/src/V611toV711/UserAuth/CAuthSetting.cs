
/*
 * Converts one V611 authentication setting graph into its V711 counterpart by copying values field
 * by field into the nested objects of the destination. Most fields pass through unchanged. A few
 * are rewritten along the way: the "DeviceAndServer" auth type, the five server function flags
 * taken from their string forms, and a "UserSelect" track type. ConvertItem builds the Active
 * Directory domain list by calling ConvertList once per source entry. The order of steps inside
 * ConvertItem matters, because later assignments deliberately replace values written earlier.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V611toV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV611.Device;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device;
    using DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts the V611 authentication, tracking and public user settings into V711 form.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// Source and all its nested settings must be non-null. When dest is Nothing a new one is
        /// created and handed back through ByRef. IsNeedTrack only affects a "UserSelect" track
        /// type.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV611.Device.UserAuth.CAuthSetting source, ref DataObjectV711.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {

            // Used only as the index of the domain list loop below.
            int i = 0;
            // Only a null dest is replaced. An existing dest is updated in place, so any property
            // this method never assigns keeps whatever value it already had.
            if ((dest == null))
            {
                // The assignments below write straight into CommonMode, AuthMode, ServerSetting,
                // FunctionLimit, TrackMode and PublicUserSetting without creating them, so those
                // nested objects must already be non-null on this new object.
                dest = new DataObjectV711.Device.UserAuth.CAuthSetting();
            }
                    // The three common-mode values are copied as they are, with no checks on their
                    // contents.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                    // A "DeviceAndServer" source is stored as its DefaultAuthType. Every other
                    // auth type is copied unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // For example, a source with AuthType "DeviceAndServer" and
                        // DefaultAuthType "Local" ends with dest AuthType "Local". DefaultAuthType
                        // itself is not copied into dest's AuthMode here.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else
                    {
                        // Any other value, including Nothing, is copied unchanged. The string
                        // comparison is case-sensitive, so "deviceandserver" also takes this
                        // branch.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }

                    // These AuthMode fields are copied whichever auth type was chosen above.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;


                        // All server fields are copied regardless of ServerType, so values that
                        // apply to another server type are carried over as well.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        // The domain list is rebuilt on every call, so entries already in dest are
                        // dropped. The source list must not be Nothing.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The upper bound is Count - 1, so an empty source list gives -1 and the
                        // body never runs, leaving dest with an empty list. Three source entries
                        // are visited at indices 0, 1 and 2.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // Each element goes through ConvertList, which returns a new V711
                            // object, so dest's list holds no objects from the source list.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }


                            // These direct copies are written first. Print, Scan, PrintSend, Copy
                            // and FaxSend are then replaced by the string checks below, while the
                            // remaining flags keep the values copied here.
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

                            // The Is* flags for Print, PrintSend, Copy, Scan and FaxSend copied
                            // above are overwritten below from the "...2" string properties. These
                            // checks must stay after the direct copies or the string values would
                            // be lost.
                            DataObjectV611.Device.UserAuth.Parameter.CFunctionLimit sourceServerSetting = source.AuthMode.ServerSetting.FunctionLimit;

                            // Only the exact text "Off" disables a function. Any other value,
                            // including Nothing or an empty string, enables it.
                            if ((sourceServerSetting.EnablePrint2 == "Off"))
                            {
                                // For example, a source with IsEnablePrint true and EnablePrint2
                                // "Off" ends with dest IsEnablePrint false. The comparison is
                                // ordinal and case-sensitive, so "off" or "OFF" enables the
                                // function.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }

                            // Same rule as for printing: only an exact "Off" clears the print-send
                            // flag.
                            if (sourceServerSetting.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }

                            // Same rule for copying.
                            if (sourceServerSetting.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }

                            // Same rule for scanning.
                            if (sourceServerSetting.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }

                            // Same rule for fax sending.
                            if (sourceServerSetting.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }


                    // The value is copied first and then tested on dest. Because nothing changes
                    // it in between, testing dest gives the same result as testing the source.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;

                    // "UserSelect" is resolved here. With IsNeedTrack it becomes
                    // "OnWithUserAuthentication", otherwise "None". All other track types pass
                    // through unchanged.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        if (IsNeedTrack)
                        {
                            // For example, source "UserSelect" with IsNeedTrack true gives
                            // "OnWithUserAuthentication", and with IsNeedTrack false gives "None".
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                //Maybe convert PublicUser
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public user's identity fields are copied without any conversion.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // The public user's password and overwrite flag are copied as stored, with no
                    // transformation.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType is copied as stored. The "UserSelect" resolution above
                    // applies only to TrackMode, not to this field.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                        // The total print limit and its on flag are copied as a pair, so dest
                        // takes both from the source.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                        // Black-and-white and colour print settings each copy the limit flag, the
                        // print flag and the limit value.
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                    // Only IsSend is copied for colour sending, so the ColorSend object must
                    // already exist on dest.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                        // The public user's function limits are copied directly. The "Off" to
                        // true/false mapping above applies only to the server setting's flags, not
                        // to these.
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

            // This is the same object that the ByRef dest now refers to, so a caller can use
            // either the return value or its own variable.
            return dest;
        }

        /// <summary>
        /// Converts one Active Directory domain entry into a new V711 object. ConvertItem calls it
        /// once per list element.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new object is created on every call, so converted entries are never shared between
            // lists or calls.
            DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo OutObj = new DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

            // Index is copied as stored and is not renumbered from the element's position in the
            // list.
            OutObj.Index = source.Index;
            OutObj.Entry = source.Entry;
            OutObj.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return OutObj;
        }
    }

}
