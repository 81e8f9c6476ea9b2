
/*
 * Turns V711 address-book destinations into V42 ones along two routes. CreateCollection and
 * MoveCollection pass each entry through IsEnableSendMode, which drops entries whose send mode is
 * NotRegistered. Accepted entries then go to ConvertItem, which copies fields by hand into a new
 * or existing V42 object. MoveCollection writes into slots already in the V42 list instead of
 * appending. The Convert overloads keep every entry and rely on SetDefault plus a reflective
 * property transfer. Every route sets EditFlag last, through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV42.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV42.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter;

/// <summary>
/// Converts V711 address book destinations to the V42 model. ConvertItem and MoveCollection copy
/// fields one by one. Convert instead runs a reflective transfer over a defaulted V42 object.
/// </summary>
public class CAbbr
{
    /// <summary>
    /// 宛先リストコレクション作成(上位バージョン変換用)
    /// </summary>
    /// <param name="sourceList"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static DataObjectV42.Device.Address.CAbbrCollection CreateCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList)
    {

        // A fresh list is built and sourceList is only read. Rejected entries leave no
        // placeholder, so indexes in the result need not match the source. For example, three
        // sources with the middle one NotRegistered give a two-item list holding the first and
        // third.
        DataObjectV42.Device.Address.CAbbrCollection destList = new DataObjectV42.Device.Address.CAbbrCollection();

        foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
        {
            if (IsEnableSendMode(source) == true)
            {
                // Passing a null reference makes ConvertItem allocate a new V42 CAbbr for each
                // accepted source instead of overwriting one.
                DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr refNull1 = null;
                destList.Add(ConvertItem(source, ref refNull1));
            }
        }

        return destList;

    }

    /// <summary>
    /// 宛先情報をコレクション間で移送
    /// </summary>
    /// <param name="sourceList"></param>
    /// <param name="destList"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static int MoveCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList, ref DataObjectV42.Device.Address.CAbbrCollection destList, int intStartIndex)
    {
        // moveCount counts written slots and also serves as the index into updateIndexs for the
        // next write; idxCount is the number of slots found.
        int moveCount = 0;
        int i = default(int);
        int idxCount = 0;
        // updateIndexs starts null and grows by one element per match through Array.Resize, which
        // allocates the array on the first call.
        int[] updateIndexs = null;

        // Scanning runs only when intStartIndex is at most Count - 1. Otherwise nothing is moved and
        // 0 is returned.
            //新規、変更を探す
            if (intStartIndex <= (destList.Count - 1))
            {
                for (i = intStartIndex; i <= (destList.Count - 1); i++)
                {
                    // Only Appended and Modified entries count as writable slots; Registered,
                    // Deleted and any other flag leave the entry untouched.
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified:
                            //変更、新規のインデックスを控える
                            System.Array.Resize(ref updateIndexs, idxCount + 1);
                            updateIndexs[idxCount] = i;
                            idxCount += 1;
                        break;
                    }
                }

                if (idxCount > 0)
                {
                    // Sources are walked in list order, so the pairing depends on the order of
                    // both lists.
                    foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
                    {
                        // Stops as soon as every recorded slot has been written, so the rest of
                        // sourceList is ignored.
                        if (moveCount >= idxCount) break;
                        // Deleted sources qualify here as well, although Deleted entries in
                        // destList are never chosen as slots; a Registered source is passed over.
                        if (source.EditFlag == DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended || source.EditFlag == DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified || source.EditFlag == DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted)
                        {

                            // NotRegistered sources are skipped without using up a slot, so the
                            // next qualifying source takes that slot.
                            if (IsEnableSendMode(source) == true)
                            {
                                // Sources and slots pair up by order. With slots at 3 and 5, the
                                // first qualifying source overwrites item 3, the second overwrites
                                // item 5, and 2 is returned. Qualifying sources beyond the slots
                                // found are not written.
                                { var refItem = destList[updateIndexs[moveCount]]; ConvertItem(source, ref refItem); destList[updateIndexs[moveCount]] = refItem; }
                                // Incremented only after a write, so the returned count equals the
                                // number of destList entries overwritten.
                                moveCount += 1;
                            }

                        }
                    }
                }
            }


        // Returns 0 when intStartIndex is past the end, when no slot was found, or when no source
        // qualifies.
        return moveCount;

    }

    /// <summary>
    /// 上位バージョン送信種類チェック
    /// </summary>
    /// <param name="source"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    private static bool IsEnableSendMode(DataObjectV711.Device.Address.CAbbr source)
    {
        // The default value is replaced straight away by the source's own report from
        // WhatIsMySendMode.
        DataObjectV711.Device.Common.CEnumDefine.SendModeType sendMode = default(DataObjectV711.Device.Common.CEnumDefine.SendModeType);

        sendMode = source.WhatIsMySendMode();

        // Any send mode other than NotRegistered, including any value not named in this switch,
        // counts as enabled.
        switch (sendMode)
        {
            case DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                return false;
                break;
            default:
                return true;
            break;
        }

    }

    /// <summary>
    /// 単一項目の変換
    /// </summary>
    /// <param name="source">変換元オブジェクト</param>
    /// <returns>変換先オブジェクト</returns>
    /// <remarks></remarks>
    public static DataObjectV42.Device.Address.CAbbr ConvertItem(DataObjectV711.Device.Address.CAbbr source, ref DataObjectV42.Device.Address.CAbbr dest)
    {
        //Newインスタンスの領域準備
        if (dest == null)
        {
            // Only the top-level object is created here. The nested SendConfiguration and
            // FaxConfiguration objects written below must already exist on dest, or the first
            // nested assignment throws NullReferenceException.
            dest = new DataObjectV42.Device.Address.CAbbr();
        }
        // An existing dest is overwritten field by field, and members this method does not assign
        // keep their previous values. A newly created dest is not given SetDefault as it is in
        // Convert.
            //オブジェクト単位で変換
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is replaced with a new object rather than copied, so any previous dest
            // value is dropped. UseReferLicence is fixed to "Level" and ReferGroupNo to "0", and
            // only ReferPossibleLevel comes from the source.
            dest.ReferLicence = new DataObjectV42.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // From here on, nested objects on both sides are addressed directly with no null
            // checks, so every nested group in source and dest must be present.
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
            // Equals is called on the source Line, so Line must not be null. When Line is Line3 or
            // Line4, CommLine is forced to "None". For any other line CommLine is not assigned and
            // keeps whatever dest already held.
            if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") || source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
            {
                dest.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None";
            }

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
            // V711 holds these resolution capabilities as strings and V42 holds them as Boolean.
            // ChengeBoolean turns an empty string into False.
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

            // Assigned after every field copy. The flag goes through CCommon.GetEditFlag rather
            // than a direct assignment because the V711 and V42 EEditFlag enums are separate types
            // in different namespaces.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

        // Returns the same instance held in dest, so a caller that passes an existing object by
        // ref gets that object back through both the ref and the return value.
        return dest;

    }

    /// <summary>
    /// バージョン間Boolean判定
    /// </summary>
    /// <param name="strParam"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    private static bool ChengeBoolean(string strParam)
    {
        // Only the exact empty string is caught here; a string of spaces goes on to
        // Convert.ToBoolean and throws FormatException.
        if (strParam == "")
        {
            return false;
        }
        else
        {
            // Convert.ToBoolean accepts "True" or "False" in any letter case with surrounding
            // white space and returns false for null. It throws FormatException for any other
            // text, such as "1" or "Yes".
            return System.Convert.ToBoolean(strParam);
        }
    }

    /// <summary>
    /// リストの変換
    /// </summary>
    /// <param name="sourceList">変換元リスト</param>
    /// <returns>変換先リスト</returns>
    /// <remarks></remarks>
    public static DataObjectV42.Device.Address.CAbbrCollection Convert(DataObjectV711.Device.Address.CAbbrCollection sourceList)
    {
        // Unlike CreateCollection, nothing is filtered: every source, NotRegistered included,
        // yields one V42 item in the same order.
        DataObjectV42.Device.Address.CAbbrCollection temp = new DataObjectV42.Device.Address.CAbbrCollection();

        foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
        {
            // Resolves to the single-item overload because source is typed as a V711 CAbbr.
            temp.Add(Convert(source));
        }

        return temp;
    }

    /// <summary>
    /// 単一項目の変換
    /// </summary>
    /// <param name="source">変換元オブジェクト</param>
    /// <returns>変換先オブジェクト</returns>
    /// <remarks></remarks>
    public static DataObjectV42.Device.Address.CAbbr Convert(DataObjectV711.Device.Address.CAbbr source)
    {
        // SetDefault(true) runs before the transfer, so any V42 property the transfer leaves alone
        // keeps the value SetDefault gave it.
        DataObjectV42.Device.Address.CAbbr temp = new DataObjectV42.Device.Address.CAbbr();
        temp.SetDefault(true);

        { object refObj = temp; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }
        // Assigned after the transfer, so the mapped flag replaces whatever the transfer left in
        // EditFlag. Only the object temp refers to is returned; refObj is not read back after
        // Transfer.
        temp.EditFlag = CCommon.GetEditFlag(source.EditFlag);

        return temp;
    }
}
}
