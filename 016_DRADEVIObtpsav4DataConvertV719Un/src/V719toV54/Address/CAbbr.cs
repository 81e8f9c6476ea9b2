// Written from the V79toV54 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address;
using CDataObjV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using CDataObjV54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address;
using CEnumV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;
using CEnumV54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV54.Address
{
    /// <summary>
    /// ワンタッチ短縮ユーザー情報のデータ変換機能を提供します
    /// </summary>
    /// <remarks>変換可能な項目次のについて変換をサポートしています。</remarks>
    public class CAbbr
    {
        /// <summary>
        /// V719CDeviceデータからV54CDeviceデータへ変換します
        /// </summary>
        /// <param name="sourceList">変換元ワンタッチ短縮ユーザー情報</param>
        /// <returns>変換後ワンタッチ短縮ユーザー情報</returns>
        public static CDataObjV54.CAbbrCollection CreateCollection(CDataObjV719.CAbbrCollection sourceList)
        {
            // Builds a new V54 list from only the entries that IsEnableSendMode accepts, in source
            // order. Rejected entries are dropped, so the result can be shorter than sourceList
            // and positions need not match. Example: with three sources where the second uses SIP
            // fax, the list holds two entries, converted from the first and third.
            CDataObjV54.CAbbrCollection destList = new CDataObjV54.CAbbrCollection();
            foreach (CDataObjV719.CAbbr source in sourceList)
            {
                // dest is reset to null on every pass so that ConvertItem allocates a new entry.
                // If dest kept the previous entry, ConvertItem would overwrite that same object,
                // and the list would hold one instance several times.
                CDataObjV54.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    // ConvertItem returns the same object it passes back through dest, so its
                    // return value can be added directly.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        /// <summary>
        /// V719CDeviceデータからV54CDeviceデータへ変換します
        /// </summary>
        /// <param name="sourceList">変換元ワンタッチ短縮ユーザー情報</param>
        /// <param name="destList">変換先ワンタッチ短縮ユーザー情報 一時データ</param>
        /// <param name="intStartIndex">短縮番号位置</param>
        /// <returns>移動項目数</returns>
        public static int MoveCollection(CDataObjV719.CAbbrCollection sourceList, ref CDataObjV54.CAbbrCollection destList, int intStartIndex)
        {
            // index collects the destList positions of Appended entries and intTmp counts them.
            // intSendMode counts the sources written and is also the value returned.
            int[]   index       = null;
            int     intTmp      = 0;
            int     intSendMode = 0;

            // Nothing is moved when intStartIndex is past the last element, so a start beyond
            // the last slot returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                int intLoop;
                // Scans from intStartIndex to the end of destList and records only slots flagged
                // Appended. Example: flags Registered, Appended, Modified, Appended with
                // intStartIndex 1 give index {1, 3} and intTmp 2.
                for (intLoop = intStartIndex; intLoop <= (destList.Count - 1); intLoop++)
                {
                    switch (destList[intLoop].EditFlag)
                    {
                        case CEnumV54.EEditFlag.Appended:       // [追加]
                            int[] oldIndex = index;
                            // The array grows by one for each Appended slot. A new array of length
                            // intTmp + 1 is made, the intTmp positions already found are copied
                            // in, and the new position is stored last.
                            index = new int[intTmp + 1];
                            if (oldIndex != null)
                            {
                                // oldIndex holds exactly intTmp entries here, so the Math.Min
                                // always picks oldIndex.Length and every earlier position is kept.
                                Array.Copy(oldIndex, index, Math.Min(intTmp + 1, oldIndex.Length));
                            }
                            index[intTmp] = intLoop;
                            intTmp++;
                            break;
                    }
                }
                // With no Appended slot from intStartIndex onward, sourceList is not read and 0 is
                // returned.
                if (intTmp > 0)
                {
                    foreach (CDataObjV719.CAbbr source in sourceList)
                    {
                        // Stops as soon as every collected slot is filled. Example: two Appended
                        // slots and five movable sources write the first two movable sources and
                        // return 2.
                        if (intSendMode >= intTmp) break;
                        switch (source.EditFlag)
                        {
                            // Only Registered, Modified and Deleted sources are moved. Any other
                            // flag, such as Appended, is skipped without using a slot.
                            case CEnumV719.EEditFlag.Registered:    // [編集なし]
                            case CEnumV719.EEditFlag.Modified:    // [編集]
                            case CEnumV719.EEditFlag.Deleted:    // [削除]
                                if (IsEnableSendMode(source))
                                {
                                    // Each movable source fills the next collected slot in order;
                                    // movable sources beyond the collected slots are not written.
                                    CDataObjV54.CAbbr dest = destList[index[intSendMode]];
                                    // dest is an existing entry of destList, so ConvertItem writes
                                    // into it in place instead of allocating. ConvertItem also
                                    // replaces the slot's Appended flag with the mapped flag of
                                    // the source.
                                    ConvertItem(source, ref dest);
                                    intSendMode++;
                                }
                                break;
                        }
                    }
                }
            }
            // The count never exceeds the number of Appended slots found. It is 0 when
            // intStartIndex is past the end or when nothing qualifies.
            return intSendMode;
        }

        /// <summary>宛先の送信モードが変換可能か判定
        /// </summary>
        /// <remarks>機能制限する送信モードの宛先は除く</remarks>
        private static bool IsEnableSendMode(CDataObjV719.CAbbr source)
        {
            CEnumV719.SendModeType sendMode = source.WhatIsMySendMode();

            // The three modes listed below are rejected. Every other value returned by
            // WhatIsMySendMode is accepted, including any mode not named here.
            switch (sendMode)
            {
                case CEnumV719.SendModeType.IPAddressFax:
                case CEnumV719.SendModeType.SipFax:
                case CEnumV719.SendModeType.WebDav:
                    return false;
            }

            return true;
        }

        /// <summary>宛先の転送項目を変換
        /// </summary>
        public static CDataObjV54.CAbbr ConvertItem(CDataObjV719.CAbbr source, ref CDataObjV54.CAbbr dest)
        {
            // With a null dest, a new V54 entry is created and passed back through ref. With a
            // given dest, the object is updated in place, and any field not assigned below keeps
            // its earlier value.
            if (dest == null)
            {
                dest = new CDataObjV54.CAbbr();
            }

            // These top-level values are assigned as they are, with no check or conversion.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;

            // 利用許可
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // 機能制限
            //  できわけ送信=無制限(e_ReferPossibleLevel0)
            //  指定できる送信モードのみ送信機能制限が有効(e_ReferPossibleLevel1)
            //  同じ宛先のみ送信機能制限が有効(e_ReferPossibleLevel2)
            dest.ReferLicence = new CDataObjV54.Parameter.CReferLicence();
            // ReferLicence was replaced by a new object just above, so any licence values already
            // on dest are lost. UseReferLicence and ReferGroupNo are fixed and the source's own
            // values for them are never read; only the level passes through.
            dest.ReferLicence.UseReferLicence = "Level";                                  // "Level"
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel; // "0" or "1" or "2"
            dest.ReferLicence.ReferGroupNo = "0";

            // 各送信設定基本
            CDataObjV54.Parameter.CSendConfiguration sendConfiguration = dest.SendConfiguration;
            // From here on, the nested objects are taken from dest and written into rather than
            // created. dest.SendConfiguration and every child object reached below must already be
            // non-null. Otherwise a NullReferenceException is thrown partway through, leaving dest
            // partly updated.
            sendConfiguration.SendGroup        = source.SendConfiguration.SendGroup;
            CDataObjV54.Parameter.CNotificationMode notificationMode = sendConfiguration.NotificationMode;
            notificationMode.IsNotification    = source.SendConfiguration.NotificationMode.IsNotification;
            // Only the notification flag and the email recipient info are carried over from the
            // notification settings.
            notificationMode.EmailMode.ToInfo  = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            CDataObjV54.Parameter.CEmailInfo emailInfo = sendConfiguration.EmailInfo;
            emailInfo.SubjectNo                = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo               = source.SendConfiguration.EmailInfo.ContentsNo;

            sendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // 宛先の送信モード(ここから)
            CDataObjV54.Parameter.CAddressInfo addressInfo = sendConfiguration.AddressInfo;
            // SendMode is copied as it is, while the parameter blocks of every mode below are
            // copied whatever mode is selected. An entry therefore keeps settings for modes it
            // does not use. This includes IP address fax, SIP fax and WebDav data, because
            // ConvertItem itself applies no send-mode filter.
            addressInfo.SendMode               = source.SendConfiguration.AddressInfo.SendMode;
            addressInfo.EmailMode.ToInfo       = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FTP
            CDataObjV54.Parameter.CFtpServerMode ftpServerMode = addressInfo.FtpServerMode;
            ftpServerMode.User                 = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            // Passwords here, and for SMB and WebDav below, are assigned directly with no change
            // of format in this method.
            ftpServerMode.Password             = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpServerMode.Folder               = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpServerMode.Address              = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftpServerMode.PortNo               = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpServerMode.IsProxy              = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpServerMode.IsAnonymous          = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpServerMode.IsPassive            = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SMB
            CDataObjV54.Parameter.CSmbMode smbMode = addressInfo.SmbMode;
            smbMode.Host                       = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smbMode.User                       = source.SendConfiguration.AddressInfo.SmbMode.User;
            smbMode.Password                   = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smbMode.Folder                     = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // BOX
            CDataObjV54.Parameter.CBoxMode boxMode = addressInfo.BoxMode;
            boxMode.Name                       = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxMode.BoxID                      = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // FAX
            addressInfo.FaxMode.PhoneNumber    = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // IFAX
            addressInfo.IfaxMode.ToInfo             = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // SIPFAX
            addressInfo.SipFaxMode.PhoneNumber  = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // IPアドレスFAX
            CDataObjV54.Parameter.CIPAddressFaxMode iPAddressFaxMode = addressInfo.IPAddressFaxMode;
            iPAddressFaxMode.Host              = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            iPAddressFaxMode.PortNo            = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // WebDav
            CDataObjV54.Parameter.CWebDavMode webDavMode = addressInfo.WebDavMode;
            webDavMode.Address                 = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webDavMode.Folder                  = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webDavMode.IsProxy                 = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webDavMode.IsSsl                   = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webDavMode.Password                = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webDavMode.PortNo                  = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webDavMode.User                    = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // 宛先状態フラグ (ここまで)
            addressInfo.AbbrNo                 = source.SendConfiguration.AddressInfo.AbbrNo;
            addressInfo.GroupAbbrNo            = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            addressInfo.SmimeSetting.AddressNo      = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType    = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            // CertSize and CertData are copied as separate values. Nothing here recomputes the
            // size from the data, so they agree only if they agree in the source.
            addressInfo.SmimeSetting.CertSize       = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData       = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            addressInfo.SmimeData                   = source.SendConfiguration.AddressInfo.SmimeData;


            // 各送信設定基本 (ここまで)

            CDataObjV54.Parameter.CFaxConfiguration faxConfiguration = dest.FaxConfiguration;
            faxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FAX/i‑FAX共通設定
            CDataObjV54.Parameter.CFaxCommonMode faxCommonMode = faxConfiguration.FaxCommonMode;
            faxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            CDataObjV54.Parameter.CCommLine commLine = faxCommonMode.CommLine;
            commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // The overseas, ECM and V.34 flags are assigned directly from the source, with no
            // inversion, even though two of them are named as OFF switches.
            faxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            CDataObjV54.Parameter.CInOutSide inOutSide = faxCommonMode.InOutSide;
            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            faxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;


            // FAX設定
            CDataObjV54.Parameter.CFaxSendMode faxSendMode = faxConfiguration.FaxSendMode;
            faxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            CDataObjV54.Parameter.CTimer timer = faxSendMode.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            CDataObjV54.Parameter.CTimeAccessValue timeValue = timer.TimeAccessValue;
            timeValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            faxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // i‑FAX能力情報
            CDataObjV54.Parameter.CCapability ifaxCapability = faxConfiguration.IfaxMode.Capability;
            ifaxCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            CDataObjV54.Parameter.CResolutionCapability resolutionCapability = ifaxCapability.ResolutionCapability;
            // The V719 resolution values are strings and the V54 ones are booleans, so each goes
            // through ChengeBoolean. An empty string gives false, "True" or "true" gives true, and
            // "False" gives false. Any other text makes Convert.ToBoolean throw a FormatException
            // out of ConvertItem.
            resolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            CDataObjV54.Parameter.CPaperCapability paperCapability = ifaxCapability.PaperCapability;
            // The paper width and compression flags are assigned directly, with no string
            // conversion.
            paperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            CDataObjV54.Parameter.CCompression compression = ifaxCapability.Compression;
            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // EditFlag is set last and mapped through GetEditFlag. On the MoveCollection path,
            // this is what replaces the slot's Appended flag.
            dest.EditFlag = V719toV54.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>文字列からBoolへ変換
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            // The empty string is checked first because Convert.ToBoolean throws a FormatException
            // on it. The check uses ==, so only an exact empty string takes this branch.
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
        /// V719CDeviceデータからV54CDeviceデータへ変換します
        /// </summary>
        /// <param name="sourceList">変換元ワンタッチ短縮ユーザー情報</param>
        /// <returns>変換後ワンタッチ短縮ユーザー情報</returns>
        public static CDataObjV54.CAbbrCollection Convert(CDataObjV719.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this keeps every source entry, in order and one to one,
            // whatever its send mode. Each entry goes through the reflection-based Convert below
            // rather than ConvertItem.
            CDataObjV54.CAbbrCollection destList = new CDataObjV54.CAbbrCollection();
            foreach (CDataObjV719.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// V719CDeviceデータからV54CDeviceデータへ変換します
        /// </summary>
        /// <param name="source">変換元ワンタッチ短縮ユーザー情報</param>
        /// <returns>変換後ワンタッチ短縮ユーザー情報</returns>
        public static CDataObjV54.CAbbr Convert(CDataObjV719.CAbbr source)
        {
            CDataObjV54.CAbbr dest = new CDataObjV54.CAbbr();
            // Defaults are set before the transfer so that any member the transfer does not fill
            // still holds a default value.
            dest.SetDefault(true);

            // Transfer takes its target as a ref object, so dest is passed as obj. The lines after
            // it keep using dest, the instance created above.
            object obj = (object)dest;
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.FieldToProp);
            // EditFlag is assigned after the transfer so its value always comes from GetEditFlag,
            // whatever the transfer wrote to it.
            dest.EditFlag = V719toV54.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
