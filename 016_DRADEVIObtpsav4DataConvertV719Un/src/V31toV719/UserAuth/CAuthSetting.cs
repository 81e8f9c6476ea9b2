/*
 * Converts a v3 user-authentication setting object into its v4 counterpart, filling a
 * caller-supplied target or a new one. ConvertItem copies the edit flag, common mode,
 * authentication mode, track mode and public-user settings. It derives the v4 function-limit
 * strings ("All", "BlackOnly", "Off") from the v3 boolean permissions. For server authentication
 * it calls the ConvertList overloads to build the additional authentication server list, then pads
 * that list with blank entries so it always holds 20 items. Server entries built from the source
 * pass their edit flag through SetEditFlag, which turns Registered into Appended.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V31toV719.Common;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V31toV719.UserAuth
{
  using v3 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
  using v4 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
  /// <summary>
  /// Every member is static and no fields are kept, so calls need no set-up and can come in any
  /// order.
  /// </summary>
  public class CAuthSetting
  {
    #region ConvertItemのバリエーション

    /// <summary>
    /// 変換処理
    /// </summary>
    /// <param name="source">変換元のオブジェクト</param>
    /// <param name="dest">設定済オブジェクト</param>
    /// <returns>新オブジェクト</returns>
    public static v4.CAuthSetting ConvertItem(v3.CAuthSetting source, ref v4.CAuthSetting dest)
    {
      // The caller's reference is replaced when null, so after the call the ref argument and the
      // return value are the same object; an existing target is updated in place, and any field
      // not written below keeps its old value.
      if (dest == null)
      {
        dest = new v4.CAuthSetting();
      }

      // Holds the v3 authentication type; only the value "Server" lets the server-list step below
      // add real server entries.
      string callMode;
      #region 基本情報

      // The v3 and v4 EEditFlag enums are separate types, so the flag is mapped through
      // CCommon.GetEditFlag rather than assigned.
      dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

      #endregion

      #region 全体認証管理設定

      dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
      // The v3 switches are turned into the v4 Is... booleans by CCommon.ChengeBoolean; the same
      // call is used for every such flag below.
      dest.CommonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
      dest.CommonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

      #endregion

      #region 認証方式情報および追加認証サーバ情報

      #region 認証方式情報
      callMode = source.AuthMode.AuthType;
      dest.AuthMode.AuthType = source.AuthMode.AuthType;
      dest.AuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
      dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
      dest.AuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
      dest.AuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

      #region サーバー機能制限情報
      dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
      dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
      dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
      dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
      dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
      dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
      #region 2.0追加
      // The v4 string settings are taken from the v3 IsEnable... booleans, not from the fields
      // converted just above: true gives "All" and false gives "Off", and there is no
      // black-and-white-only value on the server side.
      if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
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
      if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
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
      #endregion
      #endregion

      #region サーバー情報
      // Scratch target for the ref overload of ConvertList.
      v4.Parameter.CActiveDirectoryDomainInfo wk = null;

      dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
      dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
      dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
      dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
      dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
      dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
      dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

      // The list is replaced, not merged, so domain entries already on an existing target are
      // dropped.
      dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new v4.Parameter.CActiveDirectoryDomainInfoList();
      for (int i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
      {
        // Reset before every call so that ConvertList creates a new object; if it were left set,
        // each call would overwrite and re-add the same instance, and the list would hold one
        // object many times.
        wk = null;
        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref wk));
      }

      // Next Index number for padding; it moves past the entries added in the switch so that the
      // padding continues the numbering.
      int intNowCnt = 1;

      dest.AuthMode.ServerSetting.AuthenticationServerInfoList = new v4.Parameter.CAuthenticationServerInfoList();
      // Any other authentication type, or a server type outside the switch, adds nothing here:
      // intNowCnt stays at 1 and the list ends up as 20 blank entries.
      if (callMode == "Server")
      {
        switch (source.AuthMode.ServerSetting.ServerType)
        {
          case "ActiveDirectory":
            #region 追加認証サーバ情報添字は 1
            // The primary domain goes first with Index "1", then at most 19 domain entries (i from
            // 0 to 18) follow, so the list never exceeds 20 here; for example, 3 domains leave
            // intNowCnt at 5, and 25 domains leave it at 21.
            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));

            intNowCnt = 2;

            #region 追加認証サーバ情報添字
              for (int i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
              {
                if (i < 19)
                {
                  dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                  intNowCnt ++;
                }
              }
            #endregion
            #endregion
            break;
          case "Nds":
            // The Nds entry from ConvertList has IsEntryInfo false and no Index set, but it still
            // takes the first position, so padding starts at 2.
            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
            intNowCnt = 2;
            break;
          case "Ntlm":
            #region 追加認証サーバ情報添字は 1
            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
            intNowCnt = 2;
            #endregion
            break;
        }

      }

      #region 初期化したリスト作成
      // Fills the remaining positions up to 20 with entries that carry only an Index. Example:
      // ActiveDirectory with 3 domains has 4 entries and intNowCnt 5, so indices "5" to "20" are
      // added (16 entries, 20 in all); with 19 or more domains intNowCnt is 21 and nothing is
      // added.
      if (intNowCnt <= 20)
      {
          for (int i = intNowCnt; i <= 20; i++)
          {
            v4.Parameter.CAuthenticationServerInfo setInfoList = new v4.Parameter.CAuthenticationServerInfo();
            setInfoList.Index = i.ToString();

            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(setInfoList);
          }
      }
      #endregion
      #endregion
      #endregion
      #endregion

      #region 追跡モード
      dest.TrackMode.TrackType = source.TrackMode.TrackType;
      #endregion

      #region 公共ユーザ情報
      dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
      dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
      dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
      dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
      dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
      dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
      dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
      dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
      dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

      #region 機能制限情報
      dest.PublicUserSetting.FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
      dest.PublicUserSetting.FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
      dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
      dest.PublicUserSetting.FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
      dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
      dest.PublicUserSetting.FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
      #region 2.0追加
      // Print, print-send and copy use the source colour and black-and-white print permissions:
      // colour gives "All", and black-and-white alone gives "BlackOnly". If the function is
      // enabled but neither permission is set, the value is not written and keeps what the target
      // held. These checks read the source, so it does not matter that the print limits are copied
      // to the target only further down.
      if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
      {
        if (source.PublicUserSetting.ColorPrint.IsPrint)
        {
          dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
        }
        else if (source.PublicUserSetting.BwPrint.IsPrint)
        {
          dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
        }
      }
      else
      {
        dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
      }
      if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
      {
        if (source.PublicUserSetting.ColorPrint.IsPrint)
        {
          dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
        }
        else if (source.PublicUserSetting.BwPrint.IsPrint)
        {
          dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
        }
      }
      else
      {
        dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
      }
      // Scan and fax send look only at the colour send permission, so an enabled function is
      // always written: "All" with colour send, otherwise "BlackOnly".
      if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
      {
        if (source.PublicUserSetting.ColorSend.IsSend)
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
      if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
      {
        if (source.PublicUserSetting.ColorPrint.IsPrint)
        {
          dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
        }
        else if (source.PublicUserSetting.BwPrint.IsPrint)
        {
          dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
        }
      }
      else
      {
        dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
      }
      if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
      {
        if (source.PublicUserSetting.ColorSend.IsSend)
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
      #endregion
      #endregion

      #region 印刷制限情報
      dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
      dest.PublicUserSetting.TotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
      #endregion

      #region 白黒印刷制限情報
      dest.PublicUserSetting.BwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
      dest.PublicUserSetting.BwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
      dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
      #endregion

      #region カラー印刷制限情報
      dest.PublicUserSetting.ColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
      dest.PublicUserSetting.ColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
      dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
      #endregion

      #region カラー送信制限情報
      dest.PublicUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
      #endregion

      #endregion

      // The same object that the ref argument now holds.
      return dest;
    }
   

    /// <summary>
    /// 変換処理
    /// </summary>
    /// <param name="source">変換元のオブジェクト</param>
    /// <param name="dest">設定済オブジェクト</param>
    /// <returns>LDAPサーバ認証設定情報（リスト１）</returns>
    public static v4.Parameter.CActiveDirectoryDomainInfo ConvertList(v3.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
    {
      // A new target is created only when the caller passes null; a supplied object has its Index,
      // Entry and domain overwritten and is returned.
      if (dest == null)
      {
        dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
      }

      dest.Index = source.Index;
      dest.Entry = source.Entry;
      dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

      return dest;
    }


    /// <summary>
    /// 変換処理
    /// </summary>
    /// <param name="source">変換元のオブジェクト</param>
    /// <returns>追加認証サーバ情報</returns>
    public static v4.Parameter.CAuthenticationServerInfo ConvertList(v3.Parameter.CServerSetting source)
    {
      // Always a fresh entry; a server type outside the three cases returns it as constructed,
      // without SetEditFlag.
      v4.Parameter.CAuthenticationServerInfo wk = new v4.Parameter.CAuthenticationServerInfo();
      switch (source.ServerType)
      {
        case "ActiveDirectory":
          // The primary server always gets Index "1" and is named after its domain.
          wk.Index = "1";
          wk.IsEntryInfo = true;
          wk.ServerName = source.ActiveDirectoryDomain;
          wk.ServerType = "ActiveDirectory";
          // After the domain is stored, the block below copies EditFlag into a local, because C#
          // cannot pass a property by ref, lets SetEditFlag adjust it and writes it back.
          wk.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
          { var refEditFlag = wk.EditFlag; SetEditFlag(ref refEditFlag); wk.EditFlag = refEditFlag; }

          break;

        case "Nds":
          // Nds sets no Index, ServerType or ServerName, only IsEntryInfo false and the edit flag.
          wk.IsEntryInfo = false;
          { var refEditFlag = wk.EditFlag; SetEditFlag(ref refEditFlag); wk.EditFlag = refEditFlag; }

          break;

        case "Ntlm":
          wk.Index = "1";
          wk.IsEntryInfo = true;
          wk.ServerType = "Ntlm";
 
          // The NTLM domain serves as the server name, in the same way as the ActiveDirectory
          // case.
          wk.ServerName = source.NtlmDomain;

          wk.NtlmInfo.NtlmDomain = source.NtlmDomain;
          { var refEditFlag = wk.EditFlag; SetEditFlag(ref refEditFlag); wk.EditFlag = refEditFlag; }

          break;
      }

      return wk;
    }


    /// <summary>
    /// 変換処理
    /// </summary>
    /// <param name="source">変換元のオブジェクト</param>
    /// <returns>追加認証サーバ情報</returns>
    public static v4.Parameter.CAuthenticationServerInfo ConvertList(v3.Parameter.CActiveDirectoryDomainInfo source)
    {
      // Each domain keeps its own v3 Index, and Entry goes through System.Convert.ToBoolean. The
      // nested ActiveDirectoryInfo initializer sets the domain on the object the property already
      // holds instead of creating a new one.
      v4.Parameter.CAuthenticationServerInfo wk = new v4.Parameter.CAuthenticationServerInfo()
      {
        Index = source.Index, 
        IsEntryInfo = System.Convert.ToBoolean(source.Entry),
        ServerType = "ActiveDirectory",
        ServerName = source.ActiveDirectoryDomain,
        ActiveDirectoryInfo = {ActiveDirectoryDomain = source.ActiveDirectoryDomain}
      };
      { var refEditFlag = wk.EditFlag; SetEditFlag(ref refEditFlag); wk.EditFlag = refEditFlag; }

      return wk;
    }


    /// <summary>
    /// 編集フラグ設定の流用（変更無しは新規）
    /// </summary>
    /// <param name="enmEditFlag">編集フラグ</param>
    private static void SetEditFlag(ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
    {
      // Only Registered is changed, to Appended; every other flag is returned as it came in.
      if (enmEditFlag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered)
      {
        enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
      }
    }

    #endregion
  }

}
