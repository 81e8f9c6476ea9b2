/*
 * Maps the V34 user authentication settings onto the V711 model. ConvertItem is the entry point:
 * it copies the common, authentication, tracking and public user settings, passing most V34 flags
 * through CCommon.ChengeBoolean. It also derives the V711 text levels "All", "BlackOnly" and "Off"
 * from the V34 enable and colour flags. Three ConvertList overloads build the nested list entries:
 * one copies Active Directory domains as they are, one creates the first authentication server
 * from the server type, and one turns each domain into a further server entry. Server entries
 * built from source data pass their EditFlag through SetEditFlag, which turns Remove into
 * Appended.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV711.UserAuth
{
    using DataObjectV34.Device.Common;
    using bt.psa.v4.DataConvertV711.UnityToUnity.V34toV711.Common;

    public class CAuthSetting
    {
        public static DataObjectV711.Device.UserAuth.CAuthSetting ConvertItem(
            DataObjectV34.Device.UserAuth.CAuthSetting source,
            ref DataObjectV711.Device.UserAuth.CAuthSetting dest)
        {
            // A shared loop counter used by the domain copy, the server list fill and the padding
            // loop. Each loop sets it again before use.
            int intIndex = 0;

            // The caller may pass an existing object to fill. When it passes null, a new one is
            // made and handed back both through the ref and as the return value.
            if (dest == null)
            {
                dest = new DataObjectV711.Device.UserAuth.CAuthSetting();
            }

            string strAuthType;

            #region 全てのデータを格納

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // 一般モード
            dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
            dest.CommonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            dest.CommonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            // 認証モード
            strAuthType = source.AuthMode.AuthType;
            // strAuthType holds this same value. Later it decides whether any authentication
            // server entries are built.
            dest.AuthMode.AuthType = source.AuthMode.AuthType;
            dest.AuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
            dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            dest.AuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            dest.AuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            // 認証モード - サーバー設定
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;

            // The device-wide text levels only take "All" or "Off". They are read from the
            // source's bool properties such as IsEnableCopy, not from the flags converted just
            // above.
            if ( source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy )
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }

            if ( source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend )
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
            }

            // A holder for the ref overload of ConvertList, reused on every pass of the loop
            // below.
            DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo item = null;
            dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
            // Every source domain is copied here with no cap. The source list must be non-null,
            // because Count is read without a check. The same list is read again below for the
            // server list, where a cap applies.
            for (intIndex = 0; intIndex <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intIndex++)
            {
                // Reset on each pass so that ConvertList makes a new object per domain. Without
                // the reset, one object would be refilled and added again and again, leaving every
                // entry equal to the last domain.
                item = null;
                dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intIndex], ref item));
            }
            // 認証サーバーリストの個数
            int count = 1;
            // count is the next free server slot. It starts at 1 while the list is still empty.
            dest.AuthMode.ServerSetting.AuthenticationServerInfoList =
                        new DataObjectV711.Device.UserAuth.Parameter
                        .CAuthenticationServerInfoList();
            // Server entries are only built for the Server auth type. For any other type, or for a
            // server type not listed below, count stays 1 and the list gets only blank entries.
            if (strAuthType == "Server")
            {
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        // Slot 1 holds the server built from the main setting, so count moves to
                        // 2.
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        count = 2;
                        for (intIndex = 0; intIndex <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intIndex++)
                        {
                            // At most 19 domains follow slot 1, which keeps the list at 20
                            // entries. For example, with 25 domains, indexes 0 to 18 are added and
                            // count ends at 21, so no padding runs. With 3 domains, count ends at
                            // 5.
                            if (intIndex >= 19) // MAXの20を切る、１つ目はADで使っているため
                            {
                                break;
                            }
                            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intIndex]));
                            count += 1;
                        }
                        break;
                    case "Nds":
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        count = 2;
                        break;
                    case "Ntlm":
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        count = 2;
                        break;
                }
            }
            // 20件に満たない場合は、空欄部分を作る
            if (count <= 20)
            {
                // Fills slots count through 20 with entries that hold only an Index, so every
                // branch above ends with exactly 20 entries. For example, count 5 adds indexes 5
                // to 20, sixteen blanks after four filled entries. Nds or Ntlm leaves count at 2,
                // which gives nineteen blanks.
                for (intIndex = count; intIndex <= 20; intIndex++)
                {
                    var info = new DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    info.Index = intIndex.ToString();
                    dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(info);
                }
            }

            // トラッキングモード
            dest.TrackMode.TrackType = source.TrackMode.TrackType;

            // パブリックユーザー
            dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
            dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
            dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
            dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
            dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
            dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            dest.PublicUserSetting.FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
            dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            // For the public user, an enabled print, print send or copy becomes "All" when colour
            // printing is allowed, and "BlackOnly" when only black and white printing is allowed.
            // A disabled one becomes "Off". These checks read the source's IsPrint bools, not the
            // Print values converted at the end.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                }
                else if(source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
            }
            if ( source.PublicUserSetting.FunctionLimit.IsEnablePrintSend )
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }
            // Scan and fax send depend on colour sending alone. When enabled, colour send gives
            // "All" and anything else gives "BlackOnly".
            if ( source.PublicUserSetting.FunctionLimit.IsEnableScan )
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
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
            if ( source.PublicUserSetting.FunctionLimit.IsEnableCopy )
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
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
            if ( source.PublicUserSetting.FunctionLimit.IsEnableFaxSend )
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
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
            // The quota values are copied last. The levels derived above read only the source, so
            // they do not depend on these copies.
            dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            dest.PublicUserSetting.TotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
            dest.PublicUserSetting.BwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            dest.PublicUserSetting.BwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            dest.PublicUserSetting.ColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            dest.PublicUserSetting.ColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            dest.PublicUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            #endregion

            // The returned object is the same one that dest now refers to.
            return dest;
        }
        /// <summary>
        /// Copies one Active Directory domain entry field for field, keeping Entry in its source
        /// form. A null dest gets a new object, which also comes back through the ref.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source,
            ref DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo tempDest = dest;

            tempDest.Index = source.Index;
            tempDest.Entry = source.Entry;
            tempDest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }

        /// <summary>
        /// Builds slot 1 of the server list from the main server setting. Active Directory and Ntlm
        /// set Index "1", mark the entry as holding data and use the domain as the server name. Nds
        /// only sets IsEntryInfo to false. Any other type returns the entry as constructed.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting source)
        {
            DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo temp =
                new DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = temp;
            // EditFlag is a property, and C# cannot pass a property by ref. So each case copies it
            // to a local, runs SetEditFlag and writes it back.
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    dest.Index = "1";
                    dest.IsEntryInfo = true;
                    dest.ServerName = source.ActiveDirectoryDomain;
                    dest.ServerType = "ActiveDirectory";
                    dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    dest.IsEntryInfo = false;
                    { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    dest.Index = "1";
                    dest.IsEntryInfo = true;
                    dest.ServerType = "Ntlm";
                    dest.ServerName = source.NtlmDomain;
                    dest.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
                    break;
            }

            return temp;
        }

        /// <summary>
        /// Turns one Active Directory domain into a further server entry that keeps its own Index
        /// rather than its list position. Entry is converted with System.Convert.ToBoolean, so a
        /// value that method cannot read throws instead of giving false.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(
            DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
          var temp = new DataObjectV711.Device.UserAuth.Parameter.CAuthenticationServerInfo
            {
                Index = source.Index,
                IsEntryInfo = System.Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain
            };
            temp.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            { var refEditFlag = temp.EditFlag; SetEditFlag(ref refEditFlag); temp.EditFlag = refEditFlag; }

            return temp;
        }

        /// <summary>
        /// EditFlagの文字変化
        /// "Remove"は"New"に変換する
        /// </summary>
        /// <param name="enmEditFlag"></param>
        private static void SetEditFlag(ref DataObjectV711.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            // Only Remove is changed, and it becomes Appended. Every other flag value passes
            // through unchanged.
            if (enmEditFlag == DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Remove)
            {
                enmEditFlag = DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended;
            }
        }
    }
}
