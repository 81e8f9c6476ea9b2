
/*
 * Converts one V60 user-authentication setting into the V711 form, filling either a supplied
 * destination or a new one. ConvertItem copies the common-mode, auth-mode, server, function-limit,
 * tracking-mode and public-user values field by field. On the way it reworks three cases: the
 * combined auth type, the five server function permissions held as strings, and the user-select
 * tracking type. It calls ConvertList once per Active Directory domain entry to build a fresh V711
 * entry. Because dest is passed by ref, a null argument comes back as the new object both through
 * the parameter and through the return value.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V60toV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV711;


    /// <summary>
    /// CAuthSettingデータのデータ変換を行うクラス
    /// </summary>
    /// <remarks></remarks>
    public class CAuthSetting
    {

        /// <summary>
        /// CAuthSettingオブジェクト
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <param name="IsNeedTrack">TrackTypeがUserSelectの場合 True: OnWithUserAuthentication、False: None</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV711.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV60.Device.UserAuth.CAuthSetting source, ref DataObjectV711.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // listCount serves only as the index of the domain-list loop below.
            int listCount = 0;

            // When dest is null, the new object is written back through ref so the caller's
            // variable points at it. Otherwise the caller's object is changed in place. Source and
            // the nested objects of both source and dest, such as CommonMode and
            // AuthMode.ServerSetting, are read without null checks, so each must already exist.
            if (dest == null) { dest = new DataObjectV711.Device.UserAuth.CAuthSetting(); }

                //CommonModeプロパティの格納
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // The no-authentication print and pull-scan switches are copied unchanged,
                    // together with the limit action.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                //AuthModeのプロパティの格納
                    // The combined "DeviceAndServer" type is not carried into V711 and is replaced
                    // by DefaultAuthType. For example, AuthType "DeviceAndServer" with
                    // DefaultAuthType "X" gives "X", and any other AuthType is copied as it is.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // Only the value of DefaultAuthType is used here. This method never
                        // assigns dest.AuthMode.DefaultAuthType itself, so the destination keeps
                        // whatever it already held there.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else
                    {
                        // A null AuthType does not equal "DeviceAndServer", so it is copied as
                        // null.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }

                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                    //ServerSettigを格納する場合(V711ServerSettingを設定。そのまま格納)
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        // Server fields are assigned into the ServerSetting object dest already
                        // holds, rather than replacing that object, so fields not listed keep
                        // their existing values.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        //7.1追加メソッドのコピー
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        //7.1追加メソッドのコピー
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The loop runs Count times from index 0. The list was just replaced by a
                        // new empty one, so entries already on dest are dropped rather than
                        // merged. An empty source list leaves dest with an empty list.
                        for (listCount = 0; listCount <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; listCount++)
                        {
                            // Entries keep source order. A null entry would fail inside
                            // ConvertList, which reads its fields directly.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[listCount]));
                        }

                        //FunctionLimitのデータコピー
                            // IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                            // IsEnableFaxSend set here are overwritten by the string checks below.
                            // For those five, the *2 string fields decide the result.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            // From here on, the function flags are copied straight and are not
                            // touched by the string checks further down.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                            // EnablePrint ,EnablePrintSend, EnableCopy, EnableScan, EnableFaxSend を文字列型から真偽値型へパース
                            DataObjectV60.Device.UserAuth.Parameter.CFunctionLimit plimit = source.AuthMode.ServerSetting.FunctionLimit;

                            // Only the exact string "Off" disables the function. Any other value,
                            // including an empty string or Nothing (which VB compares as ""),
                            // gives True.
                            if (plimit.EnablePrint2 == "Off")
                            {
                                // For example, an EnablePrint2 of "off" in lower case does not
                                // match and gives true, because C# string equality is
                                // case-sensitive.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }

                            // The same rule repeats for print-send, copy, scan and fax-send. Each
                            // check reads only its own *2 field, so the order of the five checks
                            // does not change the result.
                            if (plimit.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }

                            if (plimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }

                            if (plimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }

                            // Fax send is the last of the five string checks. After it, all five
                            // IsEnable values depend only on the *2 strings.
                            if (plimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }


                //TrackModeのコピー
                    // Values other than "UserSelect" are copied unchanged. "UserSelect" is
                    // resolved to a fixed type because the caller's option decides it.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // The check reads the value just copied into dest, so the V60 value is
                    // replaced only when it is exactly "UserSelect".
                    if ((dest.TrackMode.TrackType == "UserSelect"))
                    {
                        if ((IsNeedTrack == true))
                        {
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                //共有ユーザー情報の格納
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // Public-user identity fields are copied without any transformation.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // Password is copied together with OverWritePassword, so the V711 side keeps
                    // the same overwrite behaviour.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType is not passed through the UserSelect rule applied to
                    // TrackMode, so a "UserSelect" value here stays as it is.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    //共有ユーザーIconIDもコピーする
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                        // Print limits go into the TotalPrint, BwPrint and ColorPrint objects dest
                        // already holds. Nothing ties IsLimitOn to Limit, so a limit value is
                        // carried over even when limiting is off.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                        // Of the colour-send settings, only IsSend is copied.
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                        //デバイス内の設定に基づいて各制限をコピーする。
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        // The public user's print, scan, print-send, copy and fax-send limits are
                        // assigned directly. None of the "Off" parsing used for the server
                        // function limits is applied to them.
                        dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;

                        // The remaining public-user flags are copied one to one and match the set
                        // copied for the server function limits.
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;
            // The returned object is the same instance now held in dest, so the caller can use
            // either one.
            return dest;
        }

        /// <summary>
        /// ActiveDirectoryDomainInfoを変換
        /// </summary>
        /// <param name="source">コピー元のデータ</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new V711 item is built for each entry, with only Index, Entry and
            // ActiveDirectoryDomain set.
            DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo item = new DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            // Any property of the new item other than these three stays at the value the V711
            // constructor gives it.
            item.Index = source.Index;
            item.Entry = source.Entry;
            item.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            // Each call returns a new object, so the converted list never holds the V60 entries
            // themselves.
            return item;
        }

    }

}
