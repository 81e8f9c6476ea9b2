/*
 * Converts a V30 user-authentication setting into its V50 counterpart by copying values field by
 * field into a destination object that the caller may pass in or leave null. ConvertItem walks the
 * common mode, the auth mode with its server settings, the track mode and the public user setting
 * in turn. It calls the ConvertList overloads for each Active Directory domain entry and for each
 * authentication server entry. When the auth type is "Server", the primary server is placed first
 * in the authentication server list. The list is then padded with blank numbered entries, so it
 * always ends with exactly 20 items.
 */
using System;

using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV50.Common;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV50;
using DestV50 = DRADEVIO.bt.psa.v4.DataObjectV50;
using Device = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using v3Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV50.UserAuth
{
    /// <summary>
    /// ユーザ認証情報
    /// </summary>
    public class CAuthSetting
    {
        #region [メソッド]
        /// <summary>
        /// UserAuthを変換する
        /// </summary>
        /// <param name="source">設定情報</param>
        /// <param name="dest">型変換設定</param>
        /// <returns>型変換した設定情報</returns>
        public static DestV50.Device.UserAuth.CAuthSetting ConvertItem(v3Device.CAuthSetting source, ref DestV50.Device.UserAuth.CAuthSetting dest)
        {
            // One shared loop counter, reused by the domain-list loop, the Active Directory server
            // loop and the padding loop; each loop resets it before use.
            int index = 0;

            // A null destination is replaced by a new object, and because dest is passed by ref
            // the caller's variable then points at it too. The same object is returned.
            if (dest == null)
            {
                dest = new DestV50.Device.UserAuth.CAuthSetting();
            }
            // Keeps the V30 auth type so that the server-list step further down can check whether
            // server authentication is selected.
            string chengeType;
            DestV50.Device.UserAuth.CAuthSetting destAuthSetting = dest;
            // The edit flag is translated by CCommon.GetEditFlag rather than copied, since the V30
            // and V50 flag types differ.
            destAuthSetting.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            //CommonMode
            {
                // The sub-objects (CommonMode, AuthMode, ServerSetting and so on) are read from
                // the destination rather than created here. A dest whose sub-object is null would
                // throw at the first assignment.
                DestV50.Device.UserAuth.Parameter.CCommonMode single = destAuthSetting.CommonMode;
                single.LimitAction = source.CommonMode.LimitAction;
                // CCommon.ChengeBoolean turns each V30 on/off value into the bool that the V50
                // "Is…On" properties expect.
                single.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
                single.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
            }

            //AuthMode
            {
                DestV50.Device.UserAuth.Parameter.CAuthMode single1 = destAuthSetting.AuthMode;
                chengeType = source.AuthMode.AuthType;

                single1.AuthType = source.AuthMode.AuthType;
                single1.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
                single1.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                single1.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
                single1.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

                //ServerSetting
                {
                    // Everything in this block fills the server settings of the auth mode:
                    // function limits, the server fields, the domain list and the 20-slot
                    // authentication server list.
                    DestV50.Device.UserAuth.Parameter.CServerSetting single2 = single1.ServerSetting;

                    DestV50.Device.UserAuth.Parameter.CFunctionLimit funcitonLimit = single2.FunctionLimit;
                    funcitonLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
                    funcitonLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
                    funcitonLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
                    funcitonLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
                    funcitonLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
                    funcitonLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);

                    // Each V50 "…2" limit has only two states here, "All" or "Off", and is chosen
                    // from the source's IsEnable flag. Unlike the public user limits below, color
                    // versus black-only is not considered.
                    if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
                    {
                        funcitonLimit.EnableCopy2 = "All";
                    }
                    else
                    {
                        funcitonLimit.EnableCopy2 = "Off";
                    }

                    if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
                    {
                        funcitonLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        funcitonLimit.EnableScan2 = "Off";
                    }

                    if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
                    {
                        funcitonLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        funcitonLimit.EnablePrintSend2 = "Off";
                    }

                    if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
                    {
                        funcitonLimit.EnableFaxSend2 = "All";
                    }
                    else
                    {
                        funcitonLimit.EnableFaxSend2 = "Off";
                    }

                    if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
                    {
                        funcitonLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        funcitonLimit.EnablePrint2 = "Off";
                    }

                    //ActiveDirectoryDomainInfo
                    DestV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo destActiveDirectoryDomainInfo = null;
                    // Plain server fields are copied unchanged, whatever the server type, so that
                    // settings for inactive server types carry across too.
                    single2.ServerType = source.AuthMode.ServerSetting.ServerType;
                    single2.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    single2.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    single2.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    single2.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    single2.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    single2.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                    // A fresh list replaces any domain list the destination already held, so
                    // calling this twice does not duplicate entries.
                    single2.ActiveDirectoryDomainInfoList = new DestV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // The upper bound is Count - 1 with an inclusive loop. An empty source list
                    // gives -1, and the loop body never runs.
                    int num = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                    for (index = 0; index <= num; index++)
                    {
                        // Reset to null before each call so that ConvertList creates a new object
                        // for every entry. A leftover reference would make the next call overwrite
                        // and reuse the entry that was just added.
                        destActiveDirectoryDomainInfo = null;
                        single2.ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index], ref destActiveDirectoryDomainInfo));
                    }

                    // Holds the number of the next free slot in the authentication server list,
                    // starting at 1. The padding step later fills from this value up to 20.
                    int authenticationServerInfoIndex = 1;
                    // The authentication server list is also rebuilt from empty for each
                    // conversion.
                    single2.AuthenticationServerInfoList = new DestV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList();

                    // Only server authentication adds real server entries. Any other auth type
                    // leaves the counter at 1, and the list becomes 20 blank entries numbered "1"
                    // to "20".
                    if (chengeType == "Server")
                    {
                        switch (source.AuthMode.ServerSetting.ServerType)
                        {
                            // With Active Directory, slot 1 is the primary domain from the server
                            // setting, and the domain-list entries follow it.
                            case "ActiveDirectory":
                                {
                                    // The default server is the name of the default Active
                                    // Directory domain, whereas the Nds and Ntlm cases use the
                                    // slot number "1".
                                    single2.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                                    single2.AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting));
                                    // Slot 1 is now taken, so the padding will start at 2 unless
                                    // domain entries follow.
                                    authenticationServerInfoIndex = 2;

                                    // ActiveDirectoryDomainInfoList
                                    int loopCount = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                                    // Example: with 3 domains, the entries for indexes 0 to 2 are
                                    // added and the counter goes from 2 to 5. With 25 domains,
                                    // only indexes 0 to 18 are added and the counter reaches 21.
                                    for (index = 0; index <= loopCount; index++)
                                    {
                                        // 20件まで
                                        if (index < 19)
                                        {
                                            // The limit is 19 because slot 1 is already used by
                                            // the primary domain, which keeps the total at 20.
                                            // These entries keep their own Index from the source.
                                            single2.AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
                                            authenticationServerInfoIndex++;
                                        }
                                    }
                                    break;
                                }
                            // Nds and Ntlm each get only the single primary entry built from the
                            // server setting, with no extra list.
                            case "Nds":
                                {
                                    // The default server points at slot "1", the entry added just
                                    // below.
                                    single2.DefaultServer = "1";

                                    single2.AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting));
                                    authenticationServerInfoIndex = 2;
                                    break;
                                }
                            // Ntlm follows the same pattern as Nds: one primary entry in slot 1,
                            // with the padding starting from 2.
                            case "Ntlm":
                                {
                                    single2.DefaultServer = "1";

                                    single2.AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting));
                                    authenticationServerInfoIndex = 2;
                                    break;
                                }
                        }
                    }
                    // The padding runs only while a slot is still free. After the 25-domain case
                    // above, the counter is 21 and nothing is added.
                    if (authenticationServerInfoIndex <= 20)
                    {
                        // Blank entries fill the slots from the counter through 20 inclusive.
                        // Example: with Nds, the counter is 2, so 19 blanks are added after the
                        // primary entry, giving 20 in all.
                        for (index = authenticationServerInfoIndex; index <= 20; index++)
                        {
                            DestV50.Device.UserAuth.Parameter.CAuthenticationServerInfo authenticationServerInfo = new Device.Parameter.CAuthenticationServerInfo();
                            // A blank entry's Index is its slot number as a string. This assumes
                            // that the entries added earlier filled slots 1 to counter - 1.
                            authenticationServerInfo.Index = index.ToString();
                            single2.AuthenticationServerInfoList.Add(authenticationServerInfo);
                        }
                    }
                }
            }

            //TrackMode
            {
                // Only the track type is carried over from the track mode.
                DestV50.Device.UserAuth.Parameter.CTrackMode single1 = destAuthSetting.TrackMode;

                single1.TrackType = source.TrackMode.TrackType;
            }

            //PublicUserSetting        
            {
                // The public user setting is copied field by field. Its function limits then get
                // three-state values that depend on the color and black-and-white settings.
                DestV50.Device.UserAuth.Parameter.CAuthUserSetting destPublicUserSettingMode = destAuthSetting.PublicUserSetting;

                destPublicUserSettingMode.AuthNo = source.PublicUserSetting.AuthNo;
                destPublicUserSettingMode.UserType = source.PublicUserSetting.UserType;
                destPublicUserSettingMode.Address = source.PublicUserSetting.Address;
                destPublicUserSettingMode.UserName = source.PublicUserSetting.UserName;
                destPublicUserSettingMode.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                destPublicUserSettingMode.Password = source.PublicUserSetting.Password;
                destPublicUserSettingMode.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                destPublicUserSettingMode.TrackID = source.PublicUserSetting.TrackID;
                destPublicUserSettingMode.TrackName = source.PublicUserSetting.TrackName;
                // The bool limits are copied first. The "…2" string limits below are derived from
                // the source's flags and color settings, not from these destination values.
                DestV50.Device.UserAuth.Parameter.CFunctionLimit funcitonLimit1 = destPublicUserSettingMode.FunctionLimit;

                funcitonLimit1.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
                funcitonLimit1.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
                funcitonLimit1.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
                funcitonLimit1.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
                funcitonLimit1.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
                funcitonLimit1.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);

                // Print, print-send and copy use the same rule: disabled gives "Off", color
                // printing allowed gives "All", and otherwise black-and-white printing allowed
                // gives "BlackOnly".
                if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                {
                    if (source.PublicUserSetting.ColorPrint.IsPrint)
                    {
                        funcitonLimit1.EnablePrint2 = "All";
                    }
                    else if (source.PublicUserSetting.BwPrint.IsPrint)
                    {
                        // If the function is enabled but neither color nor black-and-white
                        // printing is allowed, no branch matches. EnablePrint2 then keeps whatever
                        // value the destination already had.
                        funcitonLimit1.EnablePrint2 = "BlackOnly";
                    }
                }
                else
                {
                    funcitonLimit1.EnablePrint2 = "Off";
                }

                // Same rule as for print. An enabled print-send with neither print mode allowed
                // leaves EnablePrintSend2 untouched.
                if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                {
                    if (source.PublicUserSetting.ColorPrint.IsPrint)
                    {
                        funcitonLimit1.EnablePrintSend2 = "All";
                    }
                    else if (source.PublicUserSetting.BwPrint.IsPrint)
                    {
                        funcitonLimit1.EnablePrintSend2 = "BlackOnly";
                    }
                }
                else
                {
                    funcitonLimit1.EnablePrintSend2 = "Off";
                }

                // Scan and fax send use the color send flag instead of the print flags. Enabled
                // without color send always gives "BlackOnly", so there is no unchanged case here.
                if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
                {
                    if (source.PublicUserSetting.ColorSend.IsSend)
                    {
                        funcitonLimit1.EnableScan2 = "All";
                    }
                    else
                    {
                        funcitonLimit1.EnableScan2 = "BlackOnly";
                    }
                }
                else
                {
                    funcitonLimit1.EnableScan2 = "Off";
                }

                // Copy follows the print rule: "All" for color printing, "BlackOnly" for
                // black-and-white only, and otherwise the existing value is kept.
                if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                {
                    if (source.PublicUserSetting.ColorPrint.IsPrint)
                    {
                        funcitonLimit1.EnableCopy2 = "All";
                    }
                    else if (source.PublicUserSetting.BwPrint.IsPrint)
                    {
                        funcitonLimit1.EnableCopy2 = "BlackOnly";
                    }
                }
                else
                {
                    funcitonLimit1.EnableCopy2 = "Off";
                }

                // Fax send follows the scan rule: color send gives "All", and any other enabled
                // state gives "BlackOnly".
                if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
                {
                    if (source.PublicUserSetting.ColorSend.IsSend)
                    {
                        funcitonLimit1.EnableFaxSend2 = "All";
                    }
                    else
                    {
                        funcitonLimit1.EnableFaxSend2 = "BlackOnly";
                    }
                }
                else
                {
                    funcitonLimit1.EnableFaxSend2 = "Off";
                }

                //TotalPrint
                DestV50.Device.UserAuth.Parameter.CTotalPrint totalPrint = destPublicUserSettingMode.TotalPrint;
                // The print counters and limits are copied after the derived strings. This order
                // does not matter, because the strings above read only from the source.
                totalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                totalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

                //BwPrint
                DestV50.Device.UserAuth.Parameter.CBwPrint bwPrint = destPublicUserSettingMode.BwPrint;
                bwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
                bwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
                bwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                //ColorPrint
                DestV50.Device.UserAuth.Parameter.CColorPrint colorPrint = destPublicUserSettingMode.ColorPrint;
                colorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
                colorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
                colorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                //ColorSend
                destPublicUserSettingMode.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
            }

            // Returns the same object as the ref parameter, either the caller's or the one created
            // at the start.
            return dest;
        }

        /// <summary>
        /// CActiveDirectoryDomainInfoを変換する
        /// </summary>
        /// <param name="source">変換前</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先情報</returns>
        public static DestV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v3Device.Parameter.CActiveDirectoryDomainInfo source, ref DestV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // As with ConvertItem, a null destination is allocated here and passed back through
            // the ref parameter. A non-null destination is overwritten in place.
            if (dest == null)
            {
                dest = new DestV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }
            DestV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo destActiveDirectoryDomainInfo = dest;
            // Only the index, entry flag and domain name exist on a domain entry, and all three
            // are copied as they are.
            destActiveDirectoryDomainInfo.Index = source.Index;
            destActiveDirectoryDomainInfo.Entry = source.Entry;
            destActiveDirectoryDomainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

        /// <summary>
        /// CAuthenticationServerInfoを変換する
        /// </summary>
        /// <param name="source">変換前</param>
        /// <returns>変換先情報</returns>
        public static DestV50.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v3Device.Parameter.CServerSetting source)
        {
            // Always creates a new entry, so this overload needs no destination parameter. A
            // server type other than the three cases returns it with default values.
            DestV50.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DestV50.Device.UserAuth.Parameter.CAuthenticationServerInfo();

            DestV50.Device.UserAuth.Parameter.CAuthenticationServerInfo destAuthenticationServerInfo = dest;
            // The server type decides which name becomes ServerName and which type-specific
            // sub-object is filled. In every matched case, the entry takes slot "1" and is marked
            // as entered.
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    {
                        // Slot "1" matches ConvertItem, which always adds this entry first and
                        // numbers the padding after it.
                        destAuthenticationServerInfo.Index = "1";
                        destAuthenticationServerInfo.IsEntryInfo = true;
                        destAuthenticationServerInfo.ServerName = source.ActiveDirectoryDomain;

                        destAuthenticationServerInfo.ServerType = "ActiveDirectory";

                        // The domain is written both to ServerName and to the Active Directory
                        // sub-object, so both views of the entry agree.
                        destAuthenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

                        DestV50.Device.Common.CEnumDefine.EEditFlag enmEditFlag = destAuthenticationServerInfo.EditFlag;
                        UserAuth.CAuthSetting.SetEditFlag(ref enmEditFlag);
                        break;
                    }
                case "Nds":
                    {
                        destAuthenticationServerInfo.Index = "1";
                        destAuthenticationServerInfo.IsEntryInfo = true;

                        destAuthenticationServerInfo.ServerType = "Nds";
                        // For Nds the tree name acts as the server name, while the context is
                        // stored only in the Nds sub-object.
                        destAuthenticationServerInfo.ServerName = source.NdsTree;

                        destAuthenticationServerInfo.NdsInfo.NdsTree = source.NdsTree;
                        destAuthenticationServerInfo.NdsInfo.NdsContext = source.NdsContext;

                        DestV50.Device.Common.CEnumDefine.EEditFlag enmEditFlag = destAuthenticationServerInfo.EditFlag;
                        UserAuth.CAuthSetting.SetEditFlag(ref enmEditFlag);
                        break;
                    }
                case "Ntlm":
                    {
                        destAuthenticationServerInfo.Index = "1";
                        destAuthenticationServerInfo.IsEntryInfo = true;

                        destAuthenticationServerInfo.ServerType = "Ntlm";
                        // For Ntlm the domain serves as the server name and is repeated in the
                        // Ntlm sub-object.
                        destAuthenticationServerInfo.ServerName = source.NtlmDomain;

                        destAuthenticationServerInfo.NtlmInfo.NtlmDomain = source.NtlmDomain;

                        DestV50.Device.Common.CEnumDefine.EEditFlag enmEditFlag = destAuthenticationServerInfo.EditFlag;
                        UserAuth.CAuthSetting.SetEditFlag(ref enmEditFlag);
                        break;
                    }
            }
            return dest;
        }
        /// <summary>
        /// CAuthenticationServerInfoを変換する
        /// </summary>
        /// <param name="source">変換前</param>
        /// <returns>変換先情報</returns>
        public static DestV50.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v3Device.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Builds an authentication server entry from one V30 domain entry. The Index is taken
            // from the source, not from the slot position.
            DestV50.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DestV50.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo =
                {
                    ActiveDirectoryDomain = source.ActiveDirectoryDomain
                }
            };
            DestV50.Device.Common.CEnumDefine.EEditFlag enmEditFlag = dest.EditFlag;
            UserAuth.CAuthSetting.SetEditFlag(ref enmEditFlag);
            return dest;
        }

        /// <summary>
        /// Maps the Appended edit state to Modified through the ref parameter and leaves every
        /// other state as it was.
        /// </summary>
        private static void SetEditFlag(ref DestV50.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == DestV50.Device.Common.CEnumDefine.EEditFlag.Appended)
            {
                enmEditFlag = DestV50.Device.Common.CEnumDefine.EEditFlag.Modified;
            }
        }


        #endregion
    }
}
