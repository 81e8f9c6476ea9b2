/*
 * Converts a V79 user-authentication setting into the V54 form. ConvertItem fills a
 * caller-supplied or newly created V54 object one section at a time: common mode, auth mode with
 * its server settings and function limits, track mode, and the public user. Most fields are copied
 * under the same name, and a few values are remapped. ConvertList builds each V54 Active Directory
 * domain entry for the domain list. The caller's IsNeedTrack flag decides only how a "UserSelect"
 * track type is resolved.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV54.UserAuth
{
    /// <summary>
    /// CAuthSettingの変換を行います。
    /// </summary>
    /// <remarks></remarks>
    public class CAuthSetting
    {

        /// <summary>
        /// CAuthSettingの変換を行います。
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest">変換先のオブジェクト。指定がない(Nothing)場合は新しいオブジェクトを作成します</param>
        /// <returns>変換後のオブジェクト。destを指定した場合はdestと同じインスタンスが返ります。</returns>
        /// <remarks></remarks>
        public static DataObjectV54.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV54.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {

            // This is the loop index for the domain list copy below. The method writes into dest
            // in place and returns the same reference, so an existing object passed in has its
            // fields overwritten. source and its nested sections are dereferenced without checks,
            // so source must be non-null.
            int lngNo = 0;

            // Only a null dest is replaced. Because dest is passed by ref, the caller's variable
            // then refers to the new object as well.
            if (dest == null)
            {
                dest = new DataObjectV54.Device.UserAuth.CAuthSetting();
            }

                //* OK * CommonModeのコピー
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                //* OK * AuthModeのコピー

                    if ((source.AuthMode.AuthType == ("DeviceAndServer")))
                    {
                        //装置+サーバ認証はそのままコピー
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    else if (source.AuthMode.AuthType == ("DeviceAndExtServer"))
                    {
                        //装置+簡易LDAP認証は装置認証に変更
                        dest.AuthMode.AuthType = ("Device");
                    }
                    else
                    {
                        //装置認証or装置+簡易認証の場合はそのままコピー
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }

                    // The branches above change only "DeviceAndExtServer", which becomes "Device".
                    // Every other value is copied unchanged, including values the branches do not
                    // name. The remaining AuthMode fields copy straight across.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    //サーバ設定

                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        // Server settings are copied whatever the resulting AuthType is, so a
                        // "DeviceAndExtServer" source that became "Device" still carries its
                        // server details.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // A fresh list replaces whatever dest held, so entries in a reused dest
                        // are discarded rather than merged. The loop then appends one converted
                        // entry per source entry, in the same order.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

                        // The index runs from 0 to Count - 1, so an empty source list makes zero
                        // passes and leaves the new list empty.
                        for (lngNo = 0; lngNo <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; lngNo++)
                        {
                            // ConvertList creates a new V54 entry for each item, so the source and
                            // destination lists share no entry objects.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[lngNo]));
                        }

                        //機能制限

                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            // Of these twelve copies, IsEnablePrint, IsEnableScan,
                            // IsEnablePrintSend, IsEnableCopy and IsEnableFaxSend are overwritten
                            // below from the V79 string limits. Only the other seven keep the V79
                            // boolean copied here.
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

                            //有料機能制限値のON/OFFは別途対応とし　→　保留という事となったため条件に応じて処理
                            //++++　IsEnable…に設定する　printON/Off
                            //カラー複合機
                            //EnablePrint     ="All"                   ： IsEnablePrint     =  True'   有料機能制限値（カラー印刷）
                            //EnablePrint     ="BlackOnly"             ： IsEnablePrint     =  True'   有料機能制限値（カラー印刷）
                            //EnablePrint     ="Off"                   ： IsEnablePrint     = False'   有料機能制限値（カラー印刷）
                            //EnablePrintSend ="All"                   ： IsEnablePrintSend =  True'   有料機能制限値（カラー送信）
                            //EnablePrintSend ="BlackOnly"             ： IsEnablePrintSend =  True'   有料機能制限値（カラー送信）
                            //EnablePrintSend ="Off"                   ： IsEnablePrintSend = False'   有料機能制限値（カラー送信）

                            //EnableCopy    ="All"                    ： IsEnableCopy      =  True'   有料機能制限値（カラーコピー）
                            //EnableCopy    ="BlackOnly"              ： IsEnableCopy      =  True'   有料機能制限値（カラーコピー）
                            //EnableCopy    ="Off"                    ： IsEnableCopy      = False'   有料機能制限値（カラーコピー）
                            //EnableScan    ="All"                    ： IsEnableScan      =  True'   有料機能制限値（カラースキャン）
                            //EnableScan    ="BlackOnly"              ： IsEnableScan      =  True'   有料機能制限値（カラースキャン）
                            //EnableScan    ="Off"                    ： IsEnableScan      = False'   有料機能制限値（カラースキャン）
                            //EnableCopy    ="All"                    ： IsEnableFaxSend   =  True'   有料機能制限値（カラーＦＡＸ送信)
                            //EnableCopy    ="BlackOnly"              ： IsEnableFaxSend   =  True'   有料機能制限値（カラーＦＡＸ送信)
                            //EnableCopy    ="Off"                    ： IsEnableFaxSend   = False'   有料機能制限値（カラーＦＡＸ送信)

                            //モノクロ複合機
                            //印刷
                            //EnablePrint     ="All"                   ： IsEnablePrint    = True'   有料機能制限値（印刷）
                            //EnablePrint     ="BlackOnly"             ： IsEnablePrint    = True'   有料機能制限値（印刷）
                            //EnablePrint     ="Off"                   ： IsEnablePrint    = False'   有料機能制限値（印刷）
                            //EnablePrintSend ="All"                   ： IsEnablePrintSend= True'   有料機能制限値（送信）
                            //EnablePrintSend ="BlackOnly"             ： IsEnablePrintSend= True'   有料機能制限値（送信）
                            //EnablePrintSend ="Off"                   ： IsEnablePrintSend= False'   有料機能制限値（送信）

                            //++++　IsEnableCopy にEnableCopy             ： いずれも設定しない　（優先度の初期設定は"Off" ）
                            //EnableCopy      ="All"                   ： First Value=""
                            //EnableCopy      ="BlackOnly"             ：
                            //EnableCopy      ="Off"                   ：
                            //++++　IsEnableScan にEnableScan             ： いずれも設定しない　（優先度の初期設定は"Off" ）
                            //EnableScan      ="All"                   ： First Value=""
                            //EnableScan      ="BlackOnly"             ：
                            //EnableScan      ="Off"                   ：
                            //++++　IsEnableFaxSend にEnableFaxSend     ： いずれも設定しない　（優先度の初期設定は"Off" ）
                            //EnableFaxSend   ="All"                   ： First Value=""
                            //EnableFaxSend   ="BlackOnly"             ：
                            //EnableFaxSend   ="Off"                   ：
                            //EnablePrint     ="All"                   ： Second Value=True
                            //EnablePrint     ="BlackOnly"             ：
                            //EnablePrint     ="Off"                   ：
                            //EnablePrintSend ="All"                   ：
                            //EnablePrintSend ="BlackOnly"             ：
                            //EnablePrintSend ="Off"                   ：

                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // Each string limit maps to a boolean the same way: only the exact
                                // string "Off" gives false, and "All", "BlackOnly", an empty
                                // string or null all give true. For example, EnablePrint2 =
                                // "BlackOnly" sets IsEnablePrint to true, so the black-only
                                // distinction is not carried into this field.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }

                            // PrintSend follows the same rule from EnablePrintSend2, so the
                            // IsEnablePrintSend value copied above has no effect on the result.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }

                            // Copy, scan and fax repeat the rule with EnableCopy2, EnableScan2 and
                            // EnableFaxSend2. None of these depends on IsNeedTrack or on any app
                            // option.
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


                //* OK * TrackModeのコピー
                    // Copied first, then "UserSelect" is resolved below, so "UserSelect" is never
                    // passed through. Other values are kept as-is.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;

                    //ユーザー選択の場合はマシン設定に依存
                    if (dest.TrackMode.TrackType == ("UserSelect"))
                    {
                        // IsNeedTrack has no effect anywhere else in this method; it matters only
                        // when the source track type is "UserSelect".
                        if (IsNeedTrack == true)
                        {
                            dest.TrackMode.TrackType = ("OnWithUserAuthentication");
                        }
                        else
                        {
                            dest.TrackMode.TrackType = ("None");
                        }
                    }


                //* OK * PublicUserSettingのコピー
                    // Copied field by field, including Password, with no change of format.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The user type, address, names, track identifiers and icon are taken
                    // unchanged, so the V54 public user keeps the V79 identity and track
                    // assignment.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                        // Each counter limit copies its flag and value pair unchanged, with no
                        // range check, so a V79 limit is carried over as-is.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                        // Unlike the server-side limits above, the public user's string limits are
                        // copied as strings. They get no conversion to booleans and no "Off"
                        // check, so values such as "BlackOnly" reach V54 intact.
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

            // This returns the same instance held in dest, whether the caller supplied it or it
            // was created above.
            return dest;
        }

        /// <summary>
        /// CActiveDirectoryDomainInfoの変換を行います。
        /// </summary>
        /// <param name="source"></param>
        /// <remarks></remarks>
        public static v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Copies Index, Entry and ActiveDirectoryDomain into a new V54 entry. source must be
            // non-null, because its properties are read directly.
            return new v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };
        }

    }


}
