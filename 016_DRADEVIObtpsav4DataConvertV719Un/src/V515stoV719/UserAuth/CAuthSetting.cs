// Written from the V515stoV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter;

    /// <summary>
    /// 認証設定クラス
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// 認証設定のコンバート
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>データオブジェクト</returns>
        public static DataObjectV719.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV515s.Device.UserAuth.CAuthSetting source, ref DataObjectV719.Device.UserAuth.CAuthSetting dest)
        {
            // i is only the index for the domain-list loop further down. It is declared at method
            // scope and reset to 0 when the loop starts. A null dest is replaced and written back
            // through ref, so after the call the caller's variable and the return value are the
            // same object.
            int i = 0;
            // A passed-in dest is filled in place. Nested objects such as CommonMode, AuthMode and
            // PublicUserSetting must already exist on it.
            if (dest == null) { dest = new DataObjectV719.Device.UserAuth.CAuthSetting(); }
                //共通設定のコンバート
                    //動作設定のコンバート
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;

                    // The two no-auth flags are copied unchanged, like LimitAction above. Every
                    // nested object read here must be non-null on both source and dest, or the
                    // first access throws NullReferenceException before anything later is copied.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                //認証局設定のコンバート
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    // AuthMode members are assigned one at a time. Any AuthMode member not
                    // assigned below keeps whatever value dest already had.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;

                    // A plain assignment like this compiles only while both versions declare
                    // assignable types for the member. A type change in V7.19 would need a mapping
                    // like CCommon.GetEditFlag instead.
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;

                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                        // Server type and the domain, tree and context values are copied as
                        // stored. Nothing is trimmed or checked for consistency with ServerType.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;

                        // DefaultActiveDirectoryDomain is copied before the list is rebuilt.
                        // Nothing checks that it names an entry in that list.
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is always replaced with a new one, dropping entries in a
                        // passed-in dest. The source list must be non-null.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The bound is Count - 1 with <=. For Count 3, i runs 0, 1, 2. For an
                        // empty list the bound is -1, the body never runs, and dest keeps the
                        // fresh empty list.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // Each entry is copied into a new object, keeping source order.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }
                            // All twelve server-side Is* flags are copied verbatim. Only five of
                            // them, Copy, Scan, PrintSend, FaxSend and Print, also feed a derived
                            // *2 setting below.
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
                            // Only the boolean is read here, so each derived server-side setting
                            // is only "All" or "Off" and never "BlackOnly".
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
                            {
                                // Example: IsEnableCopy True gives EnableCopy2 "All". The server
                                // derivation never looks at PublicUserSetting's color flags.
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
                            }
                            // Scan follows the same two-way rule. True gives "All" and False gives
                            // "Off".
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
                            }
                            // Each of these five derivations reads only from source. Their order
                            // among themselves therefore does not change the result.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
                            }
                            // Fax send on the server side follows the same rule. IsEnableFaxSend
                            // False gives "Off".
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
                            }
                            // Print is derived last here but depends on nothing set above.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else
                            {
                                // Example: server IsEnablePrint False gives "Off" even if the
                                // public user's ColorPrint.IsPrint is True, because the two blocks
                                // are independent.
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
                            }
                // Of TrackMode, only TrackType is copied.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // The public user's identity fields are copied unchanged. AuthNo is not
                    // renumbered or checked against other users.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    // OverWritePassword is copied as a flag. The Password on the next line is
                    // copied whatever that flag holds.
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // The track fields are copied independently of dest.TrackMode.TrackType set
                    // above. No check ties TargetTrackType to it.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    // Limit values are copied even when IsLimitOn is false, so a switched-off
                    // limit keeps its number.
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    // Each counter's Limit and IsLimitOn are plain assignments, so their order
                    // within a counter does not matter.
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    // BwPrint.IsPrint and ColorPrint.IsPrint are copied here. They are also read
                    // again from source, not dest, to choose EnablePrint2, EnablePrintSend2 and
                    // EnableCopy2 below.
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    // Only IsSend is copied from ColorSend. It alone picks the color level for
                    // EnableScan2 and EnableFaxSend2.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                        // The Is* flags are copied first. The *2 settings below are derived from
                        // them and from the color flags, so changing one rule without the other
                        // lets the two disagree.
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        // The flag order differs from the server block. Each line is an
                        // independent assignment, so the order has no effect.
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                        //機能制約の下位構成要素を上位構成要素へのコピー
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
                        {
                            // If print is enabled but neither ColorPrint.IsPrint nor
                            // BwPrint.IsPrint is true, EnablePrint2 is not assigned and keeps
                            // whatever dest already held. Example: IsEnablePrint True,
                            // ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly".
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                            {
                                // ColorPrint.IsPrint is tested first, so when both print flags are
                                // True the result is "All", not "BlackOnly".
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                            {
                                // This branch is reached only when print is enabled and
                                // ColorPrint.IsPrint is False.
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // A disabled function gives "Off" whatever the color flags say.
                            // Example: IsEnablePrint False with ColorPrint.IsPrint True still
                            // gives "Off".
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                        }
                        // PrintSend and Copy take their color level from the print flags, not from
                        // ColorSend. They have the same unassigned case when neither print flag is
                        // set.
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
                        {
                            // The same color-first test as print is used here, based on the print
                            // flags.
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                            {
                                // Example: IsEnablePrintSend True and ColorPrint.IsPrint True give
                                // "All", regardless of ColorSend.IsSend.
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // PrintSend disabled gives "Off" with no look at the color flags.
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                        }
                        // The print flags play no part in scan. Example: IsEnableScan True, both
                        // print IsPrint flags False and ColorSend.IsSend True give "All".
                        if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
                        {
                            // Scan and fax use ColorSend.IsSend and always get a value. When the
                            // function is enabled without color send, the result is always
                            // "BlackOnly".
                            if (source.PublicUserSetting.ColorSend.IsSend == true)
                            {
                                // Colour send allowed, so scan is fully enabled.
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // Scan disabled gives "Off" even when ColorSend.IsSend is True.
                            dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
                        }
                        // Copy uses the print flags like EnablePrint2. Example: IsEnableCopy True,
                        // ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly".
                        if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
                        {
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                            {
                                // ColorPrint.IsPrint True wins over BwPrint here too.
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                        }
                        // Fax mirrors the scan rule exactly, keyed on IsEnableFaxSend and
                        // ColorSend.IsSend.
                        if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
                        {
                            if (source.PublicUserSetting.ColorSend.IsSend == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                // Example: IsEnableFaxSend True and ColorSend.IsSend False give
                                // "BlackOnly".
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // Fax disabled gives "Off" whatever ColorSend holds.
                            dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
                        }
            // This is the same reference the ref parameter now holds. A caller that passed a
            // non-null dest gets that object back, modified in place.
            return dest;
        }

        /// <summary>
        /// ActiveDirectoryDomainListのコンバート
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>データオブジェクト</returns>
        public static DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            //要素のアサイン
            DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                // Index is copied as stored, not renumbered from list position, so gaps or
                // duplicates in the source carry over.
                dest.Index = source.Index;
                // Entry is copied as stored, with no conversion between the two versions.
                dest.Entry = source.Entry;
                // The domain name is copied unchanged. A null source entry would already have
                // thrown on the Index read above.
                dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            // A new object is built on every call, so no two list entries in dest share one
            // instance.
            return dest;
        }
    }
}
