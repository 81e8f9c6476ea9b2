
/*
 * Converts a V79 device authentication setting into its V421 form and hands back the filled
 * object. ConvertItem copies the common mode, the auth mode with its server setting, the track
 * mode and the public user setting, and calls ConvertList once per Active Directory domain entry.
 * Throughout, the boolean function flags are copied first and then overridden from their string
 * counterparts, so the string checks must stay after the plain copies. Both methods are static and
 * keep no state between calls; whatever dest ConvertItem is given is filled in place.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV421.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device;

    /// <summary>
    /// The V79 and V421 data types share this class's name, which is why every reference to them
    /// below is written with its full namespace.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// Copies the authentication setting into dest, creating it when Nothing. IsNeedTrack is
        /// only used to resolve a "UserSelect" tracking type.
        /// </summary>
        public static DataObjectV421.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV421.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {

            // Because dest is passed by ref, an object created here also replaces the caller's
            // variable. An existing dest is filled in place, and its nested objects such as
            // CommonMode and AuthMode are written to without being created, so they must already
            // be non-null.
            if (dest == null)
            {
                dest = new DataObjectV421.Device.UserAuth.CAuthSetting();
            }

                    // Source and all its nested members are read without null checks, so a Nothing
                    // source, or any Nothing part of it, throws NullReferenceException.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                    // Three-way mapping: "DeviceAndServer" takes the source's DefaultAuthType,
                    // "DeviceAndExtServer" becomes "Device", and any other value is copied
                    // unchanged.
                    if ((source.AuthMode.AuthType == "DeviceAndServer"))
                    {
                        // Whatever DefaultAuthType holds, Nothing included, becomes the
                        // destination AuthType. The == comparisons are exact and case-sensitive,
                        // so "deviceandserver" falls through to the last branch and is copied
                        // unchanged.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;

                    }
                    else if ((source.AuthMode.AuthType == "DeviceAndExtServer"))
                    {
                        // A fixed literal is written here. DefaultAuthType is not consulted in
                        // this case.
                        dest.AuthMode.AuthType = "Device";

                    }
                    else
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    // These four fields are copied unchanged, whichever AuthType branch ran above.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                        // The server details are copied whatever AuthType resolved to, so a
                        // setting that ends up as "Device" still carries its server fields.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;

                        // The default domain is copied as it stands. It is not checked against the
                        // domain list rebuilt below.
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is rebuilt from scratch in source order, so the source
                        // list must not be Nothing.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
                        // With an empty source list the bound is -1, so the loop body never runs
                        // and dest keeps the new empty list.
                        for (int index = 0; index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index++)
                        {
                            // ConvertList returns a fresh object for each entry, so dest holds no
                            // domain entry objects from source.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
                        }

                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
                        // These string settings override the booleans just copied. Any value other
                        // than exactly "Off", including Nothing or "BlackOnly", yields True; e.g.
                        // EnableCopy2 = "BlackOnly" gives IsEnableCopy = True. Box, USB scan and
                        // manual address input keep their copied values.
                            //「PSP管理」（IsEnablePrint)
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // For example, IsEnablePrint copied as True above becomes False
                                // when EnablePrint2 is "Off"; the copied boolean has no say in the
                                // result.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                // Values such as "off" or "OFF" land here, because the comparison
                                // is exact.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }

                            //「スキャンして保存」(IsEnablePrintSend)
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                // The scan-to-save string EnablePrintSend2 drives
                                // IsEnablePrintSend, not IsEnableScan; EnableScan2 drives
                                // IsEnableScan further down.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }

                            //コピー(IsEnableCopy)
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }


                            //[Fax/Scan](IsEnableScan)
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                // IsEnableScan is decided only by EnableScan2. The IsEnableScan
                                // value copied from source is always replaced.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }

                            //[Fax] (IsEnableFaxSend)
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                // After this block all five server function flags depend only on
                                // their string fields.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }

                // Only "UserSelect" is remapped: with IsNeedTrack it becomes
                // "OnWithUserAuthentication", otherwise "None". Other types pass through.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // The check reads dest after the copy, so it sees the source value; any
                    // TrackType an existing dest held beforehand has no effect.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        if (IsNeedTrack)
                        {
                            // IsNeedTrack is read only here and in the else branch, and only when
                            // the type is "UserSelect".
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                // Password and track identity are copied verbatim; print limits are copied without
                // range checks.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public user fields are copied one to one. None of the string remapping
                    // used for AuthType or TrackType is applied to them.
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
                        // This IsPrint value, and ColorPrint.IsPrint below, are always replaced by
                        // the color and black-and-white decision further down.
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    // Overwritten below from the scan and fax strings.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        // For the public user, IsEnableBox, IsEnableAddressManualInput and
                        // IsEnableScanToUsb are never overridden, so they keep these copied
                        // values.
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    // Same "Off"-only rule as the server function limits, applied to the public
                    // user. This block also sets the final ColorPrint.IsPrint, BwPrint.IsPrint and
                    // ColorSend.IsSend, replacing the values copied above.
                        //「PSP管理」（IsEnablePrint)
                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // As with the server limits, only the exact string "Off" gives False.
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                        }

                        //「スキャンして保存」(IsEnablePrintSend)
                        if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
                        }

                        //コピー(IsEnableCopy)
                        if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
                        }


                        //[Fax/Scan](IsEnableScan)
                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
                        }

                        //[Fax] (IsEnableFaxSend)
                        if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
                        }

                        //「白黒・カラーの自動判定」(IsEnableColorPrint/ IsEnableBWPrint)
                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All"  || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All"  || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
                        {
                            //v2の全て（＝v3のＢＷ・ＦＣ）であればそのまま
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            // Worked case: EnablePrint2 "Off", EnablePrintSend2 "All" and
                            // EnableCopy2 "Off" reach this branch. IsEnablePrint is then False,
                            // yet ColorPrint.IsPrint and BwPrint.IsPrint are both True.
                            dest.PublicUserSetting.BwPrint.IsPrint = true;

                        // "All" and "BlackOnly" are checked across print, scan-to-save and copy
                        // together; either value in any one of them turns on both color and
                        // black-and-white.
                        }
                        else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly"  || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly"  || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            // This branch gives the same pair of values as the "All" branch. It
                            // only runs when none of the three strings is "All".
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            dest.PublicUserSetting.BwPrint.IsPrint = true;

                        }
                        else
                        {
                            // Reached when none of the three is "All" or "BlackOnly", for example
                            // when all are "Off".
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            // This is the only place BwPrint.IsPrint becomes False. If all three
                            // strings are Nothing, they land here too: IsEnablePrint,
                            // IsEnablePrintSend and IsEnableCopy all become True while
                            // BwPrint.IsPrint is False.
                            dest.PublicUserSetting.BwPrint.IsPrint = false;
                        }

                        //「フルカラー自動判定」(IsEnableColorSend)
                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off"  && source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            // ColorSend is off only when scan and fax send are both "Off"; e.g.
                            // EnableScan2 = "Off" with EnableFaxSend2 = "On" still gives True.
                            dest.PublicUserSetting.ColorSend.IsSend = false;
                        }
                        else
                        {
                            // If EnableScan2 and EnableFaxSend2 are both Nothing, neither equals
                            // "Off", so ColorSend.IsSend is True.
                            dest.PublicUserSetting.ColorSend.IsSend = true;
                        }

            // The returned object is the one the caller's dest now refers to, so the return value
            // and the ref variable are always the same instance.
            return dest;
        }

        /// <summary>
        /// Converts a single domain entry despite the name; Index carries over unchanged, so each
        /// entry keeps its own position value.
        /// </summary>
        public static DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Unlike ConvertItem, this method takes no dest, so each call creates a new object and
            // there is nothing to fill in place.
            DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo result = new DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            // A Nothing source throws NullReferenceException here. Its three values are copied
            // without validation.
            result.Index = source.Index;
            result.Entry = source.Entry;
            result.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return result;
        }

    }
}
