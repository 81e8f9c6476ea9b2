/*
 * Converts V79 address-book entries into V31 entries, either as new objects or by overwriting
 * existing destination entries. CreateCollection and MoveCollection both drop entries whose send
 * mode is NotRegistered and go through ConvertItem. ConvertItem copies fields explicitly, filling
 * a supplied destination in place or creating one when given null. The two Convert overloads
 * instead start from defaults, use a field-to-property transfer and apply no send-mode filter.
 * Every path finishes by mapping EditFlag through Common.CCommon.GetEditFlag.
 */
using System;

using static DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter;
using SendModeType = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.SendModeType;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV31.Address
{
  public class CAbbr
  {
    /// <summary>
    /// Builds a new collection in source order; each kept entry gets a fresh object because
    /// ConvertItem is handed a null reference, and an empty source yields an empty collection.
    /// </summary>
    public static CAbbrCollection CreateCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList)
    {
      CAbbrCollection _AbbrCollection = new CAbbrCollection();
      foreach (DataObjectV79.Device.Address.CAbbr _Abbr in sourceList)
      {
        // Reset to null on every pass so ConvertItem creates a new object instead of overwriting
        // the previous entry.
        DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr _AbbrCreate = null;
        if (!IsEnableSendMode(_Abbr))
          continue;

        _AbbrCollection.Add(ConvertItem(_Abbr, ref _AbbrCreate));
      }
      return _AbbrCollection;
    }

    /// <summary>
    /// パラメータから宛先情報へ変換
    /// </summary>
    /// <param name="sourceList">機器情報のアドレス帳</param>
    /// <param name="destList">アプリの宛先情報</param>
    /// <param name="intStartIndex">設定開始位置</param>
    /// <returns>設定数</returns>
    public static int MoveCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
    {
      // aryIndex collects the destination positions that may be overwritten, i counts them, and j
      // counts the source entries written.
      int[] aryIndex = null;
      int i = 0;
      int j = 0;

      // append範囲をチェック
      if (intStartIndex <= destList.Count - 1)
      {
        // 編集対象のみのindexを取り出す
        for (int intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
        {
          // Only destination entries flagged Appended or Registered are writable; entries before
          // intStartIndex and entries with any other flag are left alone. If intStartIndex is past
          // the end, no slot is found and the method returns 0.
          switch (destList[intIndex].EditFlag)
          {
            // 新規or上書き
            case EEditFlag.Appended:
            case EEditFlag.Registered:
              // The array grows by one slot per match; Array.Resize on a null array creates a
              // one-element array.
              Array.Resize(ref aryIndex, i + 1);
              aryIndex[i] = intIndex;
              i++;
              break;
          }
        }
      }

      // 編集対象あれば値のセット
      if (i > 0)
      {
        foreach (DataObjectV79.Device.Address.CAbbr _Abbr in sourceList)
        {
          // Source entries are paired with writable destination slots in order, and only
          // Registered or Appended entries with an enabled send mode are used. Example: writable
          // slots {2, 4} and three eligible sources fill destList[2] and destList[4]; the third
          // reaches the j >= i check and is skipped, so 2 is returned.
          switch (_Abbr.EditFlag)
          {
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
              // This continue moves on to the next source entry, skipping it without using up a
              // destination slot.
              if (!IsEnableSendMode(_Abbr))
                continue;

              // This break leaves only the switch, not the foreach, so the remaining source
              // entries are still walked but none is written once every slot is used.
              if (j >= i) break;
              DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr destItem = destList[aryIndex[j]];
              // destItem refers to the existing list entry, so ConvertItem fills that entry in
              // place.
              ConvertItem(_Abbr, ref destItem);
              j++;
              break;
          }
        }
      }

      // Returns the number of destination entries overwritten, which is at most the number of
      // writable slots.
      return j;
    }

    /// <summary>
    /// Returns false only for NotRegistered; every other send mode value is accepted.
    /// </summary>
    private static bool IsEnableSendMode(DataObjectV79.Device.Address.CAbbr source)
    {
      switch (source.WhatIsMySendMode())
      {
        // V3.0までのアプリは未対応。本体から送られてきても、アプリが読めないため、返さない
        case SendModeType.NotRegistered:
          return false;

        // Error : Internal Error

        default:
          return true;
      }
    }

    /// <summary>
    /// Copies the source entry into dest and returns it, creating dest when it is null so callers
    /// can pass a null reference to get a new object. The nested send, fax and capability objects
    /// are written through dest's existing members, not created here, so they must already exist on
    /// dest.
    /// </summary>
    public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr ConvertItem(DataObjectV79.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr dest)
    {
      if (null == dest)
      {
        dest = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr();
      }

      dest.AbbrNo = source.AbbrNo;
      dest.Name = source.Name;
      dest.SearchKey = source.SearchKey;
      dest.IsWellUse = source.IsWellUse;
      dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

      #region ReferLicence
      // The referral licence is always replaced: the usage mode is fixed to "Level" and the group
      // number to "0", and only the permitted level comes from the source.
      dest.ReferLicence = new CReferLicence();
      dest.ReferLicence.UseReferLicence = "Level";
      dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
      dest.ReferLicence.ReferGroupNo = "0";
      #endregion

      #region SendConfiguration
      CSendConfiguration _sendconf = dest.SendConfiguration;
      _sendconf.SendGroup = source.SendConfiguration.SendGroup;

      #region NotificationMode
      CNotificationMode _notifimode = _sendconf.NotificationMode;
      _notifimode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
      _notifimode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
      #endregion

      #region EmailInfo
      CEmailInfo _emailinfo = _sendconf.EmailInfo;
      _emailinfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
      _emailinfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
      #endregion

      _sendconf.TargetAddressType = source.SendConfiguration.TargetAddressType;

      #region AddressInfo
      CAddressInfo _addrinfo = _sendconf.AddressInfo;
      _addrinfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
      _addrinfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

      #region FtpServerMode
      CFtpServerMode _ftpsvr = _addrinfo.FtpServerMode;
      _ftpsvr.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
      _ftpsvr.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
      _ftpsvr.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
      _ftpsvr.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
      _ftpsvr.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
      _ftpsvr.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
      _ftpsvr.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
      _ftpsvr.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
      #endregion

      #region SmbMode
      CSmbMode _smbmode = _addrinfo.SmbMode;
      _smbmode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
      _smbmode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
      _smbmode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
      _smbmode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
      #endregion

      #region BoxMode
      CBoxMode _boxmode = _addrinfo.BoxMode;
      _boxmode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
      _boxmode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
      #endregion

      _addrinfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
      _addrinfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
      _addrinfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

      #region IPAddressFaxMode
      CIPAddressFaxMode _ipaddrmode = _addrinfo.IPAddressFaxMode;
      _ipaddrmode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
      _ipaddrmode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
      #endregion

      _addrinfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
      _addrinfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

      #region SmimeSetting
      _addrinfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
      _addrinfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
      _addrinfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
      _addrinfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
      #endregion

      _addrinfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
      #endregion
      #endregion

      #region FaxConfiguration
      CFaxConfiguration _faxconf = dest.FaxConfiguration;
      _faxconf.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

      #region FaxCommonMode
      CFaxCommonMode _faxcommmode = _faxconf.FaxCommonMode;
      _faxcommmode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

      #region CommLine
      CCommLine _commline = _faxcommmode.CommLine;
      _commline.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
      _commline.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
      // The source line must be non-null, since Equals is called on it. For Line3 or Line4 the
      // destination CommLine is set to "None" while Line itself is still copied as-is; other line
      // values leave CommLine unchanged.
      if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") || source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
      {
        _commline.CommLine = "None";
      }
      #endregion

      _faxcommmode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
      _faxcommmode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
      _faxcommmode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

      #region InOutSide
      CInOutSide _inoutside = _faxcommmode.InOutSide;
      _inoutside.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
      _inoutside.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
      #endregion

      _faxcommmode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
      _faxcommmode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
      #endregion

      #region FaxSendMode
      CFaxSendMode _faxsendmode = _faxconf.FaxSendMode;
      _faxsendmode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
      _faxsendmode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
      _faxsendmode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
      _faxsendmode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
      _faxsendmode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

      #region Timer
      CTimer _timer = _faxsendmode.Timer;
      _timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
      CTimeAccessValue _tav = _timer.TimeAccessValue;
      _tav.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
      _tav.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
      #endregion

      _faxsendmode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
      _faxsendmode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
      #endregion

      #region IfaxMode
      CCapability _capa = _faxconf.IfaxMode.Capability;
      _capa.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

      #region ResolutionCapability
      CResolutionCapability _resolcapa = _capa.ResolutionCapability;
      // Resolution flags arrive as strings and are parsed by ChengeBoolean, so an empty value
      // counts as false.
      _resolcapa.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
      _resolcapa.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
      _resolcapa.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
      _resolcapa.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
      _resolcapa.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
      #endregion

      #region PaperCapability
      CPaperCapability _papacapa = _capa.PaperCapability;
      _papacapa.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
      _papacapa.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
      _papacapa.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
      #endregion

      #region Compression
      CCompression _comp = _capa.Compression;
      _comp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
      _comp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
      _comp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
      _comp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
      #endregion
      #endregion
      #endregion


      // EditFlg
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

      // Returns the same object that dest now refers to, so the ref argument and the return value
      // are interchangeable.
      return dest;
    }

    /// <summary>
    /// Empty string maps to false; anything else goes to Convert.ToBoolean, which accepts "True" or
    /// "False" in any letter case, returns false for null, and throws FormatException for other
    /// text such as "1".
    /// </summary>
    private static bool ChengeBoolean(string strParam)
    {
      if (strParam == "")
      {
        return false;
      }

      return System.Convert.ToBoolean(strParam);
    }

    /// <summary>
    /// DataObject4のデータをDataObject3のデータとする。
    /// </summary>
    /// <param name="sourceList">元オブジェクト(DataObject4)</param>
    /// <returns></returns>
    public static CAbbrCollection Convert(DataObjectV79.Device.Address.CAbbrCollection sourceList)
    {
      // Converts every entry in order, with no send-mode filtering, unlike CreateCollection.
      CAbbrCollection dest = new CAbbrCollection();

      foreach (DataObjectV79.Device.Address.CAbbr _Source in sourceList)
      {
        dest.Add(Convert(_Source));
      }
      return dest;
    }

    /// <summary>
    /// DataObject4のデータをDataObject3のデータとする。
    /// </summary>
    /// <param name="source">元オブジェクト(DataObject4)</param>
    /// <returns></returns>
    public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr Convert(DataObjectV79.Device.Address.CAbbr source)
    {
      // Starts from the object's defaults via SetDefault(true), so members the transfer does not
      // reach keep those defaults.
      DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr();
      dest.SetDefault(true);
      // The destination is passed as an object reference for the field-to-property transfer;
      // EditFlag is set afterwards, so the mapped value replaces anything the transfer wrote
      // there.
      object oDest = dest;

      // FieldtoProp Copy
      CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.FieldToProp);

      // EditFlag Sommo Comparator
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
      return dest;
    }

  }
}
