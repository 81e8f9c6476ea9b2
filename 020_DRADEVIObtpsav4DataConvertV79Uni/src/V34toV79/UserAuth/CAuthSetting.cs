/*
 * Converts the version 3.4 user-authentication setting into its version 7.9 form. ConvertItem
 * fills a supplied or newly created target in order: edit flag, common mode, authentication mode
 * with server function limits, Active Directory candidates, the authentication server list, track
 * mode, and the public user with its print and send limits. Old boolean limits also produce new
 * three-state strings, "All", "BlackOnly" or "Off". The ConvertList overloads build single list
 * entries. Those that produce server entries pass their edit flag through SetEditFlag, which turns
 * Modified into Appended.
 */
using System;
using System.Linq;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;
using V79P = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using V34P = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter;
using V34C = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common;
using V79C = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV79.UserAuth
{
    public class CAuthSetting
    {
        /// <summary>
        /// When dest is null a new target is created; otherwise the given object is filled in place
        /// and returned. Sub-objects such as CommonMode, AuthMode, ServerSetting, TrackMode and
        /// PublicUserSetting are dereferenced directly, so both source and target must already hold
        /// them.
        /// </summary>
        public static V79.CAuthSetting ConvertItem(V34.CAuthSetting source ,ref V79.CAuthSetting dest)
        {
            // The counter i is shared by the candidate copy loop, the server entry loop and the
            // padding loop, and each resets it before use.
            int i = 0;
            if (dest == null)
            {
                dest = new V79.CAuthSetting();
            }           
            // The edit flag is mapped by the shared common helper rather than copied.
            dest.EditFlag = UnityToUnity.V34toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            //// 共通設定
            {
                dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                dest.CommonMode.IsNoAuthPrintOn = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
                dest.CommonMode.IsNoAuthPullScanOn = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
            }
            //// 認証設定
             {
                string authtype;
                // The authentication type is kept in a local so the server list branch below can
                // test it after the other mode fields are copied.
                authtype = source.AuthMode.AuthType;
                dest.AuthMode.AuthType = source.AuthMode.AuthType;
                dest.AuthMode.IsListOn = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
                dest.AuthMode.IsBoxAdmin = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

                #region サーバー設定
                
                //// サーバー設定（制限機能設定）
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
                // Address manual input and scan to USB are assigned directly, without the boolean
                // helper the other limits use.
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
                // Ver7.05
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                {
                    // The three-state strings are derived from the source's own IsEnable members,
                    // not from the values just written to the target. A true value gives "All" and
                    // anything else gives "Off"; the server settings have no "BlackOnly" case.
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
                }
               

                //// サーバー設定（サーバ情報）
                V79P.CActiveDirectoryDomainInfo cActiveDomainInfo = null;
                dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                // A new list always replaces any existing one, and every source candidate is
                // copied with no cap, unlike the server list below, which takes at most 19.
                dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new V79P.CActiveDirectoryDomainInfoList();
                // MaxCount is the last valid index, so an empty source list gives -1 and the loop
                // body does not run.
                int MaxCount = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                i = 0;

                for (; i <= MaxCount; i++)
                {
                    // Resetting to null makes ConvertList allocate a new entry on each pass; if
                    // the previous object were kept, it would be overwritten and the list would
                    // hold the same instance repeatedly.
                    cActiveDomainInfo = null;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref cActiveDomainInfo));
                }

                // サーバー設定（サーバ情報(機器内リスト含む))
                int ListIndex = 1;
                dest.AuthMode.ServerSetting.AuthenticationServerInfoList = new V79P.CAuthenticationServerInfoList();
               // Server entries are added only when the authentication type equals "Server"
               // exactly; the comparison is ordinal and case-sensitive.
               if (authtype == "Server")
               {
                   switch (source.AuthMode.ServerSetting.ServerType)
                   {
                       case "ActiveDirectory":
                           // The primary Active Directory entry takes slot 1, then up to 19
                           // candidates follow. Example: with 3 candidates, ListIndex ends at 5
                           // and slots 5 to 20 are padded, giving 20 entries.
                           dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                           ListIndex = 2;
                           MaxCount = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                           i = 0;
                           for (; i <= MaxCount; i++)
                            {
                                // Stopping at index 19 caps the candidates at 19, so together with
                                // the primary entry no more than 20 slots are filled. ListIndex
                                // then ends at 21 and no padding is added.
                                if (i >= 19)
                                {
                                    break;
                                }
                                dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                ListIndex = ListIndex + 1;
                           }
                           break;
                       case "Nds":
                           // The primary NDS entry occupies slot 1, so padding starts at 2.
                           dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                           ListIndex = 2;
                           break;
                       case "Ntlm":
                           dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                           ListIndex = 2;
                           break;
                       // Other server types add nothing and leave ListIndex at 1, so all 20 slots
                       // are padding.
                       default:
                           break;
                   }
               }
               // Padding fills every remaining slot up to 20, so the list always ends with 20
               // entries whatever branch ran. It is skipped only when ListIndex has reached 21.
               if (ListIndex <= 20)
               {
                   for (i = ListIndex; i <= 20; i++)
                   {
                       V79P.CAuthenticationServerInfo info = new V79P.CAuthenticationServerInfo();
                       // Padding entries carry only their slot number as a decimal string and
                       // otherwise keep constructor defaults.
                       info.Index = i.ToString();
                       dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(info);
                   }
               }
                #endregion



               //// 機器ログ設定(ジョブログレンジを20%変換不能)
               dest.TrackMode.TrackType = source.TrackMode.TrackType;

               //// 公開ユーザー設定
                V79P.CAuthUserSetting oUser = dest.PublicUserSetting;
                {
                // The public user's identity, password and track fields are copied as they are,
                // with no conversion.
                oUser.AuthNo = source.PublicUserSetting.AuthNo;
                oUser.UserType = source.PublicUserSetting.UserType;
                oUser.Address = source.PublicUserSetting.Address;
                oUser.UserName = source.PublicUserSetting.UserName;
                oUser.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                oUser.Password = source.PublicUserSetting.Password;
                oUser.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                oUser.TrackID = source.PublicUserSetting.TrackID;
                oUser.TrackName = source.PublicUserSetting.TrackName;
                oUser.IconID = source.PublicUserSetting.IconID;

                    // 制限機能設定
                oUser.FunctionLimit.IsEnablePrint = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
                oUser.FunctionLimit.IsEnableScan = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
                oUser.FunctionLimit.IsEnablePrintSend = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
                oUser.FunctionLimit.IsEnableCopy = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
                oUser.FunctionLimit.IsEnableFaxSend = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
                oUser.FunctionLimit.IsEnableBox = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
                // Address manual input and scan to USB are assigned directly, as in the server
                // function limits.
                oUser.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                // Ver7.05
                oUser.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;


                {
                    // For print, print send and copy, an enabled limit becomes "All" when the
                    // source colour print flag is true and "BlackOnly" when only the monochrome
                    // print flag is true. If neither is true, the string is not assigned and keeps
                    // whatever value oUser already had. Example: IsEnablePrint true,
                    // ColorPrint.IsPrint false and BwPrint.IsPrint true give "BlackOnly". A
                    // disabled limit always gives "Off".
                    if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
                    {
                        // Ver7.05
                        if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                        {
                            oUser.FunctionLimit.EnablePrint2 = "All";
                        }
                        else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                        {
                            oUser.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        oUser.FunctionLimit.EnablePrint2 = "Off";
                    }

                    if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
                    {
                        // Ver7.05
                        if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                        {
                            oUser.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                        {
                            oUser.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        oUser.FunctionLimit.EnablePrintSend2 = "Off";
                    }


                    // Scan and fax send depend on the colour send flag instead and have no
                    // unassigned case: colour send true gives "All", otherwise "BlackOnly".
                    if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
                    {
                        // Ver7.05
                        if (source.PublicUserSetting.ColorSend.IsSend == true)
                        {
                            oUser.FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            oUser.FunctionLimit.EnableScan2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        oUser.FunctionLimit.EnableScan2 = "Off";
                    }

                    if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
                    {
                        // Ver7.05
                        if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                        {
                            oUser.FunctionLimit.EnableCopy2 = "All";
                        }
                        else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                        {
                            oUser.FunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        oUser.FunctionLimit.EnableCopy2 = "Off";
                    }

                    if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
                    {
                        // Ver7.05
                        if (source.PublicUserSetting.ColorSend.IsSend == true)
                        {
                            oUser.FunctionLimit.EnableFaxSend2 = "All";
                        }
                        else
                        {
                            oUser.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        oUser.FunctionLimit.EnableFaxSend2 = "Off";
                    }
                }

                //Totalプリント数制限設定（トータル印刷）
                V79P.CTotalPrint oPrint = oUser.TotalPrint;
                {
                    // The total, monochrome and colour print limits copy their counts directly and
                    // pass their on flags through the boolean helper.
                    oPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    oPrint.IsLimitOn = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
                }
                //Totalプリント数制限設定（モノクロ印刷）
                V79P.CBwPrint oBwPrint = oUser.BwPrint;
                {
                    oBwPrint.IsLimitOn = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
                    oBwPrint.IsPrint = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
                    oBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                }
                //Totalプリント数制限設定（フルカラー印刷）
                V79P.CColorPrint oColorPrint = oUser.ColorPrint;
                {
                    oColorPrint.IsLimitOn = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
                    oColorPrint.IsPrint = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print); ;
                    oColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                }
                V79P.CColorSend oColorSend = oUser.ColorSend;
                {
                    // The colour send flag is converted here, after the scan and fax strings
                    // above. Those read the source flag directly and so do not depend on this
                    // order.
                    oColorSend.IsSend = UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
                }
               }
            }
            // The returned object is the same instance left in dest.
            return dest;
        }

        //===============================================
        /// <summary>
        /// CActiveDirectoryDomainInfoの変換操作
        /// </summary>
        /// <param name="source">AD候補リスト(変換元)</param>
        /// <param name="dest">AD候補リスト(変換先)</param>
        public static V79P.CActiveDirectoryDomainInfo ConvertList(V34P.CActiveDirectoryDomainInfo source, ref V79P.CActiveDirectoryDomainInfo dest)
        {
            // A supplied dest is reused and overwritten; otherwise a new entry is made. Index,
            // Entry and the domain are copied unchanged, and the result is the same instance as
            // dest.
            if (dest == null)
            {
                dest = new V79P.CActiveDirectoryDomainInfo();
            }
            V79P.CActiveDirectoryDomainInfo adinfo = dest;
            adinfo.Index = source.Index;
            adinfo.Entry = source.Entry;
            adinfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }
        //===============================================
        /// <summary>
        /// 機器サーバー設定の変換操作
        /// </summary>
        /// <param name="source">サーバー設定(変換元)</param>
        public static V79P.CAuthenticationServerInfo ConvertList(V34P.CServerSetting source)
        {
             // Builds the primary server entry from the server type. Active Directory and NTLM
             // entries get slot "1", are marked as entries and take their domain as the server
             // name. An NDS entry only gets IsEntryInfo false, leaving index, type and name at
             // their defaults. Any other type returns the untouched new object.
             V79P.CAuthenticationServerInfo info = new V79P.CAuthenticationServerInfo();
             {
                 switch (source.ServerType)
                 {
                     // The edit flag is copied to a local, adjusted and written back because C#
                     // cannot pass a property by ref.
                     case "ActiveDirectory":
                         info.Index = "1";
                         info.IsEntryInfo = true;
                         info.ServerName = source.ActiveDirectoryDomain;
                         info.ServerType = "ActiveDirectory";  
                         info.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                         { var refEditFlag = info.EditFlag; SetEditFlag(ref refEditFlag); info.EditFlag = refEditFlag; }
                         //暗黙の1つ目として追加。
                         break;
                     case "Nds":
                         //機器展開中に追加
                         info.IsEntryInfo = false;
                         { var refEditFlag = info.EditFlag; SetEditFlag(ref refEditFlag); info.EditFlag = refEditFlag; }
                         break;
 
                     case "Ntlm":
                         info.Index = "1";
                         info.IsEntryInfo = true;
                         info.ServerType = "Ntlm";
                         info.ServerName = source.NtlmDomain;
                         info.NtlmInfo.NtlmDomain = source.NtlmDomain;
                         { var refEditFlag = info.EditFlag; SetEditFlag(ref refEditFlag); info.EditFlag = refEditFlag; }
                         //暗黙の1つ目として追加。
                         break;
                     default:
                         break;

                 }
             }
             return info;
        }

        //=============================================
        /// <summary>
        /// CActiveDirectoryDomainInfo->機器サーバー情報構造への変換
        /// </summary>
        /// <param name="source">AD候補リスト</param>
        public static V79P.CAuthenticationServerInfo ConvertList(V34P.CActiveDirectoryDomainInfo source)
        {
            // Builds one Active Directory server entry from a candidate, keeping the candidate's
            // own Index rather than a slot number. If Entry is a string, Convert.ToBoolean accepts
            // only true or false text in any case, returns false for null, and throws
            // FormatException otherwise.
            V79P.CAuthenticationServerInfo info = new V79P.CAuthenticationServerInfo()
            {
                Index =source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = {ActiveDirectoryDomain = source.ActiveDirectoryDomain},
            };
            { var refEditFlag = info.EditFlag; SetEditFlag(ref refEditFlag); info.EditFlag = refEditFlag; }
            return info;
         }
        //===============================================
        /// <summary>
        /// 機器展開時のフラグ調整
        /// </summary>
        /// <param name="enmEditFlag">編集フラグ</param>
        private static void SetEditFlag(ref V79C.CEnumDefine.EEditFlag enmEditFlag)
        {
            // Only Modified is changed, to Appended; every other flag value is left as it is.
            // Entries here are freshly constructed, so the result depends on the flag the
            // constructor assigns.
            if (enmEditFlag == V79C.CEnumDefine.EEditFlag.Modified)
            {
                enmEditFlag = V79C.CEnumDefine.EEditFlag.Appended;
            }
        }
    }
}
