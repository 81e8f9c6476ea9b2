/*
 * Converts a V60 authentication-settings object into a V79 one by copying each section in turn:
 * common mode, auth mode with its server setting and domain list, track mode, and public user
 * settings. Most fields are copied one to one. The exceptions are that a DeviceAndServer auth type
 * is replaced by the source's default type, the five string-valued server function limits
 * overwrite their boolean counterparts, and a UserSelect track type is resolved with IsNeedTrack.
 * ConvertList supplies one new V79 domain entry per source entry. The result is written through
 * the ref dest and also returned.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V60toV79.UserAuth
{
public class CAuthSetting
{

    //################################################################################
    //# Name       : ConvertItem()
    //# Contents   : AuthSetting converter
    //# Date       : 2010/04/22
    //# Update     :
    //################################################################################
    public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {
        // Loop index for the Active Directory domain list.
        int I = 0;
        // DataDatatoV79 passes Nothing as dest, so a fresh setting is created there. Every source
        // sub-object read below must be non-null. The matching dest sub-objects must already
        // exist, because only their fields are assigned.
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting(); }
#region CommonMode
                // The limit action and the no-auth print and pull-scan flags are copied unchanged;
                // source and dest CommonMode must be non-null.
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
#endregion

#region AuthMode
                // V79 takes a single auth type, so a DeviceAndServer source uses its
                // DefaultAuthType string instead. Any other AuthType, including null, is copied as
                // is. The comparison is exact and case-sensitive.
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                }
                else
                {
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                // The list, assigned-user, public-user and box-admin flags are copied unchanged,
                // whichever way AuthType was resolved.
                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    // Server connection settings are copied unchanged;
                    // source.AuthMode.ServerSetting and its dest counterpart must be non-null.
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                    // A new list is always built, so a reused dest keeps no earlier domains.
                    // Entries are added in source order, and an empty source list leaves the new
                    // list empty.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

                    for (I = 0; I <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; I++)
                    {
                        // ConvertList returns a fresh entry for each source item, carrying over
                        // Index, Entry and ActiveDirectoryDomain.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[I]));
                    }


                        //V50からの機能到着のため、ボックス、USBへのスキャン設定のフラグを追加
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        // The boolean copies for print, scan, print send, copy and fax send are
                        // provisional, because the string checks below overwrite all five. The
                        // other flags, such as box, USB scan, web browser and file upload or
                        // download, keep their copied values.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb; //V60
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice; //V60
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint; //V60
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead; //V61 会計プラグイン制限
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser; //V61 ウェブブラウザー制限
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload; //V61 ウェブブラウザー制限
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload; //V61 ウェブブラウザー制限
                        //V60で追加された「有効（要パスワード）」機能制限設定値は各々の機能を有効扱いとする
                        DataObjectV60.Device.UserAuth.Parameter.CFunctionLimit from = source.AuthMode.ServerSetting.FunctionLimit;
                        // Only the exact string "Off" disables a function; any other value,
                        // including null, enables it. Example: an EnablePrint2 of "Off" sets
                        // IsEnablePrint to false even when the source IsEnablePrint was true.
                        if (from.EnablePrint2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                        }
                        if (from.EnablePrintSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                        }
                        if (from.EnableCopy2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                        }
                        // Scan and fax send follow the same rule. Because these assignments come
                        // after the boolean copies, moving them earlier would let the source
                        // booleans win.
                        if (from.EnableScan2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                        }
                        if (from.EnableFaxSend2 == "Off")
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                        }

#endregion

#region TrackMode
                // The source track type is copied first and then adjusted in place, so only a
                // UserSelect value is rewritten.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                //2023.03.15 User設定から引き上げる場合追跡はユーザー選択としているので引き上げ設定がある場合は追跡On
                //もともと追跡ONならユーザー選択なし、もともと追跡OFFならなしにする
                if (dest.TrackMode.TrackType == "UserSelect") //(User設定に同期有なし) User Select
                {
                    // Example: UserSelect becomes OnWithUserAuthentication when IsNeedTrack is
                    // true and None when it is false; any other source value is kept.
                    if (IsNeedTrack)
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        dest.TrackMode.TrackType = "None";
                    }
                }
#endregion

#region PublicUserSetting
                // Public user fields are copied one to one with no flag mapping; the dest
                // PublicUserSetting and each of its sub-objects must already exist.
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
                    // The public user's function limits come from the same-named source fields,
                    // without the "Off" string rule that was applied to the server setting above.
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb; //V60
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice; //V60
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint; //V60
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead; //V61 会計プラグイン制限
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser; //V61 ウェブブラウザー制限
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload; //V61 機能拡張：File Utility連動
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload; //V61 機能拡張：File Utility連動
#endregion
        // The same object is stored in dest and returned, so callers may use either.
        return dest;

    }
    //################################################################################
    //# Name       : ConvertList()
    //# Contents   : CActiveDirectoryDomainInfo collection converter
    //#            : <CActiveDirectoryDomainInfoCollection>
    //#            :     <sourceList>Source data.</sourceList>
    //#            :     <objectList>Destinate data</objectList>
    //# Date       : 2010/05/31
    //# Update     :
    //################################################################################
    public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {

        // Always builds a new object; source must be non-null, and only these three fields are
        // carried over.
        return new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };
    }
}
}
