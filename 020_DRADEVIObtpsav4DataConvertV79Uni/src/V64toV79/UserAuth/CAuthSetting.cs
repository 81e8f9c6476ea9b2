/*
 * Converts one V64 authentication-settings object into its V79 form by copying it field by field
 * into a destination object. ConvertItem works through the common-mode, auth-mode, server,
 * track-mode and public-user settings in that order, and calls ConvertList once for each Active
 * Directory domain entry. Most values pass through unchanged, but three kinds are rewritten: the
 * auth type, the server function-limit booleans (which are rederived from string settings), and
 * the track type. Only dest itself and the domain list are created here, so dest's other nested
 * settings must already be non-Nothing.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V64toV79.UserAuth
{
    /// <summary>
    /// Holds no fields, and its methods share no state, so calls are independent of one another and
    /// of their order.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// Copies the V64 authentication settings into dest and creates dest when it is Nothing;
        /// because dest is ByRef, the caller sees it. source and every nested setting read below
        /// must not be Nothing. IsNeedTrack matters only when the source track type is
        /// "UserSelect".
        /// </summary>
        public static DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV64.Device.UserAuth.CAuthSetting source, ref DataObjectV79.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // Used only as the index of the domain-list loop.
            int intCount = 0;

            // When an existing dest is passed in, any field not written below keeps its earlier
            // value; this method overwrites only the fields it names.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.CAuthSetting();
            }
                //認証機能共通設定
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // The no-auth print and pull-scan switches are copied as they are and are not
                    // checked against the auth type.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                //認証設定
                    //認証方式
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // A "DeviceAndServer" source type is replaced by the source's
                        // DefaultAuthType. Every other type is copied unchanged.
                        dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
                    }
                    else
                    {
                        // For example, with a source AuthType of "DeviceAndServer", dest ends with
                        // whatever DefaultAuthType holds. This method never writes DefaultAuthType
                        // itself to dest.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    // These AuthMode fields are copied unchanged whichever auth-type branch ran
                    // above.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                    //認証サーバー設定
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        // The domain and NDS fields are copied whatever the ServerType is, so
                        // values that apply only to other server types are carried over too.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The V74 list is always rebuilt from scratch, so entries already in dest
                        // are dropped. Each entry is copied by ConvertList in source order.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // An empty source list gives dest a new, empty list. The source list
                        // itself must not be Nothing, because Count is read directly.
                        for (intCount = 0; intCount <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intCount++)
                        {
                            // ConvertList builds a new object on each call, so dest's entries are
                            // separate objects from the source's entries, even though the field
                            // values are copied.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intCount]));
                        }
                            // Of the booleans copied here, IsEnablePrint, IsEnableScan,
                            // IsEnablePrintSend, IsEnableCopy and IsEnableFaxSend are all
                            // overwritten by the "Off" checks below, so their final value never
                            // comes from these copies.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            // From IsEnableBox onwards, none of these fields is touched by the
                            // "Off" checks, so each keeps its copied source value.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;
                            // Order matters: these five string-based values overwrite the booleans
                            // copied just above, so moving this block earlier would let the plain
                            // copies win. Only the string "Off" disables a function; any other
                            // value, including Nothing or an empty string, enables it. For
                            // example, IsEnablePrint True with EnablePrint2 "Off" ends as False.
                            // The inner With targets the source, so the writes name dest
                            // explicitly.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                                {
                                    // The comparison is an ordinary C# string equality, so it is
                                    // case-sensitive: "off" or "OFF" does not match and leaves
                                    // printing enabled.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                                }
                                // EnablePrintSend2 alone decides IsEnablePrintSend, whatever the
                                // copied IsEnablePrintSend value was.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                                }
                                // For example, IsEnableCopy False with EnableCopy2 "All" ends as
                                // True, because any value other than "Off" enables the function.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                                }
                                // Scan has its own string setting here, separate from
                                // IsEnableScanToUsb, which was copied above and is not rederived.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                                }
                                // Fax send is the last of the five functions rederived from a
                                // string setting; every other function-limit flag stays as copied.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                                }


                //部門管理機能設定
                // 190521_GPC2-1560
                    // The check below reads the value just copied, so it tests the source track
                    // type. Only "UserSelect" is rewritten; all other types pass through as they
                    // are.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // 部門管理機能ユーザー選択設定時
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // IsNeedTrack is read only in this branch; for any track type other than
                        // "UserSelect" it has no effect.
                        if (IsNeedTrack) // 帳票設定が部門管理（機能制限なし）でない
                        {
                            // With IsNeedTrack set, user-selected tracking becomes tracking tied
                            // to user authentication. Otherwise tracking is switched off entirely.
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                //パブリックユーザー設定
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public-user fields are copied separately from the auth-mode settings,
                    // and no value here depends on the auth-type or track-type rewrites above.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // The password is copied as stored, with no conversion.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // The public user's track fields are copied even when the track type was
                    // rewritten to "None" above, so dest may hold a TrackID while tracking is off.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                    //印刷上限設定
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // Each limit is copied together with its on switch, so the limit value
                        // carries over even when IsLimitOn is False.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                    //白黒印刷設定
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        // The black-and-white print settings are copied as a set, and IsPrint is
                        // not reconciled with the total-print limit.
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    //カラー印刷設定
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        // The colour print limit is copied as is; nothing here compares it with
                        // the total or black-and-white limits.
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    //カラー送信設定
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                    //機能制限設定
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        // The public user's function limits are copied by their own field names,
                        // with no "Off" translation, unlike the server function limits above.
                        dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        // The USB-read, web-browser and file-transfer flags are copied for the
                        // public user in the same way as for the server function limits.
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;
            // The return value is the same object that the ByRef dest now refers to, so callers
            // can use either one.
            return dest;
        }

        /// <summary>
        /// Copies one domain entry into a new V74 object. source must not be Nothing.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new object is always created, so no existing destination entry is ever reused or
            // updated.
            DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                // Index is copied as is, not renumbered, so any gaps or repeats in the source
                // indexes carry over into dest.
                dest.Index = source.Index;
                dest.Entry = source.Entry;
                dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

    }
}
