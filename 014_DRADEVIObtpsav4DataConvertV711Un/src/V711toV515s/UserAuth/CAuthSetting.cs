
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV515s.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using V515s = DRADEVIO.bt.psa.v4.DataObjectV515s;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711;

/// <summary>
/// Converts authentication and account tracking settings from V711 to V515s, folding values that
/// V515s lacks into ones it has.
/// </summary>
public class CAuthSetting
{

    /// <summary>
    /// dest is ByRef and is created when Nothing. IsNeedTrack matters only when the source track
    /// type is "UserSelect".
    /// </summary>
    public static V515s.Device.UserAuth.CAuthSetting ConvertItem(V711.Device.UserAuth.CAuthSetting source, ref V515s.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {
        if (dest == null)
        {
            dest = new V515s.Device.UserAuth.CAuthSetting();
        }

            //********** Common mode **********
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                //Depends AuthType
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // The combined mode becomes the source's default type. For example,
                    // "DeviceAndServer" with DefaultAuthType "Server" gives "Server".
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                {
                    // "DeviceAndExtServer" always becomes "Device", whatever the default type is.
                    dest.AuthMode.AuthType = "Device";
                }
                else
                {
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                //********** Server setting of Auth mode**********
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // A new list replaces the one in dest. Index and order of the source entries
                    // are kept.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new V515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    for (int index = 0; index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index++)
                    {
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
                    }

                    //********** Function Limit**********
                        // Print, Scan, PrintSend, Copy and FaxSend copied here are overwritten
                        // below from the *2 values. So the block below must stay after this one.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;



                        // Only "Off" turns a function off. Any other value, such as "BlackOnly",
                        // turns it on.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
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







            //********** Track Mode **********
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                // "UserSelect" resolves from the bulk option. True gives
                // "OnWithUserAuthentication", False gives "None". Other types pass through
                // unchanged.
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    if (IsNeedTrack == true)
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        dest.TrackMode.TrackType = "None";
                    }
                }


            //********** PublicUserSetting **********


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

                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                    // BwPrint.IsPrint and ColorPrint.IsPrint copied here are always overwritten
                    // below by the three-level print rule.
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                    // IsSend is always overwritten below from EnableScan2 and EnableFaxSend2.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;


                    dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

                    // Same "Off" rule as for the server function limits. This must run before the
                    // page-count mapping below, which reads the same *2 values.
                    if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                    }

                    if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off")
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
                    }

                    if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off")
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
                    }

                    if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off")
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
                    }

                    if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
                    }


                    //Function Limit Print render to Old Version (Through SGD).
                    //3 Enable number of pages with black and white copy and print out (B&W Copy and Prints)
                    //    3.1 Disable number of pages with black and white copy and print out
                    //    3.2 Enable number of pages with black and white copy and print out (Print of a full color is disabled)
                    //    3.3 Enable number of pages with black and white copy and print out (All are disabled)
                    //3 Enable number of pages with color copy and print out (Color and Fax(PC) Copies and Prints)
                    //    3.1 Disable number of pages with color copy and print out
                    //    3.2 Enable number of pages with color copy and print out (Print of a full color is disabled)
                    //    3.3 Enable number of pages with color copy and print out (All are disabled)
                    if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
                    {
                        //format to "3.1 Disable number of pages with black and white copy and print out"
                        dest.PublicUserSetting.ColorPrint.IsPrint = true;
                        dest.PublicUserSetting.BwPrint.IsPrint = true;
                    // Checked only after no "All" was found, so "All" on any one function outranks
                    // "BlackOnly" on another. For example, Print "BlackOnly" with Copy "All" keeps
                    // color on.
                    }
                    else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
                    {
                        //format to "3.2 Enable number of pages with black and white copy and print out (Print of a full color is disabled)"
                        dest.PublicUserSetting.ColorPrint.IsPrint = false;
                        dest.PublicUserSetting.BwPrint.IsPrint = true;
                    }
                    else
                    {
                        //format to "3.3 Enable number of pages with black and white copy and print out (All are disabled)"
                        dest.PublicUserSetting.ColorPrint.IsPrint = false;
                        // Reached when none of the three values is "All" or "BlackOnly", for
                        // example all "Off". Any other value also lands here.
                        dest.PublicUserSetting.BwPrint.IsPrint = false;
                    }

                    //Function Limit Send Render to Old Version (Through SGD).
                    //3 Disable number of pages with color scanning and color FAX send
                    //    3.1 Enable number of pages with color scanning and color FAX send (Color Scanning and FAX Send are disabled)
                    //    3.2 Disable number of pages with color scanning and color FAX send (Color Scanning and FAX Send aren't disabled)
                    if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" && source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                    {
                        // Color send stays on unless both scan and fax send are "Off". For
                        // example, Scan "Off" with FaxSend "All" gives IsSend True.
                        dest.PublicUserSetting.ColorSend.IsSend = false;
                    }
                    else
                    {
                        dest.PublicUserSetting.ColorSend.IsSend = true;
                    }




        // The returned object is the same one now held in dest.
        return dest;
    }

    /// <summary>
    /// Copies one Active Directory domain entry into a new V515s object. Index is kept so the
    /// numbering of entries is preserved.
    /// </summary>
    public static V515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(V711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        V515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo V515sObj = new V515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            V515sObj.Index = source.Index;
            V515sObj.Entry = source.Entry;
            V515sObj.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
        return V515sObj;
    }
}
}
