/*
 * Converts a V711 authentication setting into the V64 form by copying it section by section into
 * an existing or new V64 object, which is also returned. ConvertItem goes through common mode,
 * auth mode with its server setting, track mode and public user setting in that order. ConvertList
 * turns each Active Directory domain entry into a new V64 entry. Only the auth type, the server
 * setting's five on/off function flags and the "UserSelect" track type are changed on the way;
 * every other field is copied as it is.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV64.UserAuth
{
/// <summary>
/// 認証設定のクラスの変換を行う
/// </summary>
/// <remarks></remarks>
public class CAuthSetting
{

    /// <summary>
    /// クラスの変換を行う
    /// </summary>
    /// <param name="source"></param>
    /// <param name="dest"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static v4.DataObjectV64.Device.UserAuth.CAuthSetting ConvertItem(v4.DataObjectV711.Device.UserAuth.CAuthSetting source, ref v4.DataObjectV64.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
    {

        //destが空なら新たにインスタンスを生成する
        if (dest == null)
        {
            // dest is ByRef, so a newly created instance also reaches the caller's variable.
            dest = new v4.DataObjectV64.Device.UserAuth.CAuthSetting();
        }

        //Nothing 検索用
            //CommonModeの変換
                // CommonMode, AuthMode, ServerSetting and the other nested objects are filled in
                // place, so dest must already hold them; nothing here creates them. Every source
                // section read here must also be non-null.
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                // The no-auth print and pull-scan flags take the V711 values directly; no value is
                // mapped or checked here.
                dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            //AuthModeの変換

                //====================================================================================================
                //機能一括管理ソフト対応
                if (source.AuthMode.AuthType == "DeviceAndServer")
                {
                    // Here the value is "DeviceAndServer", so this branch gives the same result as
                    // the final Else and keeps the string unchanged.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                {
                    // "DeviceAndExtServer" becomes "Device". Every other type, "DeviceAndServer"
                    // included, is copied unchanged.
                    dest.AuthMode.AuthType = "Device";
                }
                else
                {
                    // Any auth type other than the two named strings reaches this branch,
                    // including Nothing or an empty string, and is copied as is. For example,
                    // "Device" stays "Device".
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                }
                //====================================================================================================

                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                // These user flags are copied after the auth type mapping and do not depend on
                // which branch was taken.
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                //Nothing 検索用
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    // The domain, tree and context strings are assigned as they are, so a Nothing
                    // or empty V711 value gives the same value on V64.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    // The password flag is copied with no link to the auth type chosen above.
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    // The default domain is copied apart from the domain list below; nothing here
                    // checks that it names one of the listed domains.
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                    //リストの総入れ替え
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // The domain list is rebuilt from scratch in source order, so entries already
                    // on dest are discarded. The source list must not be Nothing, since Count is
                    // read.
                    for (int iCnt = 0; iCnt <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; iCnt++)
                    {
                        // ConvertList builds a fresh entry each time, so dest shares no entry
                        // objects with source. For example, a source list of three domains gives
                        // three new entries with the same Index values, in the same order.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[iCnt]));
                    }

                    //FunctionLimit関数へ出す方法もありだが、コードの記述量が縮小するのでここに記述している
                        // The print, print send, copy, scan and fax send flags set here are
                        // overwritten just below from the matching "2" strings. Only the other
                        // flags keep the values copied here.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        // The scan flag set here is one of the five replaced by the EnableScan2
                        // test below.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        // From IsEnableBox onward the copied flags are final; the "Off" tests
                        // below do not touch them.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                        //各々Offであった場合の判定を行う
                            // The inner With now refers to the source, so the destination has to
                            // be named in full. Only the exact string "Off" disables a function;
                            // any other value, including Nothing, enables it.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // The comparison is exact and case-sensitive. "Off" gives False,
                                // while "off", "BlackOnly" or "All" each give True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }

                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                // The V64 flag is only on or off, so a V711 value such as
                                // "BlackOnly" keeps no colour limit and simply becomes True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }

                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                // Copy follows the same rule: False only for the exact string
                                // "Off", True otherwise.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }

                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                // Scan uses the same test on EnableScan2, replacing the
                                // IsEnableScan value copied earlier.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }

                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                // Fax send is the last of the five flags decided from its string
                                // form.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }




            //TrackModeの変換
                // Only "UserSelect" is remapped. With IsNeedTrack it becomes
                // "OnWithUserAuthentication", otherwise "None". Every other track type is copied
                // unchanged.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

                //機能一括管理ソフトでトラック利用ユーザ選択が「利用する」の場合
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    //機能一括管理ソフトで利用設定が「Yes」ならば、「ユーザ認証をトラック利用する」に変換する
                    if (IsNeedTrack == true)
                    {
                        // The test reads dest after the copy above, so it sees the source value.
                        // With IsNeedTrack True, "UserSelect" becomes "OnWithUserAuthentication".
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";

                        //機能一括管理ソフトで利用設定が「No」ならば、「トラックを利用しない」に変換する
                    }
                    else
                    {
                        // With IsNeedTrack False, "UserSelect" becomes "None". IsNeedTrack is not
                        // read for any other track type.
                        dest.TrackMode.TrackType = "None";
                    }
                }

            //PublicUserSettingの変換
                // The public user's password and track fields are copied as stored, without any
                // mapping.
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                // The user type and address are copied as stored, with no mapping between the
                // formats.
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                // The password is copied next to OverWritePassword; nothing here ties one to the
                // other.
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                // TargetTrackType is copied raw and does not go through the "UserSelect" mapping
                // applied to TrackMode above.
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                // The icon ID is copied as stored, with no range check.
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                //TotalPrintSettingの変換
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    // Limit and IsLimitOn are copied separately, so a stored limit is carried over
                    // even when the limit is off.
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                //BwPrintSettingの変換
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    // The black-and-white limit is copied the same way, whatever IsLimitOn holds.
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                //ColorPrintOwnSettingの変換
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    // The colour print setting is also copied field by field with no mapping.
                    // Unlike ConvertTrackSetting in the track conversion, there is no monochrome
                    // downgrade.
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                //ColorSendOwnSettingの変換
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                //20190403_1_No.55_公共ユーザーをパブリックユーザー権限にする
                //FunctionLimit関数へ出す方法もありだが、コードの記述量が縮小するのでここに記述している
                    dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                    // The public user's function limits are copied as stored, without the "Off"
                    // test applied to the server setting's function limit above.
                    dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                    // The remaining public user flags pass straight through; their order here has
                    // no effect, as no flag depends on another.
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                    dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                    dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                    // File download is the last public user field copied; none of these values is
                    // read again in this method.
                    dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;



        // The returned object is the same instance held in the caller's dest variable, so the
        // return value and the ByRef argument agree.
        return dest;
    }

    /// <summary>
    /// ActiveDirectoryDomainInfoListの変換を行う
    /// </summary>
    /// <param name="source"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
    {
        // Builds a new entry on every call, copying the index, entry and domain name.
        v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

            // Index is copied unchanged, so an entry's Index and its position in the new list
            // match only if they matched in the source.
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            // The domain name is copied as stored; an empty or Nothing name stays that way.
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
        // The source entry must not be Nothing, since its fields are read without a check.
        return dest;
    }


}

}
