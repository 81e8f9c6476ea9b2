/*
 * Converts V79 abbreviated address entries into V67 entries, in four ways. CreateCollection builds
 * a new list from the entries that pass the send-mode check. MoveCollection writes edited V79
 * entries into existing V67 slots flagged Appended or Modified, pairing them in order from a start
 * index. ConvertItem copies field by field into a supplied or newly created V67 entry, and both
 * CreateCollection and MoveCollection depend on it. The two Convert overloads take a different
 * route: they start from defaults, use CTransferByReflection, and skip the send-mode filter. Every
 * item path maps the edit flag through CCommon.GetEditFlag.
 */
using System;

using V67 = DRADEVIO.bt.psa.v4.DataObjectV67;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV67.Address {
    /// <summary>
    /// 短縮宛先情報クラス
    /// </summary>
    public class CAbbr {
        /// <summary>
        /// CAbbrコレクションの作成を行います。
        /// </summary>
        /// <param name="sourceList">変換元CAbbrコレクション</param>
        /// <returns>変換後CAbbrコレクション</returns>
        public static V67.Device.Address.CAbbrCollection CreateCollection( V79.Device.Address.CAbbrCollection sourceList ) {
            // sourceList is not checked for null, so a null list makes the foreach throw. An empty
            // list gives an empty result.
            V67.Device.Address.CAbbrCollection destList = new V67.Device.Address.CAbbrCollection();
            foreach ( V79.Device.Address.CAbbr source in sourceList ) {
                // dest is declared inside the loop, so each pass starts with null and ConvertItem
                // allocates a separate V67 entry for every source entry.
                V67.Device.Address.CAbbr dest = null;
                // 送信モードでない場合コレクションに追加しない
                if( IsEnableSendMode( source ) ) {
                    // Entries that fail IsEnableSendMode are dropped. The result can therefore be
                    // shorter than the source, and positions do not match index for index.
                    destList.Add( ConvertItem( source, ref dest ) );
                }
            }

            return destList;
        }

        /// <summary>
        /// CAbbrコレクションの移行を行います
        /// </summary>
        /// <param name="sourceList">変換元CAbbrコレクション</param>
        /// <param name="destList">変換後CAbbrコレクション参照</param>
        /// <param name="intStartIndex">移行開始位置</param>
        /// <returns>移行数</returns>
        /// <remarks>
        /// 受信モードの場合は、コレクションに追加しない
        /// 移行開始位置の要素が編集状態でない場合は、移行しない
        /// </remarks>
        public static int MoveCollection( V79.Device.Address.CAbbrCollection sourceList, ref V67.Device.Address.CAbbrCollection destList,
            int intStartIndex ) {
            // arr collects the destination indices of editable slots, growing by one element each
            // time. Array.Resize on a null array creates a new one of the requested size.
            int[] arr = null;

            // intEditCount is the number of editable slots found. intEditSetCount is the number
            // actually overwritten, and it is the return value.
            int intEditCount = 0;
            int intEditSetCount = 0;

            // col is the same collection object as destList, so the scan and the writes below work
            // on one list.
            V67.Device.Address.CAbbrCollection col = destList;

            // Nothing is moved and 0 is returned unless the start index is at or below the last
            // position. With 5 entries, a start of 3 scans positions 3 and 4, while a start of 4
            // scans position 4 only.
            if( intStartIndex <= (col.Count - 1) ) {
                for ( int i = intStartIndex; i <= (col.Count - 1); i++ ) {
                    // Only slots flagged Appended or Modified become targets, and all other slots
                    // are left untouched. For example, flags [Unchanged, Appended, Unchanged,
                    // Modified] with start 0 give arr = {1, 3}.
                    switch ( col[i].EditFlag ) {
                        case V67.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case V67.Device.Common.CEnumDefine.EEditFlag.Modified:
                            Array.Resize<int>( ref arr, intEditCount + 1 );
                            arr[intEditCount] = i;
                            intEditCount++;
                            break;
                        default:
                            break;
                    }
                }

                // When no editable slot is found, sourceList is not enumerated and 0 is returned.
                if( intEditCount > 0 ) {
                    foreach( V79.Device.Address.CAbbr source in sourceList ) {
                        // Source entries flagged Appended, Modified or Deleted are paired with arr
                        // in order. The first qualifying entry fills slot arr[0], the second fills
                        // arr[1], and so on. Entries whose send mode is rejected are skipped
                        // without using up a slot.
                        switch( source.EditFlag ) {
                            case V79.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case V79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case V79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // The length check stops writes once every editable slot is used,
                                // and the remaining source entries are ignored. If there are fewer
                                // qualifying sources than slots, the leftover slots keep their old
                                // contents.
                                if( IsEnableSendMode( source ) && intEditSetCount < arr.Length ) {
                                    // dest refers to the object already held in destList.
                                    // ConvertItem therefore overwrites it in place, and the list
                                    // needs no reassignment.
                                    V67.Device.Address.CAbbr dest = destList[arr[intEditSetCount]];

                                    // A Deleted source entry also overwrites its slot, and the
                                    // slot's flag becomes whatever GetEditFlag returns for
                                    // Deleted.
                                    ConvertItem( source, ref dest );

                                    intEditSetCount++;
                                }

                                break;
                            default:
                                break;
                        }
                    }
                }
            }

            // The count returned is at most the number of editable slots found from the start
            // index onward.
            return intEditSetCount;
        }

        /// <summary>
        /// 送信モードか判定します。
        /// </summary>
        /// <returns>送信モードの場合True</returns>
        private static bool IsEnableSendMode( V79.Device.Address.CAbbr source ) {
            // The send mode comes from the source entry's own WhatIsMySendMode.
            V79.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            // Send modes None and NotRegistered make the entry count as not sendable, and every
            // other value passes.
            if ( sendMode == V79.Device.Common.CEnumDefine.SendModeType.None ||
                sendMode == V79.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                sendMode == V79.Device.Common.CEnumDefine.SendModeType.NotRegistered ) {
                return false;
            }
            else{
                return true;
            }
        }

        #region ■■ V79 → V67 ■■
        /// <summary>
        /// CAbbrアイテムの変換を行います。
        /// </summary>
        /// <param name="source">変換元CAbbr</param>
        /// <param name="dest">変換後CAbbr参照</param>
        /// <returns>変換後CAbbr</returns>
        public static V67.Device.Address.CAbbr ConvertItem( V79.Device.Address.CAbbr source, ref V67.Device.Address.CAbbr dest ) {
            // With a null dest, a new V67 entry is created and the ref parameter is updated, so
            // the caller sees it. With a non-null dest, the existing object is modified in place.
            if (dest == null) {
                dest = new V67.Device.Address.CAbbr();
            }
            V67.Device.Address.CAbbr a = dest;

            // These identity fields are copied unchanged from the source.
            a.AbbrNo = source.AbbrNo;
            a.Name = source.Name;
            a.SearchKey = source.SearchKey;
            a.IsWellUse = source.IsWellUse;
            a.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // この順番であること
            a.ReferLicence = new V67.Device.Address.Parameter.CReferLicence();
            // ReferLicence is replaced with a new object on each call, discarding any earlier one.
            // Only the refer level comes from the source, while the licence type is always "Level"
            // and the group number always "0".
            a.ReferLicence.UseReferLicence = "Level";
            a.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            a.ReferLicence.ReferGroupNo = "0";

            #region DataObject CAbbr → CAbbrV61
            #region SendConfiguration
            // The nested SendConfiguration objects are not created here but read from dest. They
            // must already exist on the V67 entry, and the matching source sub-objects must also
            // be non-null, or a NullReferenceException is thrown.
            V67.Device.Address.Parameter.CSendConfiguration asendConfiguration = a.SendConfiguration;
            asendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            #region NotificationMode
            V67.Device.Address.Parameter.CNotificationMode anotificationMode = asendConfiguration.NotificationMode;
            anotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            anotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            #endregion

            #region EmailInfo
            V67.Device.Address.Parameter.CEmailInfo aemailInfo = asendConfiguration.EmailInfo;
            aemailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            aemailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            #endregion

            // TargetAddressType
            asendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            #region AddressInfo
            V67.Device.Address.Parameter.CAddressInfo aaddressInfo = asendConfiguration.AddressInfo;
            // The address details copy the send mode, then each transport's settings, whatever the
            // send mode is, so settings of unused modes are carried over too.
            aaddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            aaddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            #region FtpModeInfo
            V67.Device.Address.Parameter.CFtpServerMode aFtpServerMode = aaddressInfo.FtpServerMode;
            aFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            aFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            aFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            aFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            aFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            aFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            aFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            aFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            #endregion

            #region SmbModeInfo
            V67.Device.Address.Parameter.CSmbMode aSmbModeInfo = aaddressInfo.SmbMode;
            aSmbModeInfo.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            aSmbModeInfo.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            aSmbModeInfo.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            aSmbModeInfo.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            #endregion

            #region BoxModeInfo
            V67.Device.Address.Parameter.CBoxMode aBoxModeInfo = aaddressInfo.BoxMode;
            aBoxModeInfo.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            aBoxModeInfo.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            #endregion

            #region FaxModeInfo
            V67.Device.Address.Parameter.CFaxMode aaddressInfoFaxMode = aaddressInfo.FaxMode;
            aaddressInfoFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            #endregion

            #region IfaxModeInfo
            V67.Device.Address.Parameter.CIfaxMode aifaxModeInfo = aaddressInfo.IfaxMode;
            aifaxModeInfo.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            #endregion

            #region SipFaxModeInfo
            V67.Device.Address.Parameter.CSipFaxMode aSipFaxModeInfo = aaddressInfo.SipFaxMode;
            aSipFaxModeInfo.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            #endregion

            #region IpAddressFaxModeInfo
            V67.Device.Address.Parameter.CIPAddressFaxMode aIpAddressFaxModeInfo = aaddressInfo.IPAddressFaxMode;
            aIpAddressFaxModeInfo.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            aIpAddressFaxModeInfo.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            #endregion

            #region WebDavModeInfo
            V67.Device.Address.Parameter.CWebDavMode aWebDavModeInfo = aaddressInfo.WebDavMode;
            aWebDavModeInfo.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            aWebDavModeInfo.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            aWebDavModeInfo.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            aWebDavModeInfo.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            aWebDavModeInfo.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            aWebDavModeInfo.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            aWebDavModeInfo.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            #endregion

            #region AbbrNo
            aaddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            #endregion

            #region GroupAbbrNo
            aaddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            #endregion

            #region SmimeSetting
                        
            // The four S/MIME setting fields are assigned one by one into the existing
            // SmimeSetting object, and SmimeData is then assigned directly.
            aaddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            aaddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            aaddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            aaddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
          
            aaddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            #endregion            
            #endregion
            #endregion

            #region FaxConfiguration
            // The fax configuration follows the same rule as the send configuration: every
            // intermediate object on both sides must already exist.
            V67.Device.Address.Parameter.CFaxConfiguration aFaxConfiguration = a.FaxConfiguration;
            aFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            #region FaxCommonMode
            V67.Device.Address.Parameter.CFaxCommonMode asCommonMode = aFaxConfiguration.FaxCommonMode;
            asCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            #region CommLine
            V67.Device.Address.Parameter.CCommLine acommLine = asCommonMode.CommLine;
            acommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            acommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            #endregion

            asCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            asCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            asCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            #region InOutSide
            V67.Device.Address.Parameter.CInOutSide ainOutSide = asCommonMode.InOutSide;
            ainOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            ainOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            #endregion

            asCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            asCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            #endregion

            #region FaxSendMode
            V67.Device.Address.Parameter.CFaxSendMode asendMode = aFaxConfiguration.FaxSendMode;
            asendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            asendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            asendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            asendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            asendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            #region Timer
            V67.Device.Address.Parameter.CTimer atimer = asendMode.Timer;
            atimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            #region TimeAccessValue
            V67.Device.Address.Parameter.CTimeAccessValue atimeAccessValue = atimer.TimeAccessValue;
            atimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            atimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            #endregion
            #endregion

            asendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            asendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            #endregion

            #region IfaxMode
            V67.Device.Address.Parameter.CIfaxCapability aIfaxMode = aFaxConfiguration.IfaxMode;

            #region Capability
            V67.Device.Address.Parameter.CCapability aCapability = aIfaxMode.Capability;
            aCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            #region ResolutionCapability
            V67.Device.Address.Parameter.CResolutionCapability aresolutionCapability = aCapability.ResolutionCapability;
            // V79 stores these resolution flags as strings and V67 as booleans, so each one goes
            // through ChengeBoolean. For example, "True" becomes true and "" becomes false.
            aresolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            aresolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            aresolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            aresolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            aresolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            #endregion

            #region PaperCapability
            V67.Device.Address.Parameter.CPaperCapability apaperCapability = aCapability.PaperCapability;
            // Paper width and compression flags are booleans on both sides and are copied
            // directly.
            apaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            apaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            apaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            #endregion

            #region Compression
            V67.Device.Address.Parameter.CCompression acompression = aCapability.Compression;
            acompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            acompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            acompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            acompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            #endregion
            #endregion
            #endregion
            #endregion
            #endregion

            #region 編集フラグ変換
            // The two versions use separate edit-flag enum types, so the flag is mapped rather
            // than assigned.
            a.EditFlag = Common.CCommon.GetEditFlag( source.EditFlag );
            #endregion

            // The returned object is the same one left in the ref parameter.
            return dest;
        }
        #endregion

        /// <summary>
        /// An empty string gives false. Otherwise Convert.ToBoolean accepts "True" or "False" in
        /// any letter case, returns false for null, and throws FormatException for any other text.
        /// </summary>
        private static bool ChengeBoolean( string strParam ) {
            if( strParam == "" ) {
                return false;
            }

            return System.Convert.ToBoolean( strParam );
        }

        /// <summary>
        /// CAbbrコレクションの変換を行います。
        /// </summary>
        /// <param name="sourceList">変換元CAbbrコレクション</param>
        /// <returns>変換後CAbbrコレクション</returns>
        public static V67.Device.Address.CAbbrCollection Convert( V79.Device.Address.CAbbrCollection sourceList ) {
            // Unlike CreateCollection, this applies no send-mode filter. Every source entry is
            // converted one to one, in order.
            V67.Device.Address.CAbbrCollection destList = new V67.Device.Address.CAbbrCollection();
            foreach ( V79.Device.Address.CAbbr source in sourceList ) {
                destList.Add( Convert( source ) );
            }

            return destList;
        }

        /// <summary>
        /// CAbbrアイテムの変換を行います。
        /// </summary>
        /// <param name="source">変換元CAbbr</param>
        /// <returns>変換後CAbbr</returns>
        public static V67.Device.Address.CAbbr Convert( V79.Device.Address.CAbbr source ) {
            V67.Device.Address.CAbbr dest = new V67.Device.Address.CAbbr();

            // Defaults are set first, so any member that the transfer does not write keeps its
            // default value.
            dest.SetDefault( true );
            // Transfer takes its target as a ref object, so the entry is passed through an object
            // variable. The code keeps using dest afterwards, so it relies on Transfer filling
            // that object rather than replacing it.
            object destObject = dest;
            CTransferByReflection.Transfer( source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp );

            // The edit flag is set after the transfer, so the mapped value overrides anything the
            // transfer wrote to it.
            dest.EditFlag = Common.CCommon.GetEditFlag( source.EditFlag );

            return dest;
        }

    }
}
