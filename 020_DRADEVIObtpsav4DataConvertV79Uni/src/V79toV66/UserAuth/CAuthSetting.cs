


/*
 * Converts the V79 device authentication setting into the V66 one, writing into a destination the
 * caller supplies or one created here. ConvertItem copies common mode, authentication mode, server
 * setting, track mode and public-user settings field by field. It adapts values the V66 model
 * holds differently: one auth type becomes "Device", server function-limit booleans come from the
 * string limits, and the track type depends on IsNeedTrack. Active Directory domain entries are
 * copied one by one through ConvertList into a newly built list.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66.UserAuth
{
    using System.Collections.Generic;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth;

public class CAuthSetting
{

    /// <summary>
    /// Fills dest from source and returns it. When dest is null a new object is created and, since
    /// dest is passed by ref, also handed back through the argument. Any V66 field not assigned
    /// here keeps its previous value, so converting into a reused dest mixes old and new values in
    /// those fields. Neither source nor its nested parts are null-checked.
    /// </summary>
    public static DataObjectV66.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV66.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {

        int i = 0;
        if (dest == null)
        {
            dest = new DataObjectV66.Device.UserAuth.CAuthSetting();
        }

        // Sub-objects of dest are filled in place and never created here, so they must already
        // exist.
            //#6647 Convert From V74 To V66 BEGIN
            //REASON: Modify  value returned is not as expected
            //#6647 BEGIN
                // Only these three fields are written. Anything else already in dest.CommonMode
                // stays as it was.
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn; //No authentication print 20121024
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
            //#6647 END
            //#6647 Convert From V74 To V66 END

                if ((source.AuthMode.AuthType == "DeviceAndServer"))
                {

                    dest.AuthMode.AuthType = source.AuthMode.AuthType;

                }
                else if ((source.AuthMode.AuthType == "DeviceAndExtServer"))
                {

                    // Only "DeviceAndExtServer" is rewritten, to "Device". "DeviceAndServer" and
                    // every other value, including null, are copied unchanged by the other two
                    // branches.
                    dest.AuthMode.AuthType = "Device";

                }
                else
                {

                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }

                // These switches and the server fields below are copied no matter which auth type
                // was chosen above.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;

                    //2012.03.20 Added for #6661
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;

                    //2012.06.29 Added for task3336 BEGIN
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // The list is replaced with a new empty one before filling, so entries from an
                    // earlier conversion into the same dest do not remain.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

                    // Active Directory Domain Info List
                    int iActiveDirectoryDomainInfoListCount = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                    // Source order is kept. An empty source list gives a bound of -1, so nothing
                    // is added.
                    for (i = 0; i <= iActiveDirectoryDomainInfoListCount; i++)
                    {
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                    }
                    //2012.06.29 Added for task3336 END

                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        // The print, print-send, copy, scan and fax-send booleans copied here are
                        // overwritten further down from the string limits, so only those later
                        // values reach dest. The box, address, USB, device, mobile, browser and
                        // file flags keep their copied values.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;

                        //2012.02.09 Added for User Authentication
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;


                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                            if ("Off".Equals(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2))
                            {
                                // Each string limit becomes a boolean: exactly "Off" gives false,
                                // and anything else, including null, gives true. Example:
                                // EnableCopy2 "Off" with IsEnableCopy true in source leaves
                                // IsEnableCopy false in dest.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }

                            if ("Off".Equals(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }

                            if ("Off".Equals(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }

                            if ("Off".Equals(source.AuthMode.ServerSetting.FunctionLimit.EnableScan2))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }

                            if ("Off".Equals(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }

            //#6647 Convert From V74 To V66 BEGIN
            //REASON: Modify The value of TrackType can't be convert.
            //#6647 BEGIN
                // "UserSelect" becomes "OnWithUserAuthentication" when IsNeedTrack is set,
                // otherwise "None". All other track types are copied unchanged.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                if ((dest.TrackMode.TrackType == "UserSelect"))
                {
                    // IsNeedTrack is read nowhere else in this method, so it matters only when the
                    // source track type is exactly "UserSelect".
                    if ((IsNeedTrack))
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        dest.TrackMode.TrackType = "None";
                    }


                }
            //#6647 END
            //#6647 Convert From V74 To V66 END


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
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                    // Unlike the server function limit above, the public-user EnablePrint,
                    // EnableScan, EnablePrintSend, EnableCopy and EnableFaxSend values are copied
                    // as they are, with no derivation from other fields.
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;

                    //2012.02.14 Added for User Authentication
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

                    dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;
        // Returns the same object that dest now refers to.
        return dest;
    }

    //Convert the CActiveDirectoryDomain Info
    public static DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // Always returns a new V66 item holding the source's Index, Entry and domain name. A null
        // source item fails on the first read.
        DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo item = new DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
        item.Index = source.Index;
        item.Entry = source.Entry;
        item.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
        return item;
    }


}
}
