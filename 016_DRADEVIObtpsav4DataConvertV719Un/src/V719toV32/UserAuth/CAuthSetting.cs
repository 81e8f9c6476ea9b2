// Written from the V79toV32 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.UserAuth
{
    using System;
    using DRADEVIO.bt.psa.v3;
    using DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32;
    using static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;
    using static DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine;

/// <summary>
/// Static converters that turn a V7.19 authentication setting and its Active Directory domain
/// entries into the V32 form. ConvertItem fills the nested objects of dest (CommonMode, AuthMode
/// with its ServerSetting, TrackMode and PublicUserSetting) in place and calls ConvertList once for
/// each domain entry.
/// </summary>
public class CAuthSetting
{

    /// <summary>
    /// Builds the V32 authentication setting from a V74 one. When dest is Nothing, a new object is
    /// created and also handed back through the ByRef argument. IsNeedTrack only decides how a
    /// "UserSelect" track type is mapped. source and all its sub-objects must not be Nothing.
    /// </summary>
    public static DataObjectV32.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV719.Device.UserAuth.CAuthSetting source, ref DataObjectV32.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {

        // Loop counter used only by the domain list copy below.
        int intIndex = 0;

        // A dest that is passed in is reused, so any property this method does not assign keeps
        // the value it already held.
        if ((dest == null))
        {
            dest = new DataObjectV32.Device.UserAuth.CAuthSetting();
        }


            //Common Mode
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                // The nested objects of dest are written into and never replaced here, so each of
                // them must already exist on dest.
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            //Auth Mode

                // The older format gets a plain type here. "DeviceAndServer" becomes whatever
                // DefaultAuthType holds, "DeviceAndExtServer" becomes "Device", and any other
                // value is copied unchanged.
                if ((source.AuthMode.AuthType == "DeviceAndServer"))
                {
                    // DefaultAuthType is copied without any check. For example, AuthType
                    // "DeviceAndServer" with DefaultAuthType "Device" gives "Device" in dest.
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else if ((source.AuthMode.AuthType == "DeviceAndExtServer"))
                {
                    // A fixed literal is used here, and DefaultAuthType plays no part in this
                    // branch.
                    dest.AuthMode.AuthType = "Device";
                }
                else
                {
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }


                // These four flags are copied unchanged, whichever AuthType branch was taken
                // above.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                //Server Setting
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    // The server fields are copied as they are, with no mapping and whatever
                    // ServerType is set.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                    // The domain list is always rebuilt, so any domains already in dest are
                    // dropped. The source list must not be Nothing, or Count fails.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

                    // Because the bound is Count - 1 with <=, an empty source list never enters
                    // the loop and leaves dest with an empty list. Three entries give the indexes
                    // 0, 1 and 2.
                    for (intIndex = 0; intIndex <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intIndex++)
                    {
                        // Each entry goes through ConvertList, which builds a new V32 object, and
                        // the entries keep the source order.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intIndex]));
                    }


                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;


                            // These string settings override the flags copied just above. Only
                            // exactly "Off" gives False. Any other value, including an empty
                            // string or Nothing, gives True. Box and scan-to-USB keep their copied
                            // values.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // Only "Off" is tested here, so "BlackOnly" or "All" both give
                                // True. For example, EnablePrint2 = "BlackOnly" makes
                                // IsEnablePrint True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }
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
                            // Scan is set from EnableScan2 alone, and fax send has its own check
                            // just below.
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


            //Track Mode
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

                //Convert UserSelect to None or OnWithUserAuthentication
                if ((dest.TrackMode.TrackType == "UserSelect"))
                {

                    // The test reads dest after the copy above, so it sees the source value. The
                    // == comparison is exact and case-sensitive, so "userselect" would be copied
                    // unchanged.
                    if ((IsNeedTrack == true))
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        dest.TrackMode.TrackType = "None";
                    }

                }

            //Public User Setting
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                // The public user identity fields, including Password and OverWritePassword, are
                // copied unchanged.
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

                    // The TotalPrint limit is not touched by the function-limit rules further
                    // down, so these copied values are final.
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                //BWPrint
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    // IsLimitOn and Limit stay as copied. IsPrint copied here is replaced further
                    // down by the All/BlackOnly rule.
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                //Color Print
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    // The same applies to colour: only IsPrint is replaced later, while IsLimitOn
                    // and Limit stay as copied.
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                //Color Send
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                //Function Limit
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                    // IsEnableBox and IsEnableScanToUsb have no string counterpart in this method,
                    // so these two copied values are final.
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

                //Function Limit
                    // The same rule as the server function limit applies: only "Off" disables.
                    // These results replace the values copied just above.
                    if ((source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off"))
                    {
                        // For example, EnablePrint2 = "BlackOnly" gives IsEnablePrint True here.
                        // When none of the three fields is "All", it also leads to BwPrint.IsPrint
                        // True and ColorPrint.IsPrint False below.
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                    }

                    if ((source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off"))
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
                    }

                    if ((source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off"))
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
                    }

                    if ((source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off"))
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
                    }

                    // Fax send is decided here on its own, and it is used again together with scan
                    // in the colour-send rule at the end.
                    if ((source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off"))
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
                    }

                    // "All" in any of print, print-send or copy wins over "BlackOnly" in another.
                    // For example, EnablePrint2 = "BlackOnly" with EnableCopy2 = "All" turns both
                    // colour and black-and-white printing on. The IsPrint values copied earlier
                    // are always replaced here.
                    if ((source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All") || (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All") || (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All"))
                    {
                        // Reached as soon as one of the three fields is exactly "All", whatever
                        // the other two hold.
                        dest.PublicUserSetting.ColorPrint.IsPrint = true;
                        dest.PublicUserSetting.BwPrint.IsPrint = true;
                    }
                    else if ((source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly") || (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly") || (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly"))
                    {
                        // Reached only when none of the three fields is "All" and at least one is
                        // "BlackOnly".
                        dest.PublicUserSetting.ColorPrint.IsPrint = false;
                        dest.PublicUserSetting.BwPrint.IsPrint = true;
                    }
                    else
                    {
                        // Reached when none of the three fields is "All" or "BlackOnly". For
                        // example, if all three are Nothing, the IsEnable flags set above stay
                        // True while both IsPrint flags become False.
                        dest.PublicUserSetting.ColorPrint.IsPrint = false;
                        dest.PublicUserSetting.BwPrint.IsPrint = false;
                    }

                    // Colour sending stays allowed unless both scan and fax send are "Off".
                    if ((source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off") && (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off"))
                    {
                        // Both fields must be exactly "Off". For example, EnableScan2 = "Off" with
                        // EnableFaxSend2 = "BlackOnly" still gives IsSend True.
                        dest.PublicUserSetting.ColorSend.IsSend = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.ColorSend.IsSend = true;
                    }

        // The returned object is the same reference now held in the ByRef dest argument, so a
        // caller can use either one.
        return dest;

    }


    /// <summary>
    /// Copies one Active Directory domain entry into a new V32 object on every call.
    /// </summary>
    public static DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {

        // There is no dest parameter, so no existing object is reused.
        DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ADDomainInfo = new DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

        // Index, Entry and the domain name are copied as they are, and the index is not
        // renumbered.
        ADDomainInfo.Index = source.Index;
        ADDomainInfo.Entry = source.Entry;
        ADDomainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

        return ADDomainInfo;

    }

}
}
