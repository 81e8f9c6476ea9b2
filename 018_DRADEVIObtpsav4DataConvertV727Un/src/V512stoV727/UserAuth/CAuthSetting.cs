// Written from the V512stoV79 copy of this class in DataConvertV79 (020), read as V7.27.
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V512stoV727.UserAuth
{
    /// <summary>
    /// Converts the authentication and public user settings from V512s to V74.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// When dest is Nothing a new object is created and returned through the ByRef argument.
        /// All nested source objects are read without Nothing checks.
        /// </summary>
        public static DataObjectV727.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV512s.Device.UserAuth.CAuthSetting source, ref DataObjectV727.Device.UserAuth.CAuthSetting dest)
        {

            // Only dest itself is checked here. Every write below goes through a nested object of
            // dest (CommonMode, AuthMode.ServerSetting.FunctionLimit, PublicUserSetting and its
            // children), so a dest whose nested objects are Nothing throws a
            // NullReferenceException at the first such write.
            if (dest == null)
            {
                // Because dest is passed ByRef, the caller's variable now refers to this new
                // object. The value returned at the end is that same reference.
                dest = new DataObjectV727.Device.UserAuth.CAuthSetting();
            }
                ////-BASIC-//
                //共通設定
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // The common-mode values are copied one to one, with no mapping between the
                    // two versions.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                //認証機能
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    // These flags are plain copies. Nothing later in this method reads them, so
                    // the PublicUserSetting block below is converted whatever IsPublicUser holds.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    //サーバー設定
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;

                        // All four domain and tree strings are copied whatever ServerType is, so
                        // values for a server type that is not selected are carried over too.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;

                        // The default domain is copied as a plain value. It is not checked against
                        // the entries of the domain list rebuilt below.
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        // The domain list is always rebuilt from scratch; an empty source list
                        // gives an empty list rather than keeping old entries.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        int index = 0;
                        // For example, a source list of three entries runs index 0, 1 and 2 and
                        // makes three ConvertList calls, each appending one new entry.
                        for (index = 0; index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index++)
                        {
                            // Each entry is copied into a new V74 object, and the source order is
                            // preserved.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
                        }

                            // The twelve IsEnable flags are copied first. The string modes below
                            // are derived from the source flags rather than from these copies, so
                            // they agree with the copies only because both read the same source
                            // values.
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

                            //.Reserve1 未使用(常にFalse)
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true))
                            {
                                // The server setting uses only two states. An enabled function
                                // gives "All" and never "BlackOnly", because no colour permission
                                // is read for the server setting.
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
                            }
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
                            }
                            // Print send here depends only on its own flag. In the public-user
                            // block below and in the per-user conversion, it is keyed on the print
                            // colour flags instead.
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
                            }
                            // Fax send follows the same two-state pattern, so ColorSend.IsSend has
                            // no effect on the server setting's fax mode.
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
                            }

                            //印刷設定については旧バージョンのデータと合わない
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true))
                            {
                                // For example, IsEnablePrint True gives "All" and False gives
                                // "Off". Each of the five server-side mode strings is assigned on
                                // both branches, so none keeps an earlier value.
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
                            }


                //トラック
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

                //PublicUser
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;

                    // The public user's identity fields are copied field by field. Password and
                    // OverWritePassword are both carried over unchanged, with no transformation.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    // TrackName is copied, but no SynchronizedTrack value is derived from it here.
                    // The per-user conversion does set SynchronizedTrack from TrackName.
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    //使用台数
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        //.Reserve1 未使用(常にFalse)
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                        // These limits are written into the TotalPrint, BwPrint and ColorPrint
                        // objects the public user setting already holds. The IsPrint values copied
                        // here match the source values that the mode rules below read.
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                        //.Reserve1 未使用(常にFalse)
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                        //.Reserve1 未使用(常にFalse)

                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    //カラーページ数, モノクロページ数
                    //.ColorCounterValue.PrintColorTemp　未使用VAL 'QE-081
                    //.BwCounterValue.PrintColorTemp　未使用VAL 'QE-081
                    //.MaxLoginAttempt 未使用PRM
                    //.LockTimeoutMin 未使用PRM
                    //.IsLocked 未使用PRM
                    //.FailureCount 未使用PRM

                    //機能ごとの使用可否設定(旧フォーマットでPublicUser指定の場合)
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        // The mode derivation below reads the source flags, not these copies.
                        // Moving this block after the derivation would not change the derived
                        // strings.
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

                        //.Reserve1 未使用(常にFalse)

                        //2.0を自動変換
                        if ((source.PublicUserSetting.FunctionLimit.IsEnablePrint == true))
                        {
                            // With print on, colour permission wins over black-and-white. Both
                            // IsPrint flags True gives "All", and only BwPrint.IsPrint True gives
                            // "BlackOnly". With neither True, EnablePrint2 keeps the value dest
                            // already held.
                            if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // "Off" is written only when the function itself is disabled, not when
                            // both colour flags are False.
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                        }

                        // Uses the same rule as EnablePrint2, keyed on the print colour
                        // permissions. When both IsPrint flags are False, the value stays
                        // unassigned.
                        if ((source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true))
                        {
                            if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                        }
                        // Scan is keyed on ColorSend.IsSend and has no unassigned case. With scan
                        // on and colour send off, the result is always "BlackOnly".
                        if ((source.PublicUserSetting.FunctionLimit.IsEnableScan == true))
                        {

                            // Scan reads no print flag. For example, scan on with ColorSend.IsSend
                            // False gives "BlackOnly" even when BwPrint.IsPrint is also False.
                            if ((source.PublicUserSetting.ColorSend.IsSend == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
                        }

                        // Copy follows the print rule rather than the send rule. With copy on but
                        // neither IsPrint flag True, EnableCopy2 keeps its existing value.
                        if ((source.PublicUserSetting.FunctionLimit.IsEnableCopy == true))
                        {
                            // For example, copy on with ColorPrint.IsPrint False and
                            // BwPrint.IsPrint True gives "BlackOnly", matching the print rule
                            // above.
                            if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                            }

                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                        }

                        // Fax send follows the scan rule, keyed on ColorSend.IsSend, so it always
                        // gets one of the three values.
                        if ((source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true))
                        {

                            // For example, fax send on with ColorSend.IsSend True gives "All",
                            // whatever the print colour flags hold.
                            if ((source.PublicUserSetting.ColorSend.IsSend == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
                        }



            // The same object held in the ByRef argument is returned, so a caller can use either
            // one.
            return dest;

        }

        /// <summary>
        /// Converts a single domain entry, not a list. Index is copied unchanged, so the entries'
        /// numbering carries over as it was.
        /// </summary>
        public static DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new V727 entry is created on every call, so the rebuilt domain list shares no
            // entry objects with any earlier list.
            DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo oReturn = new DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

                oReturn.Index = source.Index;
                // Only Index, Entry and ActiveDirectoryDomain are carried over. Any other field of
                // the new entry keeps the value the object starts with.
                oReturn.Entry = source.Entry;
                oReturn.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return oReturn;

        }


    }
}
