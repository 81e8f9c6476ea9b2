/*
 * Converts V4.2.2 abbreviated address entries into V7.19 entries by two routes. CreateCollection
 * and MoveCollection go through IsEnableSendMode, which drops entries whose send mode is None,
 * NotRegistered or Fax, and through ConvertItem, which copies fields by hand. CreateCollection
 * appends fresh objects, while MoveCollection overwrites existing destination entries in place.
 * The Convert overloads take every entry and copy it by reflection instead. Both routes finish by
 * mapping the edit flag through Common.CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V422toV719.Address
{
  public class CAbbr
  {
    /// <summary>
    /// Returns a new list holding one freshly created entry per source entry that passes
    /// IsEnableSendMode, in source order; an empty source, or one where no entry passes, gives an
    /// empty list. Because destItem is null, ConvertItem allocates a new object for each entry.
    /// </summary>
    static public DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection sourceList)
    {
      DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList = new DataObjectV719.Device.Address.CAbbrCollection();
      // A null sourceList makes the foreach throw NullReferenceException.
      foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr sourceItem in sourceList)
      {
        DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr destItem = null;
        if (IsEnableSendMode(sourceItem))
        {
          destList.Add(ConvertItem(sourceItem, ref destItem));
        }
      }
      return destList;
    }

    /// <summary>
    /// Fills existing destination entries from the start index onward: it first records the
    /// positions whose flag is Registered, then walks the source and writes each Appended, Modified
    /// or Deleted entry that passes IsEnableSendMode over the next recorded position. Returns how
    /// many slots were written, which is 0 when the start index is past the end or no slot is
    /// Registered. Example: Count 5, start 1, slots 1 and 3 Registered gives targets {1, 3}; with
    /// three qualifying source entries the first two go to slots 1 and 3 and the loop stops before
    /// the third, returning 2.
    /// </summary>
    static public int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList, int intStartIndex)
    {
      // intTargetIndex holds the recorded slot positions in ascending order and intCount how many
      // there are; intEditCount counts slots already written and doubles as the index of the next
      // slot to use.
      int[] intTargetIndex = null;
      int intCount = 0;
      int intEditCount = 0;
      // The scan runs while the start index is not past the last element. With Count 5, a
      // start of 4 is processed and a start of 5 is not.
      if (intStartIndex <= destList.Count - 1)
      {
        #region Add籠⇔では、変更処理を行う
        for (int intLoopCounter = intStartIndex; intLoopCounter <= destList.Count - 1; intLoopCounter += 1)
        {
          #region IFで、変更箇所のみ処理を行う
          DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag destFlag = destList[intLoopCounter].EditFlag;
          if ((destFlag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered) || (destFlag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered))
          {
            // The array grows by one per match: a new array of intCount + 1 is made and the old
            // one, which holds exactly intCount entries, is copied in before the new position is
            // stored at the end.
            int[] buf = intTargetIndex;
            intTargetIndex = new int[intCount + 1];
            if (buf != null)
            {
              Array.Copy(buf, intTargetIndex, Math.Min(intCount + 1, buf.Length));
            }
            intTargetIndex[intCount] = intLoopCounter;
            intCount += 1;
          }
          #endregion
        }
        #endregion

        #region Add籠⇔に変更処理対象がある場合、変更処理を行う
        if (intCount > 0)
        {
          foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr sourceItem in sourceList)
          {
            // Once every recorded slot has been written, the rest of the source is skipped.
            if (intEditCount >= intCount) break;
            #region EditFlagが変更パターンであれば
            if ((sourceItem.EditFlag == DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended) || (sourceItem.EditFlag == DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified) || (sourceItem.EditFlag == DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted))
            {
              #region インスタンスを作成する
              if (IsEnableSendMode(sourceItem))
              {
                // The n-th accepted source entry is written to the n-th free slot. Accepted entries
                // beyond the free slots are not written.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr destItem = destList[intTargetIndex[intEditCount]];
                // destItem is not null here, so ConvertItem fills the entry already in destList
                // rather than creating a new one, and nothing needs to be stored back into the
                // list.
                ConvertItem(sourceItem, ref destItem);
                intEditCount += 1;
              }
              #endregion
            }
            #endregion
          }
        }
        #endregion
      }

      return intEditCount;
    }

    /// <summary>
    /// Accepts an entry unless WhatIsMySendMode reports None, NotRegistered or Fax; every other
    /// send mode returns true.
    /// </summary>
    static private bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source)
    {
      switch (source.WhatIsMySendMode())
      {
        case DataObjectV422.Device.Common.CEnumDefine.SendModeType.None:  // Nothingönà»äOÇÃÇ›
        case DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered:
        case DataObjectV422.Device.Common.CEnumDefine.SendModeType.Fax:
          return false;
      }
      return true;
    }

    /// <summary>
    /// Copies a source entry field by field into dest, creating it first when the caller passes
    /// null; because dest is passed by ref, the caller's variable then refers to the new object,
    /// which is also returned. Nested objects such as SendConfiguration, AddressInfo and
    /// FaxConfiguration are assigned into rather than replaced, so they must already exist on both
    /// source and dest or a NullReferenceException results.
    /// </summary>
    static public DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest)
    {
      if (dest == null)
      {
        dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
      }

      dest.AbbrNo = source.AbbrNo;
      dest.Name = source.Name;
      dest.SearchKey = source.SearchKey;
      dest.IsWellUse = source.IsWellUse;
      dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
      // ReferLicence is always replaced by a fresh object: the usage is fixed to "Level" and the
      // group number to "0", and only the referable level is taken from the source, so the
      // source's own usage and group number are not carried over.
      dest.ReferLicence = new DataObjectV719.Device.Address.Parameter.CReferLicence();
      dest.ReferLicence.UseReferLicence = "Level";
      dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
      dest.ReferLicence.ReferGroupNo = "0";

      dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
      dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
      dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
      dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
      dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
      dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

      dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
      dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
      dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
      dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
      dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
      dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
      dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
      dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
      dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
      dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
      dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
      dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
      dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
      dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
      dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
      dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
      dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
      dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
      dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
      dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
      dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
      dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
      dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
      dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
      dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
      dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
      dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
      dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

      dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
      dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

      dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
      dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
      dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
      dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
      dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

      dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

      dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
      dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
      dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
      dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
      dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
      dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
      dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
      dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
      dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
      dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
      dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
      dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
      dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
      dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
      dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
      dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
      dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
      dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
      dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
      dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

      dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
      // The resolution capabilities are strings in the source and booleans in the destination, so
      // each goes through ChengeBoolean.
      dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
      dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
      dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
      dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
      dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
      dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
      dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
      dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
      dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
      dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
      dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
      dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

      // The edit flag is mapped between the two versions' enum types rather than copied directly.
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

      return dest;
    }

    /// <summary>
    /// Maps an empty string to false and hands anything else to Convert.ToBoolean, which accepts
    /// "True" or "False" in any letter case, returns false for null and throws FormatException for
    /// other text such as "1".
    /// </summary>
    static private bool ChengeBoolean(string strParam)
    {
      if (strParam == "")
      {
        return false;
      }
      else
      {
        return System.Convert.ToBoolean(strParam);
      }
    }

    /// <summary>
    /// Unlike CreateCollection, converts every source entry with no send-mode filter, giving a
    /// destination list of the same length and order.
    /// </summary>
    static public DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection sourceList)
    {
      DataObjectV719.Device.Address.CAbbrCollection destList = new DataObjectV719.Device.Address.CAbbrCollection();
      foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr sourceItem in sourceList)
      {
        destList.Add(Convert(sourceItem));
      }
      return destList;
    }

    static public DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr source)
    {
      DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = new DataObjectV719.Device.Address.CAbbr();
      // Defaults are applied before the reflection copy so that copied values override them;
      // members the copy does not reach keep their defaults.
      dest.SetDefault(true);

      object destObject = dest;
      // The method returns dest, not destObject, so if Transfer assigned a different object
      // through the ref parameter the result would not show it; the result depends on Transfer
      // filling the given object.
      CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToField);

      // Set after the transfer so the mapped flag replaces whatever the reflection copy wrote to
      // EditFlag.
      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

      return dest;
    }
  }
}
