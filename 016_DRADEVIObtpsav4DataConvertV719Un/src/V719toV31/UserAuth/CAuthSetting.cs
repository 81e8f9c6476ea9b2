// Written from the V79toV31 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31.UserAuth
{
using V3 = DRADEVIO.bt.psa.v3;
/// <summary>
/// Static converter from the V7.19 user authentication settings to the V3.1 form. ConvertItem
/// copies CommonMode, AuthMode (with its server setting), TrackMode and PublicUserSetting in that
/// order, and calls ConvertList once for each Active Directory domain entry.
/// </summary>
public class CAuthSetting
{
    /// <summary>
    /// Same in-place pattern as the other converters: dest is created when Nothing and returned.
    /// IsNeedTrack only matters when the track type is "UserSelect".
    /// </summary>
    public static V3.DataObjectV31.Device.UserAuth.CAuthSetting ConvertItem(v4.DataObjectV719.Device.UserAuth.CAuthSetting source, ref V3.DataObjectV31.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {
        // The loop over the domain list is the only user of count.
        int count = 0;
        // When the caller passes an existing dest, it is updated in place rather than replaced,
        // and any V3.1 field this method does not assign keeps the value dest already held.
        if (dest == null)
        {
            dest = new V3.DataObjectV31.Device.UserAuth.CAuthSetting();
        }
                // Nested objects such as CommonMode, AuthMode, TrackMode and PublicUserSetting are
                // written through, not created. Each must already be non-null on both source and
                // dest, or the first access to it throws a NullReferenceException.
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                // The two combined modes are collapsed to a single mode. "DeviceAndServer" takes
                // the source's DefaultAuthType, and "DeviceAndExtServer" becomes "Device". Any
                // other value passes through unchanged.
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // The string comparisons above are exact and case-sensitive, so
                    // "deviceandserver" falls through to the plain copy. If DefaultAuthType is
                    // null, null is written as the V3.1 AuthType.
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                {
                    // The collapsed value is fixed. It does not depend on DefaultAuthType, unlike
                    // the DeviceAndServer case.
                    dest.AuthMode.AuthType = "Device";
                }
                else
                {
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                // The rest of AuthMode is copied field by field with no change of value.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                    // The server connection fields are copied as they are, so any domain, tree or
                    // context string reaches V3.1 unchanged.
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // The domain list is always rebuilt from scratch. The source list must not be
                    // Nothing.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new V3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // The bound is Count - 1 inclusive. For example, Count 3 visits indices 0, 1
                    // and 2. Count 0 gives a bound of -1, so the loop does not run and dest keeps
                    // the new empty list.
                    for (count = 0; count <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; count++)
                    {
                        // Entries are added in source order, and each one is a new V3.1 object
                        // built by ConvertList.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[count]));
                    }
                        // These boolean copies run first and are then overwritten by the
                        // string-based checks below. The order matters only for IsEnableBox, which
                        // has no string override.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                    // These string fields overwrite the boolean copies just made for Print,
                    // PrintSend, Copy, Scan and FaxSend. Only IsEnableBox keeps its boolean value.
                        // Only the exact value "Off" gives False. "All", "BlackOnly", an empty
                        // string or Nothing all give True.
                        if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // The test is an exact ordinal match. "off", " Off" or "OFF" all give
                            // true here, just as "All" does.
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

                // TrackType is copied to dest first, and the UserSelect test is then made on
                // dest's copy, which at this point holds the same value as the source.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                // "UserSelect" is resolved at conversion time: IsNeedTrack True gives
                // "OnWithUserAuthentication", False gives "None". Other track types are copied as
                // they are.
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    // IsNeedTrack is used only here, so it has no effect when the source track
                    // type is anything other than "UserSelect".
                    if (IsNeedTrack)
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        dest.TrackMode.TrackType = "None";
                    }
                }
                // The public user's identity and credential fields, Password included, are copied
                // without any change of value. OverWritePassword travels alongside them as its own
                // field.
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    // Of the print counters, only Limit and IsLimitOn keep the values copied here.
                    // The IsPrint flags are replaced further down.
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                    // The same pattern as the server FunctionLimit: six boolean copies, of which
                    // all but IsEnableBox are then overwritten from the string fields.
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                // Same string override as for the server setting. The IsPrint and IsSend values
                // copied above are also replaced below, while Limit and IsLimitOn keep their
                // copied values.
                    // Convert from On/Off to True/False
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
                    // "All" on any of Print, PrintSend or Copy beats "BlackOnly" on another. For
                    // example, Print "BlackOnly" with Copy "All" turns on both colour and black
                    // and white printing.
                    if (((source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All") || (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All") || (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")))
                    {
                        // Example: Print "BlackOnly", PrintSend "Off", Copy "All" lands here,
                        // giving colour and black and white printing both true.
                        dest.PublicUserSetting.ColorPrint.IsPrint = true;
                        dest.PublicUserSetting.BwPrint.IsPrint = true;
                    }
                    else
                    {
                        // This branch is reached only when none of the three strings is "All". Any
                        // one of them being exactly "BlackOnly" is then enough.
                        if (((source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly") || (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly") || (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")))
                        {
                            // don't care about public user setting
                            dest.PublicUserSetting.ColorPrint.IsPrint = false;
                            // Example: Print "BlackOnly", PrintSend "Off", Copy null gives
                            // ColorPrint false and BwPrint true.
                            dest.PublicUserSetting.BwPrint.IsPrint = true;
                        }
                        else
                        {
                            // don't care about public user setting
                            dest.PublicUserSetting.ColorPrint.IsPrint = false;
                            // This covers every remaining case, such as all three set to "Off" or
                            // all three null. Three nulls give IsEnablePrint true above but both
                            // IsPrint flags false here.
                            dest.PublicUserSetting.BwPrint.IsPrint = false;
                        }
                    }
                    // Scan, Send
                    if (((source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off") && (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")))
                    {
                        // don't care about public user setting
                        dest.PublicUserSetting.ColorSend.IsSend = false;
                    }
                    else
                    {
                        // don't care about public user setting
                        dest.PublicUserSetting.ColorSend.IsSend = true;
                    }
        // ColorSend.IsSend, set just above, ends up false only when Scan and FaxSend are both
        // exactly "Off". For example, Scan "Off" with FaxSend null gives true. dest is both
        // assigned through ref and returned, so the caller can use either one.
        return dest;
    }


    /// <summary>
    /// Copies one domain entry, keeping its Index so its position from the source is preserved.
    /// </summary>
    public static V3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // A new V3.1 object is built on every call, so the dest list holds none of the source's
        // entry instances.
        V3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo Result = new V3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
        // Index, Entry and the domain string are copied unchanged, so each entry's position value
        // and content carry over exactly.
        Result.Index = source.Index;
        Result.Entry = source.Entry;
        Result.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

        return Result;
    }


}
}
