/*
 * Converts a 3.0 authentication setting into its 7.11 form. ConvertItem fills the destination in
 * this order: edit flag, common mode, auth mode with its server function limits, the Active
 * Directory domain list, a fixed 20-slot authentication server list, track type, and finally the
 * public user's function limits and print quotas. The ConvertList overloads each map one item: a
 * domain info onto a domain info, the server setting onto server slot 1, or a domain info onto a
 * server slot. ConvertItem writes into the destination's nested objects in place, so those objects
 * must already exist.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.Common;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth
{
    /// <summary>
    /// 認証情報Version7.11への変換処理
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// 認証情報アイテム変換
        /// </summary>
        /// <param name="source">変換元アイテム</param>
        /// <param name="dest">変換先アイテム</param>
        /// <param name="IsMonochrome">モノクロ機フラグ</param>
        /// <returns>Version7.11への変換アイテム</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting dest, bool IsMonochrome)
        {
            // One loop index is shared by the domain copy, the server-slot loop and the blank-slot
            // fill.
            int i = 0;

            // When the ref argument is null, a new setting is created and passed back through
            // dest, so the caller's variable points at the returned object. A non-null argument is
            // filled in place.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting();
            }
            String strAuthType;

            // 実行モード情報取得・書き込み
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // 共通設定書き込み
            CCommonMode oCommonMode = dest.CommonMode;
            oCommonMode.LimitAction = source.CommonMode.LimitAction;
            // On/off values from the source pass through CCommon.ChengeBoolean before they are
            // stored in the destination's Is* properties.
            oCommonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            oCommonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            // 認証モード情報取得
            CAuthMode oAuthMode = dest.AuthMode;
            // The auth type is kept in a local because it later decides whether any server entries
            // are produced.
            strAuthType = source.AuthMode.AuthType;
            oAuthMode.AuthType = source.AuthMode.AuthType;
            oAuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
            oAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            oAuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            oAuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            // サーバー情報取得
            CServerSetting oServerSetting = oAuthMode.ServerSetting;
            //機能制限
            CFunctionLimit fl = oServerSetting.FunctionLimit;
            // The Is* flags come from the source's EnableX values. The string *2 flags below are
            // chosen from the source's IsEnableX properties, and at server level they are only
            // ever All or Off.
            fl.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            fl.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            fl.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            fl.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            fl.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);            
            fl.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                fl.EnableCopy2 = "All";
            }
            else
            {
                fl.EnableCopy2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                fl.EnableScan2 = "All";
            }
            else
            {
                fl.EnableScan2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                fl.EnablePrintSend2 = "All";
            }
            else
            {
                fl.EnablePrintSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                fl.EnableFaxSend2 = "All";
            }
            else
            {
                fl.EnableFaxSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                fl.EnablePrint2 = "All";
            }
            else
            {
                fl.EnablePrint2 = "Off";
            }

            // ユーザー認証情報取得
            CActiveDirectoryDomainInfo oActiveDirectoryDomainInfo = null;
            // These server values are copied unchanged for every auth type; only the server entry
            // list below depends on the type.
            oServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            oServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            oServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            oServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            oServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            oServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            oServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A new list replaces whatever the destination held, so converting twice into the same
            // object does not pile up entries.
            oServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
            
            // Every source domain is copied here with no limit. The server list further down takes
            // at most 19 of them.
            for (i = 0; i <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1); i++)
            {
                // Resetting to null before each call makes ConvertList create a new object per
                // entry; otherwise the same instance would be added again and overwritten each
                // time.
                oActiveDirectoryDomainInfo = null;
                oServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref oActiveDirectoryDomainInfo));
            }

            // サーバー登録情報取得
            int intCounter = 1;
            // intCounter holds the next free slot number. It starts at 1, so when no server entry
            // is produced the fill loop creates slots 1 to 20.
            oServerSetting.AuthenticationServerInfoList = new CAuthenticationServerInfoList();

            // Entries are produced only when the auth type is Server. Any other type, or a server
            // type not matched below, leaves the whole list to the blank fill.
            if (strAuthType == "Server")
            {
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    // Slot 1 is built from the server setting itself, then up to 19 domains
                    // follow. With 3 domains the list holds 4 entries and intCounter ends at 5;
                    // with 25 domains only the first 19 are taken and intCounter ends at 21.
                    case "ActiveDirectory":
                        
                        oServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intCounter = 2;
                        for (i = 0; i <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1); i++)
                        {
                            // The cap of 19 plus slot 1 gives 20 entries, which matches the limit
                            // of the blank fill below.
                            if (i < 19)
                            {
                                oServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                intCounter = intCounter + 1;
                            }
                        }
                        break;

                    // For Nds, ConvertList gives the single entry IsEntryInfo false and assigns no
                    // Index. intCounter still moves to 2, so the blanks start at slot 2.
                    case "Nds":
                        
                        oServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intCounter = 2;
                        break;

                    case "Ntlm":
                        
                        oServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intCounter = 2;
                        break;
                }
            }

            // サーバー登録情報（空欄）を充足
            if (intCounter <= 20)
            {
                // Pads the list to 20 entries with empty items, each numbered by its position.
                // With intCounter 5 this adds slots 5 to 20, sixteen items; with intCounter 21 the
                // loop does not run.
                for (i = intCounter; i <= 20; i++)
                {
                    CAuthenticationServerInfo oAuthenticationServerInfo = new CAuthenticationServerInfo();
                    oAuthenticationServerInfo.Index = i.ToString();
                    oServerSetting.AuthenticationServerInfoList.Add(oAuthenticationServerInfo);
                }
            }

            // 部署認証情報取得
            dest.TrackMode.TrackType = source.TrackMode.TrackType;

            // パブリックユーザ情報取得
            CAuthUserSetting oPublicUserSetting = dest.PublicUserSetting;

            oPublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            oPublicUserSetting.UserType = source.PublicUserSetting.UserType;
            oPublicUserSetting.Address = source.PublicUserSetting.Address;
            oPublicUserSetting.UserName = source.PublicUserSetting.UserName;
            oPublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            oPublicUserSetting.Password = source.PublicUserSetting.Password;
            oPublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            oPublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            oPublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

            CFunctionLimit ufl = oPublicUserSetting.FunctionLimit;
            ufl.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            ufl.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            ufl.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            ufl.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            ufl.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            ufl.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);

            // For the public user, fax send and scan also depend on color send. Enabled with color
            // send gives All, enabled without it gives BlackOnly, and disabled gives Off, on
            // monochrome and color devices alike.
            if(source.PublicUserSetting.FunctionLimit.IsEnableFaxSend){
                if(source.PublicUserSetting.ColorSend.IsSend){
                    ufl.EnableFaxSend2 = "All";
                    }else{
                    ufl.EnableFaxSend2 = "BlackOnly";
                }
            } else {
                ufl.EnableFaxSend2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    ufl.EnableScan2 = "All";
                }
                else
                {
                    ufl.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                ufl.EnableScan2 = "Off";
            }

            // On a monochrome device, copy, print and print-send map only to All or Off, and the
            // color and black-and-white print permissions are ignored.
            if (IsMonochrome == true)
            {
                if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                {
                    ufl.EnableCopy2 = "All";
                }
                else
                {
                    ufl.EnableCopy2 = "Off";
                }

                if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                {
                    ufl.EnablePrint2 = "All";
                }
                else
                {
                    ufl.EnablePrint2 = "Off";
                }


                if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                {
                    ufl.EnablePrintSend2 = "All";
                }
                else
                {
                    ufl.EnablePrintSend2 = "Off";
                }
            }
            else
            {
                // On a color device an enabled function becomes All when color printing is
                // allowed, or BlackOnly when only black-and-white printing is allowed. If neither
                // is allowed, the field is not assigned and keeps its earlier value.
                if(source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                {
                    // These checks read the source's print permissions because the destination's
                    // ColorPrint and BwPrint are filled only further down.
                    if(source.PublicUserSetting.ColorPrint.IsPrint) {
                        ufl.EnablePrint2 = "All";
                    } else if (source.PublicUserSetting.BwPrint.IsPrint) {
                        ufl.EnablePrint2 = "BlackOnly";
                    }
                } else {
                    ufl.EnablePrint2 = "Off";
                }


                if(source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                {
                    if(source.PublicUserSetting.ColorPrint.IsPrint) {
                        ufl.EnablePrintSend2 = "All";
                    } else if (source.PublicUserSetting.BwPrint.IsPrint) {
                        ufl.EnablePrintSend2 = "BlackOnly";
                    }
                } else {
                    ufl.EnablePrintSend2 = "Off";
                }

                if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                {
                    if (source.PublicUserSetting.ColorPrint.IsPrint)
                    {
                        ufl.EnableCopy2 = "All";
                    }
                    else if (source.PublicUserSetting.BwPrint.IsPrint)
                    {
                        ufl.EnableCopy2 = "BlackOnly";
                    }
                }
                else
                {
                    ufl.EnableCopy2 = "Off";
                }
            }

            // Quota limits are copied as they are; only the on/off and permission values pass
            // through ChengeBoolean.
            CTotalPrint oTotalPrint = oPublicUserSetting.TotalPrint;
            oTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            oTotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            CBwPrint oBwPrint = oPublicUserSetting.BwPrint;
            oBwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            oBwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            oBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            CColorPrint oColorPrint = oPublicUserSetting.ColorPrint;
            oColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            oColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            oColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            oPublicUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
            return dest;
        }

        /// <summary>
        /// サーバー登録情報リスト変換（サーバー登録情報と同じ）に変換
        /// </summary>
        /// <param name="source">変換元アイテム</param>
        /// <param name="dest">変換先アイテム</param>
        /// <returns>Version7.11への変換リストアイテム</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)

        {
            // This uses the same ref pattern as ConvertItem: a null argument gets a new object,
            // which is both stored in dest and returned.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo oActiveDirectoryDomainInfo = dest;
            // Index, Entry and domain are copied unchanged, so an entry's Index follows the source
            // and not its position in the list.
            oActiveDirectoryDomainInfo.Index = source.Index;
            oActiveDirectoryDomainInfo.Entry = source.Entry;
            oActiveDirectoryDomainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

        /// <summary>
        /// サーバー登録情報アイテム（1．ActiveDirectory設定）変換
        /// </summary>
        /// <param name="source">変換元アイテム</param>
        /// <returns>Version7.11への変換アイテム</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting source)
        {
            // The result depends only on ServerType; for any value other than the three cases, the
            // constructor defaults are returned.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            // EditFlag is a property and cannot be passed by ref, so each case copies it to a
            // local, lets SetEditFlag act on it, and writes it back.
            switch (source.ServerType)
            {
                // The domain serves as both the server name and the Active Directory domain of a
                // slot that is fixed at index 1 and marked as an entry.
                case "ActiveDirectory":
                    dest.Index = "1";
                    dest.IsEntryInfo = true;
                    dest.ServerName = source.ActiveDirectoryDomain;
                    dest.ServerType = "ActiveDirectory";
                    dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                    break;

                // The Nds case sets no Index, ServerType or ServerName, so these keep their
                // constructor values.
                case "Nds":
                    dest.IsEntryInfo = false;
                    { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                    break;

                // The NTLM case mirrors the Active Directory case, with the NTLM domain used as
                // the server name.
                case "Ntlm":
                    dest.Index = "1";
                    dest.IsEntryInfo = true;
                    dest.ServerType = "Ntlm";
                    dest.ServerName = source.NtlmDomain;
                    dest.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                    break;
            }

            return dest;
        }

		/// <summary>
		/// サーバー登録情報アイテム（1．ActiveDirectory設定以外）変換
		/// </summary>
		/// <param name="source">変換元アイテム</param>
		/// <returns>Version7.11への変換アイテム</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo  source)
        {
            // The nested ActiveDirectoryInfo initializer sets a property on the object the
            // constructor already created rather than assigning a new one, so that object must be
            // non-null. Entry goes through System.Convert.ToBoolean, which throws if the value
            // cannot be read as a boolean.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
				IsEntryInfo = System.Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
				ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = 
                {
                    ActiveDirectoryDomain = source.ActiveDirectoryDomain,
                }
            };
            { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }

            // Unlike the domain-to-domain overload, this one takes no destination and always
            // returns a new object.
            return dest;
        }
        
        /// <summary>
        /// 端末データ変換の為の個別編集項目書き込み
        /// </summary>
        /// <param name="enmEditFlag">編集区分</param>
        private static void SetEditFlag(ref EEditFlag enmEditFlag)
        {
            if (enmEditFlag == EEditFlag.Registered)
            {
                enmEditFlag = EEditFlag.Registered;
            }
        }

    }
}
