/*
 * Converts a V30 user-authentication settings object into its V50 counterpart. ConvertItem copies
 * the common, auth-mode, server, track and public-user sections field by field, passing flag
 * values through CCommon.ChengeBoolean. It also derives the text limit values ("All", "BlackOnly",
 * "Off") that only the V50 side has. It rebuilds two lists: the Active Directory domain list,
 * through the ref overload of ConvertList, and a fixed list of 20 authentication-server slots,
 * through the other two ConvertList overloads. SetEditFlag is a shared helper those overloads call
 * on an edit-flag value. Every member is static and keeps no state between calls.
 */
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth
{
    /// <summary>
    /// クラス︓認証情報設定クラス
    /// </summary>
    /// <remarks></remarks>
    public class CAuthSetting
    {
        #region "Publicメソッド"

        /// <summary>
        /// 認証情報設定クラスのデータ変換
        /// </summary>
        /// <param name="source">ユニティV30の認証情報設定クラス</param>
        /// <param name="dest">ユニティV50の認証情報設定クラス</param>
        /// <returns>ユニティV50の認証情報設定クラス</returns>
        /// <remarks></remarks>
        public static v4.DataObjectV50.Device.UserAuth.CAuthSetting ConvertItem(v3.DataObjectV30.Device.UserAuth.CAuthSetting source, ref v4.DataObjectV50.Device.UserAuth.CAuthSetting dest)
        {
            // The single counter i is reused by the domain-copy loop, the Active Directory server
            // loop and the padding loop, so each loop must set its own start value.
            int i = 0;
            string strAuthType;

            // A caller may pass null to get a new object, or an existing V50 object to fill in
            // place. The same reference is returned either way.
            if ((dest == null))
            {
                dest = new v4.DataObjectV50.Device.UserAuth.CAuthSetting();
            }

            dest.EditFlag = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.GetEditFlag(source.EditFlag);

            //認証共通設定
            dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
            dest.CommonMode.IsNoAuthPrintOn = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            dest.CommonMode.IsNoAuthPullScanOn = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            //認証方式設定
            strAuthType = source.AuthMode.AuthType;
            // The auth type is also kept in strAuthType so the server-slot switch further down can
            // branch on it.
            dest.AuthMode.AuthType = source.AuthMode.AuthType;
            dest.AuthMode.IsListOn = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            dest.AuthMode.IsPublicUser = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            dest.AuthMode.IsBoxAdmin = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            //サーバー設定
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);

            // These text values are read from the source's IsEnable* properties, not from the
            // ChengeBoolean results above. At the server level each one can only be "All" or
            // "Off". Box has a boolean above but no text value here.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
            }
            // Holds the target passed by ref to ConvertList while the domain list is copied.
            CActiveDirectoryDomainInfo cActiveDirectoryDomainInfo = null;
            dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A new list replaces whatever list dest already held, so a reused dest keeps none of
            // its old domain entries.
            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();

            // All source domains are copied here, with no count limit. Only the server-slot list
            // below is capped.
            for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
            {
                // Resetting to null before each call makes ConvertList create a new object. If the
                // previous reference were passed instead, every list element would be the same
                // instance, overwritten by the last domain.
                cActiveDirectoryDomainInfo = null;
                dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref cActiveDirectoryDomainInfo));
            }

            CFunctionLimit cFunctionLimit;
            // authNoIndex is the first slot number still free in the 20-slot server list. It
            // starts at 1, which means no slot has been filled yet.
            int authNoIndex = 1;
            // The list is rebuilt from scratch, like the domain list above, so earlier slots in a
            // reused dest are discarded.
            dest.AuthMode.ServerSetting.AuthenticationServerInfoList = new CAuthenticationServerInfoList();
            // Slots are only filled when the auth type is "Server". Any other auth type, or a
            // server type other than the three cases below, leaves authNoIndex at 1, and the list
            // ends up with 20 blank slots.
            switch (strAuthType)
            {
                case "Server":

                    switch (source.AuthMode.ServerSetting.ServerType)
                    {
                        case "ActiveDirectory":
                            // For Active Directory, the default server is the source's default
                            // domain value. The Nds and Ntlm cases use "1", the index given to the
                            // single primary entry.
                            dest.AuthMode.ServerSetting.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            // Slot 1 now holds the primary entry built from the server settings,
                            // so the next free slot is 2.
                            authNoIndex = 2;
                            for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                            {
                                // Slot 1 is taken, so at most 19 domains fit in the 20 slots.
                                // Domains past the 19th are left out of this list, though they
                                // remain in ActiveDirectoryDomainInfoList. After 19 domains,
                                // authNoIndex is 21.
                                if (i >= 19)
                                {
                                    break;
                                }
                                else
                                {
                                    dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                    authNoIndex++;
                                }
                            }
                            break;

                        case "Nds":
                            // Nds and Ntlm each get only the one primary entry built from the
                            // server settings.
                            dest.AuthMode.ServerSetting.DefaultServer = "1";
                            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            authNoIndex = 2;
                            break;

                        case "Ntlm":
                            dest.AuthMode.ServerSetting.DefaultServer = "1";
                            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            authNoIndex = 2;
                            break;

                        default:
                            break;
                    }

                    break;

                default:
                    break;
            }

            // The rest of the slots are padded so the list always ends with 20 entries. Example:
            // Active Directory with 3 domains gives slot 1 plus 3 domain entries and authNoIndex =
            // 5, so slots 5 to 20 (16 entries) are added. With 19 or more domains, authNoIndex is
            // 21 and nothing is added.
            if (authNoIndex <= 20)
            {
                for (i = authNoIndex; i <= 20; i++)
                {
                    CAuthenticationServerInfo cAuthenticationServerInfo = new CAuthenticationServerInfo();
                    // Padding entries carry only their slot number as Index. The domain entries
                    // above keep the Index from their source, so padded numbers follow the count
                    // of entries, not those values.
                    cAuthenticationServerInfo.Index = i.ToString();
                    dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(cAuthenticationServerInfo);
                }
            }

            //部門管理設定
            dest.TrackMode.TrackType = source.TrackMode.TrackType;

            //パブリックユーザー設定
            dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
            dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
            dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
            dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
            dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            dest.PublicUserSetting.FunctionLimit.IsEnableScan = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableBox = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            // cFunctionLimit refers to the same object as dest.PublicUserSetting.FunctionLimit, so
            // the text values set below land on dest.
            cFunctionLimit = dest.PublicUserSetting.FunctionLimit;

            // Unlike the server level, the public user's text values can also be "BlackOnly". The
            // choice depends on the source's print and send color settings.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
            {
                // Print, print-send and copy look first at ColorPrint and then at BwPrint. If the
                // function is enabled but neither of these is set, the text value is not assigned
                // and keeps whatever dest already held.
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    cFunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    cFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                cFunctionLimit.EnablePrint2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    cFunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    cFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                cFunctionLimit.EnablePrintSend2 = "Off";
            }

            // Scan and fax send look only at ColorSend. An enabled function without color send
            // always becomes "BlackOnly", so unlike print there is no case where the value is left
            // unchanged.
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    cFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    cFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                cFunctionLimit.EnableScan2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    cFunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    cFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                cFunctionLimit.EnableCopy2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    cFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    cFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                cFunctionLimit.EnableFaxSend2 = "Off";
            }

            // The text values above read the source's ColorPrint, BwPrint and ColorSend flags, not
            // these destination copies. Moving these assignments before or after them does not
            // change the result.
            dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            dest.PublicUserSetting.TotalPrint.IsLimitOn = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
            dest.PublicUserSetting.BwPrint.IsLimitOn = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            dest.PublicUserSetting.BwPrint.IsPrint = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            dest.PublicUserSetting.ColorPrint.IsLimitOn = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            dest.PublicUserSetting.ColorPrint.IsPrint = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            dest.PublicUserSetting.ColorSend.IsSend = v4.DataConvertV719.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
            // This is the same reference that was stored in dest, so the caller can use either
            // one.
            return dest;
        }

        /// <summary>
        /// アクティブドメイン情報クラスのデータ変換
        /// </summary>
        /// <param name="source">ユニティ30のアクティブドメイン情報クラス</param>
        /// <param name="dest">ユニティV50のアクティブドメイン情報クラス</param>
        /// <returns>ユニティV50のアクティブドメイン情報クラス</returns>
        /// <remarks></remarks>
        public static CActiveDirectoryDomainInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref CActiveDirectoryDomainInfo dest)
        {
            // A new object is created only when dest is null. Passing an existing object
            // overwrites its three fields, which is why ConvertItem resets its variable before
            // each call.
            if ((dest == null))
            {
                dest = new CActiveDirectoryDomainInfo();
            }

            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

        /// <summary>
        /// 認証サーバ情報クラスのデータ変換
        /// </summary>
        /// <param name="source">ユニティV30のサーバー設定クラス</param>
        /// <returns>ユニティV50の認証サーバ情報クラス</returns>
        /// <remarks></remarks>
        public static CAuthenticationServerInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting source)
        {
            // Builds the primary server entry (slot 1) from the server-level settings for the
            // source's server type.
            CAuthenticationServerInfo cAuthenticationServerInfo = new CAuthenticationServerInfo();
            // Both variables point to the one object, so writes through either name change the
            // entry that is returned.
            CAuthenticationServerInfo cAuthenticationServerInfoTagert = cAuthenticationServerInfo;
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    // Each of the three server types gets Index "1" and IsEntryInfo true. This
                    // matches ConvertItem, which starts its padding at slot 2 after this call.
                    cAuthenticationServerInfoTagert.Index = "1";
                    cAuthenticationServerInfoTagert.IsEntryInfo = true;
                    cAuthenticationServerInfoTagert.ServerName = source.ActiveDirectoryDomain;
                    cAuthenticationServerInfoTagert.ServerType = "ActiveDirectory";
                    cAuthenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    CEnumDefine.EEditFlag enmActiveDirectoryEditFlag = cAuthenticationServerInfo.EditFlag;
                    SetEditFlag(ref enmActiveDirectoryEditFlag);
                    break;
                case "Nds":
                    cAuthenticationServerInfoTagert.Index = "1";
                    cAuthenticationServerInfoTagert.IsEntryInfo = true;
                    cAuthenticationServerInfo.ServerType = "Nds";
                    // For NDS, the tree is used as the server name. The context is stored only in
                    // NdsInfo.
                    cAuthenticationServerInfo.ServerName = source.NdsTree;
                    cAuthenticationServerInfo.NdsInfo.NdsTree = source.NdsTree;
                    cAuthenticationServerInfo.NdsInfo.NdsContext = source.NdsContext;
                    CEnumDefine.EEditFlag enmNdsEditFlag = cAuthenticationServerInfo.EditFlag;
                    SetEditFlag(ref enmNdsEditFlag);
                    break;
                case "Ntlm":
                    cAuthenticationServerInfoTagert.Index = "1";
                    cAuthenticationServerInfoTagert.IsEntryInfo = true;
                    cAuthenticationServerInfoTagert.ServerType = "Ntlm";
                    // For NTLM, the domain serves both as the server name and as the NtlmInfo
                    // domain.
                    cAuthenticationServerInfo.ServerName = source.NtlmDomain;
                    cAuthenticationServerInfo.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    CEnumDefine.EEditFlag enmNtlmEditFlag = cAuthenticationServerInfo.EditFlag;
                    SetEditFlag(ref enmNtlmEditFlag);
                    break;
                // Any other server type returns an entry with only its constructor defaults.
                // ConvertItem calls this overload only for the three listed types.
                default:
                    break;
            }
            return cAuthenticationServerInfo;
        }
        /// <summary>
        /// アクティブドメイン情報クラスのデータ変換
        /// </summary>
        /// <param name="source">ユニティ30のアクティブドメイン情報クラス</param>
        /// <returns>ユニティV50の認証サーバ情報クラス</returns>
        /// <remarks></remarks>
        public static CAuthenticationServerInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // The nested initializer sets ActiveDirectoryDomain on the ActiveDirectoryInfo object
            // the constructor already created; it does not build a new one. If that property were
            // null after construction, this line would throw a NullReferenceException. Entry goes
            // through System.Convert.ToBoolean, so its value must be one that this method accepts.
            CAuthenticationServerInfo cAuthenticationServerInformation = new CAuthenticationServerInfo
            {
                Index = source.Index,
                IsEntryInfo = System.Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain }
            };
            CEnumDefine.EEditFlag enmActiveDirectoryEditFlag = cAuthenticationServerInformation.EditFlag;
            SetEditFlag(ref enmActiveDirectoryEditFlag);
            return cAuthenticationServerInformation;
        }

        #endregion

        #region "Privateメソッド"
        /// <summary>
        /// Changes a Deleted flag to Appended and leaves every other value as it is. The value is
        /// changed through the ref parameter, so it reaches only the variable the caller passes in.
        /// </summary>
        private static void SetEditFlag(ref CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == CEnumDefine.EEditFlag.Deleted)
            {
                // If Delete, Add processing
                enmEditFlag = CEnumDefine.EEditFlag.Appended;
            }
        }
        #endregion
    }
}
