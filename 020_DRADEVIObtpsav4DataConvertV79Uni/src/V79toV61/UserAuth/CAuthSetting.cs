/*
 * Converts a user-authentication setting from the DataObjectV79 model into the DataObjectV61
 * model, field by field. ConvertItem writes into the given or a new destination and rewrites two
 * values: the DeviceAndExtServer auth type and the UserSelect track type. It turns the string
 * settings for five server functions into booleans and calls ConvertList once for each Active
 * Directory domain entry. Nested objects on dest, such as CommonMode, AuthMode with its
 * ServerSetting and FunctionLimit, TrackMode and PublicUserSetting with its limit objects, are
 * written through but never created here, so they must be non-null on dest, a freshly constructed
 * one included.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV61.UserAuth
{
/// <summary>
/// Holds only static methods and no fields; ConvertItem is the entry point and ConvertList builds
/// each domain entry for it.
/// </summary>
public class CAuthSetting
{
    /// <summary>
    /// Copies a V74 authentication setting into a V61 one and returns the same object it writes
    /// into. Source and all of its nested settings and lists are read without null checks.
    /// IsNeedTrack only matters when the track type is UserSelect.
    /// </summary>
    public static DataObjectV61.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV61.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {
        // Used only as the counter of the domain-list loop further down.
        int index = 0;

        // An existing dest is updated in place, so any field not assigned below keeps its earlier
        // value.
        if ((dest == null)) { dest = new DataObjectV61.Device.UserAuth.CAuthSetting(); }
                // CommonMode values are copied as they are, with no mapping between the two
                // models.
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;


                //Redmine#47183 BEGIN
                //Change when the AUthenticationexistence invalid Device to Extern Server is set in V74V80.
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // These == comparisons are ordinal and case-sensitive, so only the exact
                    // spelling DeviceAndExtServer is rewritten; for example deviceandextserver
                    // falls to the last branch and is copied unchanged.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                {
                    // The external-server part is dropped and only device authentication is kept.
                    // DeviceAndServer and every other value pass through unchanged.
                    dest.AuthMode.AuthType = "Device";
                }
                else
                {
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                //Redmine#47183 End

                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                // The remaining AuthMode values are copied unchanged, whatever AuthType became
                // above.
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    // Server settings are copied even when the auth type does not name a server,
                    // for example Device, so dest always carries the source's server values.
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // Always a fresh list, so entries already in dest are discarded. An empty
                    // source list gives an empty list.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // The bound Count - 1 with <= visits indexes 0 through Count - 1; for example
                    // Count 3 gives 0, 1, 2, and Count 0 gives a bound of -1, so the body never
                    // runs.
                    for (index = 0; index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index++)
                    {
                        // Entries are added in source order, each as a new object from
                        // ConvertList, so dest shares no entry objects with source; a null entry
                        // makes ConvertList throw on its first read.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
                    }

                        // The values written here for Print, Scan, PrintSend, Copy and FaxSend are
                        // overwritten below from the string settings. Only the flags from
                        // IsEnableBox onward keep the value copied here.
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
                        // The flags from IsEnableBox down to here have no string counterpart in
                        // this method, so this copy is their final value.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                        //FunctionLimit V74->V61
                            // Only the exact value "Off" disables. Any other value, including
                            // Nothing or an empty string, enables.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // For example EnablePrint2 = "Off" gives False here, while "All"
                                // gives True, so any finer string setting collapses to a plain
                                // on/off.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }

                            // Print send follows the same Off-only rule; each of these five checks
                            // writes a different flag, so their order does not matter.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }

                            // Copy uses the same rule, replacing the IsEnableCopy value copied
                            // above.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }

                            // Scan uses the same rule, replacing the IsEnableScan value copied
                            // above.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }

                            // Fax send is the last of the five; after this check no server
                            // function flag is written again.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }




                // UserSelect is never written to dest. It is replaced by a fixed choice taken from
                // IsNeedTrack, and every other track type is copied unchanged.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                //IsNeedTrack(true:OnWithUserAuthentication), (false:None)
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    // IsNeedTrack is read only here, so with any other track type its value has no
                    // effect.
                    if ((IsNeedTrack))
                    {
                        // For example UserSelect with IsNeedTrack True gives
                        // OnWithUserAuthentication.
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        // UserSelect with IsNeedTrack False gives None.
                        dest.TrackMode.TrackType = "None";
                    }
                }

                // Public user fields are copied one to one, with none of the string rewriting
                // applied to the auth and track types.
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                // TargetTrackType is copied as is, so a UserSelect value here is not replaced the
                // way TrackMode.TrackType is above.
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;


                //Authentication Limit
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    // Each limit object is written field by field rather than replaced, so any of
                    // its fields not listed keeps dest's earlier value.
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                    // Black-and-white and colour print limits are copied unchanged; this method
                    // applies no monochrome reduction.
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    // Only IsSend is copied for ColorSend.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                //function limit
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    // Unlike the server function limit above, these public-user Enable values are
                    // copied directly, with no Off check or conversion.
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
                    // Last field copied; any other PublicUserSetting member on dest keeps its
                    // earlier value.
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;




        // When dest came in as Nothing, the new object is both returned and left in the caller's
        // variable through ref.
        return dest;
    }

    /// <summary>
    /// Builds a new V61 domain entry from one V74 entry. Source must not be Nothing.
    /// </summary>
    public static DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // A new object is created on every call, so no domain entry is reused or shared between
        // lists.
        DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            // Index is copied as a value; the entry's position in the destination list comes from
            // the loop order in ConvertItem, not from Index.
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

        return dest;
    }

}
}
