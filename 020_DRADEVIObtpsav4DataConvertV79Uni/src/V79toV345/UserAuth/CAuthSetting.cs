

/*
 * Copies a V79 user authentication settings object into a V345 one, filling a caller-supplied or
 * new destination in place. ConvertItem handles the common mode, the authentication mode with its
 * server settings, the track mode and the public user setting. It calls ConvertList once per
 * Active Directory domain entry. The function-limit booleans and the public user's print and send
 * permissions are recalculated from string fields rather than copied. IsNeedTrack is read only
 * when the track type is "UserSelect". The object returned is the same one left in dest.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV345.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV345.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV79;

    /// <summary>
    /// Converts the user authentication settings from V74 to V345. Where V345 has no equivalent,
    /// values are reduced to one it knows.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// Convert CAuthSetting
        /// </summary>
        /// <param name="source">source</param>
        /// <param name="dest">dest</param>
        /// <param name="IsNeedTrack">target v30/v31</param>
        /// <returns>CAuthSetting</returns>
        /// <remarks></remarks>
        public static DataObjectV345.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV345.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {

            // Reused as the index for the Active Directory domain loop.
            int intLoopCnt = 0;

            // dest is passed by ref, so when it is null the new object also reaches the caller's
            // variable. When dest is not null it is updated in place, and any field this method
            // never assigns keeps its earlier value.
            if (dest == null)
            {
                dest = new DataObjectV345.Device.UserAuth.CAuthSetting();
            }

                    // No null checks are made on source or its nested setting objects. Each one is
                    // dereferenced directly, so all of them must exist before the call.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                    // "DeviceAndServer" is replaced by the source's DefaultAuthType, and
                    // "DeviceAndExtServer" becomes "Device". Any other value, including Nothing,
                    // is copied unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // Example: AuthType "DeviceAndServer" with DefaultAuthType "Device" stores
                        // "Device". If DefaultAuthType is null, dest gets null here.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        // A fixed literal is stored, so DefaultAuthType is ignored in this case.
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        // Covers every other string, including unknown ones, with no validation
                        // against the values V345 accepts.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    // These AuthMode flags are copied whatever the AuthType mapping above
                    // produced.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                        // The server settings are copied even when AuthType was reduced to
                        // "Device", so dest still holds the source's server details.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is always replaced by a new list, so entries already in
                        // dest are dropped. Source order and Index values are kept.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
                        // The loop runs from 0 to Count - 1. An empty source list gives no passes
                        // and leaves dest with an empty list.
                        for (intLoopCnt = 0; intLoopCnt <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intLoopCnt++)
                        {
                            // ConvertList builds a new entry each time, so dest keeps no
                            // references to the source's domain objects.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intLoopCnt]));
                        }
                        //Start V602
                            // Print, Scan, PrintSend, Copy and FaxSend copied here are overwritten
                            // below from the EnablePrint2-style strings. Only Box, ScanToUsb and
                            // AddressManualInput keep the boolean copied here.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;

                            // In this block any value other than exactly "Off" enables the
                            // function. So "All", "BlackOnly" and Nothing all give True.

                                //****************************************************************************************
                                //Modify start 2012.10.22 MFS-002-113 [#276] Fix Get function prohibited value from v41 can't set to Unity#1007
                                //****************************************************************************************

                                //印刷
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                                {
                                    // The test uses C# string ==, which is ordinal and
                                    // case-sensitive. "off" or "OFF" therefore falls to the else
                                    // branch and enables printing.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    // There is no app-option check here, so "BlackOnly" always
                                    // yields True. In CUser.ConvertAuthUserSetting, by contrast,
                                    // it depends on BulkFunctionConvertBluckOnlyIsTrue.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }
                                //ダイレクトプライント
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                                {
                                    // Each of the five tests reads only its own string field. For
                                    // example, EnablePrint2 "Off" does not affect PrintSend.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                                }
                                //コピー
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                                }
                                //スキャン
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                                }
                                //FAX送信
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                                {
                                    // Example: EnableFaxSend2 "Off" stores False, while
                                    // EnableFaxSend2 "All" or null stores True.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }

                                //****************************************************************************************
                                //Modify end 2012.10.22 MFS-002-113 [#276]
                                //****************************************************************************************

                        //End V602
                //Start major version 3
                    // The value is copied first and then tested on dest. "UserSelect" becomes
                    // "OnWithUserAuthentication" when IsNeedTrack is True and "None" otherwise.
                    // Every other track type passes through unchanged.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // Testing dest gives the same result as testing source, because the value was
                    // just copied. Example: IsNeedTrack false with "UserSelect" stores "None".
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        if (IsNeedTrack)
                        {
                            // This is the only place IsNeedTrack is read. The flag has no effect
                            // on any other field.
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }
                //End V3

                    // Password and OverWritePassword are copied as stored, with no transformation.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // PublicUserSetting is filled independently of AuthType and TrackMode, so the
                    // public user is copied even when the mappings above changed other values.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType is copied as stored and is not passed through the
                    // "UserSelect" mapping applied to TrackMode above.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    //Start V602
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // The string-based block further down does not touch TotalPrint, so both
                        // its values survive exactly as copied here.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    //End V602
                    //Start V602
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        // Only IsLimitOn and Limit survive from the BwPrint group. IsPrint is
                        // replaced later by the colour and mono block.
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    //End V602
                    //Start V602
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        // ColorPrint is handled like BwPrint. The limit values survive, but
                        // IsPrint is recalculated below.
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    //End V602
                    //Start V602
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                    //End V602
                    //Start V602
                        // As in the server setting, Print, Scan, PrintSend, Copy and FaxSend are
                        // overwritten below from the string fields. Only Box, AddressManualInput
                        // and ScanToUsb keep the values copied here.
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        // AddressManualInput, like Box and ScanToUsb, has no string counterpart in
                        // this method, so the copied boolean is final.
                        dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

                        //****************************************************************************************
                        //Modify start 2012.10.22 MFS-002-113 [#276] Fix Get function prohibited value from v41 can't set to Unity#1007
                        //****************************************************************************************

                            //印刷
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // This block reads the public user's own string fields, not the
                                // server setting's. The two FunctionLimit groups can therefore end
                                // up with different values.
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            //ダイレクトプライント
                            if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            //コピー
                            if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            //スキャン
                            if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
                            }
                            //FAX送信
                            if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
                            }

                            //カラー印刷可否
                            //モノクロ印刷可否
                            if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All" ||  source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All" ||  source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
                            {
                                // ColorPrint.IsPrint and BwPrint.IsPrint are always replaced in
                                // this block, so the source's own IsPrint values copied above
                                // never reach dest. The branches are tested in order: any "All"
                                // first, then any "BlackOnly".
                                dest.PublicUserSetting.ColorPrint.IsPrint = true;
                                // Example: EnablePrint2 "Off" and EnablePrintSend2 "All" take this
                                // branch, so both flags are True. Copy is not consulted once any
                                // one of the three fields is "All".
                                dest.PublicUserSetting.BwPrint.IsPrint = true;
                            }
                            else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly" ||  source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly" ||  source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
                            {
                                // This branch assigns the same values as the "All" branch. A
                                // "BlackOnly" field thus gives the same flags as "All".
                                dest.PublicUserSetting.ColorPrint.IsPrint = true;
                                dest.PublicUserSetting.BwPrint.IsPrint = true;
                            }
                            else
                            {
                                // Reached when none of the print, print-send or copy fields is
                                // "All" or "BlackOnly". Examples are all three "Off", or all three
                                // null. Colour printing is then left True and black-and-white
                                // printing False.
                                dest.PublicUserSetting.ColorPrint.IsPrint = true;
                                dest.PublicUserSetting.BwPrint.IsPrint = false;
                            }

                            //カラー送信可否
                            if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" &&  source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                // Sending is disabled only when both EnableScan2 and
                                // EnableFaxSend2 are exactly "Off". For example, Scan "Off" with
                                // FaxSend "On" gives True. This replaces the IsSend value copied
                                // from the source above.
                                dest.PublicUserSetting.ColorSend.IsSend = false;
                            }
                            else
                            {
                                // Example: EnableScan2 "Off" with EnableFaxSend2 null stores True,
                                // because null is not equal to "Off".
                                dest.PublicUserSetting.ColorSend.IsSend = true;
                            }


                        //****************************************************************************************
                        //Modify end 2012.10.22 MFS-002-113 [#276]
                        //****************************************************************************************

                    //End V602

            return dest;
        }

        /// <summary>
        /// CActiveDirectoryDomainInfo
        /// </summary>
        /// <param name="source">CActiveDirectoryDomainInfo</param>
        /// <returns>CActiveDirectoryDomainInfo</returns>
        /// <remarks></remarks>
        public static CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new object is created for each entry. Index is copied as-is, not renumbered.
            CActiveDirectoryDomainInfo tempList = new CActiveDirectoryDomainInfo();
            tempList.Index = source.Index;
            // Entry and the domain name are copied without trimming or checking. Duplicate or
            // empty entries pass through into the V345 list in source order.
            tempList.Entry = source.Entry;
            tempList.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return tempList;
        }

    }
}
