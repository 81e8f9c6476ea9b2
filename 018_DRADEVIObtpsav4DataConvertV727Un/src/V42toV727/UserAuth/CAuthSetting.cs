// Written from the V42toV79 copy of this class in DataConvertV79 (020), read as V7.27.

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V42toV727.UserAuth
{

    /// <summary>
    /// 認証設定項目
    /// </summary>
    /// <remarks></remarks>
    public class CAuthSetting
    {

        /// <summary>
        /// 余計な情報を削除して、余計な情報を付与します
        /// </summary>
        /// <param name="source">余計な情報を削除する情報</param>
        /// <param name="dest">余計な情報を付与する情報</param>
        /// <returns>余計な情報を付与する情報</returns>
        /// <remarks></remarks>
        public static DataObjectV727.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV42.Device.UserAuth.CAuthSetting source, ref DataObjectV727.Device.UserAuth.CAuthSetting dest)
        {
            // Same dest rule as the other converters. A Nothing dest is created and written back.
            // An existing one is filled in place, and members not assigned here are left as they
            // were.
            int lstSub = 0;
            // The ref parameter and the return value hand back the same object, so a caller may
            // use either. Every later step dereferences nested members of source and dest without
            // checks, such as CommonMode, AuthMode.ServerSetting.FunctionLimit and
            // PublicUserSetting.ColorSend. All of them must be non-null on entry.
            if (dest == null) { dest = new DataObjectV727.Device.UserAuth.CAuthSetting(); }

                    // These values move by plain assignment, with no mapping step like the one in
                    // CCommon.GetEditFlag. Each V4.2 member must be assignable to its V7.27
                    // counterpart as it stands.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                    // The server settings and server function limits below are written whatever
                    // AuthType holds. Nothing in this method branches on the authentication type.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                        // Every server field is carried, including the NTLM and NDS values,
                        // whichever ServerType is selected.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        // This default is copied as a plain value. Nothing here checks that it
                        // matches an entry of the domain list rebuilt next.
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is always replaced, not merged, so entries already in
                        // dest are dropped. Source entries are appended in source order.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The bound is Count - 1 inclusive. A source list of three entries visits
                        // indices 0, 1 and 2. An empty one runs no iterations and leaves dest
                        // holding the new empty list.
                        for (lstSub = 0; lstSub <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; lstSub++)
                        {
                            // Each entry goes through ConvertList, which builds a new object, so
                            // dest never shares entries with source.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[lstSub]));
                        }
                            // All twelve fields of the server function limit are copied one to
                            // one. Of these, only print, scan, print-send, copy and fax send are
                            // read again below to derive string fields.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            // Assigned as stored, like the flags around it. It feeds no derived
                            // field.
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                            // The V74 "2" fields are strings, not booleans. For server
                            // authentication no colour flags are consulted, so each one gets only
                            // "All" or "Off", matching the boolean field set above.
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true))
                            {
                                // The test compares with true, so any value that is not true takes
                                // the "Off" branch. Example: IsEnableCopy True gives "All", and
                                // False gives "Off".
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
                            }

                            // Scan is derived from its own flag alone. In this server branch none
                            // of the five string fields can become "BlackOnly".
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
                            }

                            // Each of these five blocks reads only the source and writes a
                            // different field, so their order does not affect the result.
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
                            }

                            // EnableFaxSend2 follows IsEnableFaxSend only. ColorSend is not
                            // consulted on the server side.
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
                            }

                            // Print is handled last, but like the others it does not depend on the
                            // blocks before it.
                            if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else
                            {
                                // After this block all five server-side string fields have been
                                // assigned. None keeps a stale value from an existing dest.
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
                            }
                            // V2.1.0.0 COPY_ユーザー認証設定の機能制限（印刷：全権限


                // Only TrackType is carried over from TrackMode.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;
                // Public user values, including limits and password, are copied unchanged. The
                // limit numbers are not range-checked here.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public user's identity fields are assigned one to one, with no check on
                    // UserType or Address.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    // Carried as stored, so the converted setting keeps whatever overwrite choice
                    // the V4.2 data held.
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // Copied as stored. OverWritePassword above is copied independently and does
                    // not gate this.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // These track fields are copied independently of dest.TrackMode.TrackType set
                    // above. Nothing here checks that TargetTrackType agrees with it.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    // V2.1.0.0 COPY_通常設定
                        // TotalPrint has no IsPrint flag. Only BwPrint and ColorPrint carry one,
                        // and those flags drive the "2" fields below.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // Each limit value and its IsLimitOn flag are copied as a pair. Limit is
                        // copied even when IsLimitOn is false, so dest keeps the number with the
                        // limit switched off.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        // BwPrint.IsPrint is copied here and read again below as the fallback for
                        // EnablePrint2, EnablePrintSend2 and EnableCopy2 when colour printing is
                        // not allowed.
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        // ColorPrint.IsPrint is checked before BwPrint.IsPrint in those three
                        // derivations, so with both flags set the result is "All".
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    // V2.1.0.0 COPY
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                        // The public user's function limits are a separate object from the server
                        // limits above. The two sets are converted independently and may hold
                        // different values.
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

                        // V2.1.0.0 COPY
                        if ((source.PublicUserSetting.FunctionLimit.IsEnablePrint == true))
                        {
                            //V2.2.0.0_連携している複合機がColorだった場合の不具合
                            if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                            {
                                // For the public user, colour permission wins. ColorPrint.IsPrint
                                // gives "All"; otherwise BwPrint.IsPrint gives "BlackOnly". If
                                // printing is enabled but neither flag is set, EnablePrint2 is not
                                // assigned and keeps its prior value in dest. Example:
                                // IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint
                                // True give "BlackOnly".
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                            {
                                // Reached only when printing is enabled, ColorPrint.IsPrint is not
                                // true and BwPrint.IsPrint is true.
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                            }

                        }
                        else
                        {
                            // "Off" whenever the function is disabled, regardless of the colour
                            // flags.
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                        }

                        // Example: IsEnablePrintSend True with ColorPrint.IsPrint True gives
                        // "All", even when ColorSend.IsSend is False.
                        if ((source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true))
                        {
                            //V2.2.0.0_連携している複合機がColorだった場合の不具合
                            if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                            {
                                // Print-send follows the print colour flags, not ColorSend. When
                                // neither print flag is set, the field is likewise left
                                // unassigned.
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                            {
                                // Same fallback as print: monochrome permission without colour
                                // permission gives "BlackOnly".
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                        }

                        // Example: IsEnableScan True with ColorSend.IsSend False gives
                        // "BlackOnly". IsEnableScan False gives "Off" whatever ColorSend holds.
                        if ((source.PublicUserSetting.FunctionLimit.IsEnableScan == true))
                        {
                            if ((source.PublicUserSetting.ColorSend.IsSend == true))
                            {
                                // Scan and fax send use ColorSend.IsSend instead and are two-way.
                                // Enabled without colour send always means "BlackOnly", so these
                                // fields are always assigned.
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                // This value depends only on ColorSend.IsSend, not on BwPrint. It
                                // is assigned even when neither print flag is set.
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // Disabled scan writes "Off" without reading ColorSend.IsSend.
                            dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
                        }

                        // Copy is handled like print. If copy is enabled but both print colour
                        // flags are not true, EnableCopy2 is not assigned and keeps what dest
                        // held.
                        if ((source.PublicUserSetting.FunctionLimit.IsEnableCopy == true))
                        {
                            if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
                            {
                                // Copy uses the print colour flags, like print and print-send.
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
                            {
                                // Example: IsEnableCopy True, ColorPrint.IsPrint False and
                                // BwPrint.IsPrint True give "BlackOnly".
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                        }

                        // Fax send follows the scan rule and uses ColorSend.IsSend, so its result
                        // is always one of "All", "BlackOnly" or "Off".
                        if ((source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true))
                        {
                            if ((source.PublicUserSetting.ColorSend.IsSend == true))
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                // Enabled fax send without colour send is limited to monochrome,
                                // as with scan.
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                            }

                        }
                        else
                        {
                            // Disabled fax send writes "Off" whatever ColorSend.IsSend holds. This
                            // is the last derived field before dest is returned.
                            dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
                        }

                    // V2.1.0.0 COPY_センター認証ユーザー 機能制限（印刷：全設定）

            return dest;
        }

        /// <summary>
        /// リストの古い情報から新しい情報へコンバートする
        /// </summary>
        /// <param name="source">コンバート元リスト</param>
        /// <returns>コンバート先リスト</returns>
        public static DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {

            // Only Index, Entry and ActiveDirectoryDomain are copied into a new object. source
            // must not be Nothing.
            return new DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain }; // V2.1.0.0_FeliCa追加

        }
    }

}
