// Written from the V722toV30 copy of this class in DataConvertV722 (017), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30.UserAuth
{
    /// <summary>
    /// Converts V719 user authentication and account tracking settings to the V30 form.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// source and every nested object it reads (CommonMode, AuthMode, ServerSetting,
        /// FunctionLimit, TrackMode, PublicUserSetting and its limits) must not be null. The
        /// result is written into dest, which is also returned.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            int i = 0;
            // Because dest is ref, a newly created object is also visible to the caller.
            if (dest == null)
            {
                // A newly created dest must already carry its nested objects (CommonMode, AuthMode
                // and the rest), since every field below is written into them rather than
                // assigning them.
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting();
            }

            //使用制限・アカウントトラック共通
            dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
            // The limit action and the two no-authentication flags are copied unchanged into the
            // CommonMode object dest already holds.
            dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
            dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
            //ユーザー認証
            // The two combined types are reduced to one type. "DeviceAndServer" takes the
            // configured default type, and "DeviceAndExtServer" becomes "Device". Any
            // other value is copied unchanged.
            if (source.AuthMode.AuthType == "DeviceAndServer")
            {
                //既定の認証機能を設定
                dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
            }
            else if (source.AuthMode.AuthType == "DeviceAndExtServer")
            {
                // Example: "DeviceAndExtServer" becomes "Device" whatever DefaultAuthType holds.
                // Only "DeviceAndServer" reads DefaultAuthType, and that value is stored without
                // any check.
                dest.AuthMode.AuthType = "Device";
            }
            else
            {
                dest.AuthMode.AuthType = source.AuthMode.AuthType;
            }
            // These AuthMode flags are copied regardless of how AuthType was mapped above.
            dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
            dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
            dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

            //基本設定
            dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A new domain list replaces the one on dest, so entries from a reused dest are not
            // kept. The loop appends one converted copy per source entry in index order. An empty
            // source list leaves the new list empty, and the source list must not be null.
            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();

            for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
            {
                dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
            }
            // These six flags are copied first, but the five checks that follow overwrite print,
            // scan, print send, copy and fax send from the string fields. Only IsEnableBox keeps
            // the value copied here.
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
            // Only "Off" disables. Any other value, such as "All", "BlackOnly" or
            // null, enables.
            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
            {
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
            }
            // The same rule follows for print send, copy, scan and fax send. Example: EnableCopy2
            // = "BlackOnly" gives IsEnableCopy = true. Only the exact string "Off" gives false,
            // since == compares case-sensitively.
            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
            {
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
            {
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
            {
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
            {
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
            }

            //アカウントトラック
            dest.TrackMode.TrackType = source.TrackMode.TrackType;
            // "UserSelect" is resolved by IsNeedTrack. True gives
            // "OnWithUserAuthentication" and false gives "None". Other track types pass
            // through unchanged.
            if (dest.TrackMode.TrackType == "UserSelect")
            {
                // IsNeedTrack is read only here; for every other TrackType the flag has no effect.
                if (IsNeedTrack)
                {
                    dest.TrackMode.TrackType = "OnWithUserAuthentication";
                }
                else
                {
                    dest.TrackMode.TrackType = "None";
                }
            }

            //公開ユーザー設定
            dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            // Public user identity fields, the password and the track fields are copied as they
            // are, with no mapping.
            dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
            dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
            dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
            dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
            // TargetTrackType is copied as is; the "UserSelect" resolution above applies only to
            // TrackMode, not to this field.
            dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
            dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
            // BwPrint.IsPrint, ColorPrint.IsPrint and ColorSend.IsSend are copied in this block,
            // but all three are recomputed below from the function limit strings, so the copied
            // values do not survive.
            dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
            dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
            dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
            dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
            dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

            // As with the server setting, five of these six flags are overwritten by the string
            // checks that follow. Only IsEnableBox keeps the copied value.
            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
            dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
            dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
            // limit refers to the source object and is only read.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CFunctionLimit limit = source.PublicUserSetting.FunctionLimit;
            if (limit.EnablePrint2 == "Off")
            {
                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
            }
            if (limit.EnablePrintSend2 == "Off")
            {
                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
            }
            if (limit.EnableCopy2 == "Off")
            {
                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
            }
            if (limit.EnableScan2 == "Off")
            {
                dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
            }
            if (limit.EnableFaxSend2 == "Off")
            {
                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
            }

            // Print rights are chosen from print, print send and copy, and "All" on any of them
            // wins over "BlackOnly". Example: print "Off", print send "Off" and copy "BlackOnly"
            // give colour false and black-and-white true. Print "All" with copy "BlackOnly" gives
            // both true. All three "Off" or null gives both false. Scan and fax send take no part.
            if (limit.EnablePrint2 == "All" || limit.EnablePrintSend2 == "All" || limit.EnableCopy2 == "All")
            {
                dest.PublicUserSetting.ColorPrint.IsPrint = true;
                dest.PublicUserSetting.BwPrint.IsPrint = true;
            }
            else if (limit.EnablePrint2 == "BlackOnly" || limit.EnablePrintSend2 == "BlackOnly" || limit.EnableCopy2 == "BlackOnly")
            {
                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                dest.PublicUserSetting.BwPrint.IsPrint = true;
            }
            else
            {
                // Reached when none of the three fields is "All" or "BlackOnly", including when
                // all three are null.
                dest.PublicUserSetting.ColorPrint.IsPrint = false;
                dest.PublicUserSetting.BwPrint.IsPrint = false;
            }

            // Colour send is false only when scan and fax send are both "Off". Example: scan "Off"
            // with fax send "BlackOnly" gives true. This differs from ConvertTrackSetting in
            // CTrack, where only "All" gives true.
            if (limit.EnableScan2 == "Off" && limit.EnableFaxSend2 == "Off")
            {
                dest.PublicUserSetting.ColorSend.IsSend = false;
            }
            else
            {
                dest.PublicUserSetting.ColorSend.IsSend = true;
            }
            // The returned object is the same one the caller's dest variable now refers to.
            return dest;
        }

        /// <summary>
        /// Copies index, entry and domain name. source must not be null.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Called once per domain entry from ConvertItem. Each call creates a separate
            // instance, so the result list shares no entry objects with the source list.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }
    }
}
