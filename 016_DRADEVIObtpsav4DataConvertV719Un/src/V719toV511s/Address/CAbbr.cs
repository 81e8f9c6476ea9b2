/*
 * Turns V719 send address book entries into V511s entries along two routes. ConvertItem maps each
 * field by hand, reusing the nested objects already inside the target and replacing only
 * ReferLicence. CreateCollection feeds it fresh targets to build a new list, and MoveCollection
 * feeds it existing device entries found in free slots. Both of those routes skip entries whose
 * send mode IsEnableSendMode rejects. Convert instead applies SetDefault to a new target and
 * copies by reflection, with no send mode filter. Every route ends by mapping the edit flag
 * through CCommon.GetEditFlag, since the two versions use separate enum types.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV511s;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV511s.Common;

using V511sAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection;
using V511sAbbr = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr;
using V511sEditFlag = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag;
using V511sReferLicence = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CReferLicence;
using V511sSendConfiguration = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CSendConfiguration;
using V511sNotificationMode = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CNotificationMode;
using V511sEmailInfo = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CEmailInfo;
using V511sAddressInfo = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CAddressInfo;
using V511sFtpServerMode = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CFtpServerMode;
using V511sSmbMode = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CSmbMode;
using V511sBoxMode = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CBoxMode;
using V511sIPAddressFaxMode = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CIPAddressFaxMode;
using V511sWebDavMode = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CWebDavMode;
using V511sFaxConfiguration = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CFaxConfiguration;
using V511sFaxCommonMode = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CFaxCommonMode;
using V511sCommLine = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CCommLine;
using V511sInOutSide = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CInOutSide;
using V511sFaxSendMode = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CFaxSendMode;
using V511sTimer = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CTimer;
using V511sTimeAccessValue = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CTimeAccessValue;
using V511sCapability = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CCapability;
using V511sResolutionCapability = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CResolutionCapability;
using V511sPaperCapability = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CPaperCapability;
using V511sCompression = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CCompression;
using V719AbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection;
using V719Abbr = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr;
using V719EditFlag = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag;
using V719SendModeType = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV511s.Address
{
    /// <summary>
    /// アドレス帳登録
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 引数の送信アドレス帳データから、V5.1.1s送信アドレス帳データリストクラスを作成
        /// 
        /// <b>作成日:</b> 2021/04/19<br/>
        /// </summary>
        /// <param name="sourceList">GC、LDSから受け取る送信アドレス帳データリスト</param>
        /// <returns>DCが作成した送信アドレス帳データリスト</returns>
        /// <seealso cref="CAbbr.ConvertItem() メソッド内容"/>
        public static V511sAbbrCollection CreateCollection(V719AbbrCollection sourceList)
        {
            // The result holds only entries that pass the send mode check, so its count and
            // positions can differ from the source; an empty source gives an empty list.
            V511sAbbrCollection destList = new V511sAbbrCollection();
            // A null sourceList makes this foreach throw NullReferenceException before anything is
            // added.
            foreach (V719Abbr source in sourceList)
            {
                // Reset to null on each pass so ConvertItem allocates a new V511s entry instead of
                // overwriting the one added on the previous pass.
                V511sAbbr dest = null;

                // The filter runs before conversion, so rejected entries are never turned into
                // V511s objects at all.
                if (IsEnableSendMode(source))
                {
                    // ConvertItem both fills dest through the ref parameter and returns it, so the
                    // returned object is the one added.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        /// <summary>
        /// 引数の送信アドレス帳リストの内容を、MFP保持している送信アドレス帳リストの
        /// 移動先として使用できる位置へ順に設定する
        /// 
        /// <b>作成日:</b> 2021/04/19<br/>
        /// </summary>
        /// <param name="sourceList">GC、LDSから受け取る個人送信アドレス帳データ</param>
        /// <param name="destList">MFP保持している個人送信アドレス帳データ</param>
        /// <param name="intStartIndex">送信アドレス帳の移動を実施する開始位置</param>
        /// <returns>移動した件数</returns>
        /// <seealso cref="CAbbr.ConvertItem() メソッド内容"/>
        public static int MoveCollection(
            V719AbbrCollection sourceList,
            ref V511sAbbrCollection destList,
            int intStartIndex)
        {
            // moveIndex collects the indexes of free slots in ascending order, cntMove counts
            // them, and cntRenew counts how many of them have been filled so far and becomes the
            // return value.
            int[] moveIndex = null;
            int cntMove = 0;
            int cntRenew = 0;
            // The ref list itself is never replaced; entries at free slots are overwritten in
            // place, so the caller sees the changes through the same objects.
            V511sAbbrCollection _destList = destList;

            // MFPからアドレス、カウントが取得ができていれば、差分を計算する
            if (intStartIndex < _destList.Count)
            {
                // 送信アドレス帳の移動先として使用できる位置のチェック
                for (int i = intStartIndex; i <= (_destList.Count - 1); i++)
                {
                    // 移動先として使用できる場合
                    if (_destList[i].EditFlag == V511sEditFlag.Deleted ||
                        _destList[i].EditFlag == V511sEditFlag.NotRegistered)
                    {
                        // その該当位置を更新する位置として記憶
                        Array.Resize(ref moveIndex, cntMove + 1);
                        // The array grows by one element per free slot, and Array.Resize on the
                        // initial null creates a one-element array.
                        moveIndex[cntMove] = i;
                        cntMove++;
                    }
                    // 対象外の場合
                    else
                    {
                        // 変更を行わない
                    }
                }

                // With no free slot at or after intStartIndex, nothing is written and 0 is
                // returned; the same happens when intStartIndex is not below the list count.
                if (cntMove > 0)
                {
                    // Example: in a list of 5 with start 1, where entries 2 and 4 are Deleted or
                    // NotRegistered, moveIndex is {2, 4}; three eligible source entries then fill
                    // index 2 and index 4 in that order, the third is left out, and 2 is returned.
                    foreach (V719Abbr source in sourceList)
                    {
                        // 今回の作成対象の場合
                        if (source.EditFlag == V719EditFlag.Modified ||
                            source.EditFlag == V719EditFlag.Appended ||
                            source.EditFlag == V719EditFlag.Registered)
                        {

                            // An entry must both carry one of the three edit flags above and pass
                            // the send mode check; entries that fail either test use up no slot.
                            if (IsEnableSendMode(source) && cntRenew < cntMove)
                            {
                                // Slots are filled in the order they were found; valid source
                                // entries beyond cntMove are not written.
                                V511sAbbr dest = _destList[moveIndex[cntRenew]];
                                // Passing the existing device entry as dest makes ConvertItem
                                // overwrite it rather than allocate a new one, and its EditFlag
                                // becomes the mapped source flag.
                                ConvertItem(source, ref dest);
                                cntRenew++;
                            }
                        }
                    }
                }
            }

            // The number of slots actually written, never more than the number of free slots
            // found.
            return cntRenew;
        }

        // 送信モードが
        // ・ファクス
        // ・ファクス(SIP)
        // ・i-ファクス
        // ・IPアドレスファクス
        // ・WEBDAV
        // ・SMB
        // の場合は対象外とする
        /// <summary>
        /// 有効な送信モードかを判別する
        /// </summary>
        /// <param name="source">送信アドレス帳</param>
        /// <returns>有効な送信モードならtrue、それ以外はfalse</returns>
        private static bool IsEnableSendMode(V719Abbr source)
        {
            // Rejection covers Fax and every enum value ordered from Smb through WebDav inclusive,
            // so adding or reordering members in that range of SendModeType changes which entries
            // are filtered.
            V719SendModeType sendMode = source.WhatIsMySendMode();

            // 条件に合致しない場合はfalse
            if (sendMode == V719SendModeType.Fax ||
                (V719SendModeType.Smb <= sendMode && sendMode <= V719SendModeType.WebDav))
            {
                return false;
            }

            // Every other send mode, including any not named in the check, is accepted.
            return true;
        }

        /// <summary>
        /// 引数の送信アドレス帳データから、V5.1.1s送信アドレス帳データクラスを作成
        /// 
        /// <b>作成日:</b> 2021/04/19<br/>
        /// </summary>
        /// <param name="source">GC、LDSから受け取る送信アドレス帳データ</param>
        /// <param name="dest">DCが作成した送信アドレス帳データ</param>
        /// <returns>DCが作成した送信アドレス帳データ</returns>
        /// <seealso cref="CCommon.GetEditFlag() メソッド内容"/>
        public static V511sAbbr ConvertItem(V719Abbr source, ref V511sAbbr dest)
        {
            // With a null dest a new V511s entry is made; with a non-null one, as MoveCollection
            // passes, the same object is updated and returned.
            if (dest == null)
            {
                dest = new V511sAbbr();
            }
            // アドレス帳
            V511sAbbr v40Dest = dest;
            // Top-level identity fields are copied straight across, while the nested sections
            // below are written into objects dest already holds, so those objects have to exist on
            // it.
            v40Dest.AbbrNo = source.AbbrNo;
            v40Dest.Name = source.Name;
            v40Dest.SearchKey = source.SearchKey;
            v40Dest.IsWellUse = source.IsWellUse;

            v40Dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // 参照権限
            v40Dest.ReferLicence = new V511sReferLicence();
            // A fresh ReferLicence replaces any existing one, so a reused entry loses its old
            // licence values; the use setting is fixed to Level and only the permitted level comes
            // from the source.
            v40Dest.ReferLicence.UseReferLicence = "Level";
            v40Dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            v40Dest.ReferLicence.ReferGroupNo = "0";            // グループ番号は無条件に0

            // 送信設定
            V511sSendConfiguration v40SendConfiguration = v40Dest.SendConfiguration;
            // From here on, each V511s section is taken from dest and filled member by member from
            // the matching V719 path, so members of those sections not assigned below keep their
            // earlier values on a reused entry.
            v40SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // 送信設定 - 通知情報
            V511sNotificationMode v40Notification = v40SendConfiguration.NotificationMode;
            v40Notification.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // Only the To information of the notification e-mail is copied.
            v40Notification.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;


            // 送信設定 - 送信通知情報 - Email情報
            V511sEmailInfo v40Email = v40SendConfiguration.EmailInfo;
            v40Email.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            v40Email.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // 送信設定 - 送信先アドレス情報
            v40SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // 送信設定 - 送信先アドレス情報 - 送信先アドレス種別
            V511sAddressInfo v40Address = v40SendConfiguration.AddressInfo;
            // Settings for every destination kind are copied whatever SendMode is set to, so the
            // settings of inactive kinds travel along unchanged.
            v40Address.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            v40Address.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // 送信設定 - 送信先アドレス情報 - 送信先アドレス種別 - FTPサーバー
            V511sFtpServerMode v40FtpServer = v40Address.FtpServerMode;
            v40FtpServer.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            v40FtpServer.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            v40FtpServer.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            v40FtpServer.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            v40FtpServer.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            v40FtpServer.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            v40FtpServer.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            v40FtpServer.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // 送信設定 - 送信先アドレス情報 - 送信先アドレス種別 - SMB
            V511sSmbMode v40SMB = v40Address.SmbMode;
            v40SMB.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            v40SMB.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            v40SMB.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            v40SMB.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            // 送信設定 - 送信先アドレス情報 - 送信先アドレス種別 - ボックス
            V511sBoxMode v40Box = v40Address.BoxMode;
            v40Box.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            v40Box.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // 送信設定 - 送信先アドレス情報 - 送信先アドレス種別 - ファクス
            v40Address.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // 送信設定 - 送信先アドレス情報 - 送信先アドレス種別 - イメージファクス
            v40Address.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // 送信設定 - 送信先アドレス情報 - 送信先アドレス種別 - ファクス(SIP)
            v40Address.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // 送信設定 - 送信先アドレス情報 - 送信先アドレス種別 - IPアドレスファクス
            V511sIPAddressFaxMode v40IPAddressFax = v40Address.IPAddressFaxMode;
            v40IPAddressFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            v40IPAddressFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // 送信設定 - 送信先アドレス情報 - 送信先アドレス種別 - WebDav
            V511sWebDavMode v40WebDav = v40Address.WebDavMode;
            v40WebDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            v40WebDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            v40WebDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            v40WebDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            v40WebDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            v40WebDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            v40WebDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // 共通設定
            v40Address.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            v40Address.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // S/MIME設定
            v40Address.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            v40Address.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            v40Address.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            v40Address.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            // The whole S/MIME data value is assigned in one step, in addition to the individual
            // certificate fields above.
            v40Address.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // ファクス情報
            V511sFaxConfiguration v40FaxConfiguration = v40Dest.FaxConfiguration;

            // ファクス情報 - ネットワークFAX機能
            v40FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // ファクス情報 - ファクス共通情報
            V511sFaxCommonMode v40FaxCommon = v40FaxConfiguration.FaxCommonMode;
            // Capability and line settings are copied as they are; only the ECM flag below can
            // change on the way.
            v40FaxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            // ファクス情報 - ファクス共通情報 - 通信ライン
            V511sCommLine v40CommLine = v40FaxCommon.CommLine;
            v40CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            v40CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            v40FaxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;

            // V4.0とV3.5で、ECMの初期値が違ってる！
            v40FaxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            // Example: source IsEcmOFF true with IsV34ModemOFF false ends with IsEcmOFF false,
            // while IsV34ModemOFF true leaves IsEcmOFF true. The V34 flag has to be set first
            // because the check reads the value already stored on dest.
            v40FaxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            if (v40FaxCommon.IsV34ModemOFF == false)
            {
                if (v40FaxCommon.IsEcmOFF == true)
                {
                    v40FaxCommon.IsEcmOFF = false;              // v4.0と、v3.5でField被りがあるから変更
                }
            }

            // ファクス情報 - ファクス共通情報 - 両面情報
            V511sInOutSide v40InOutSide = v40FaxCommon.InOutSide;
            v40InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            v40InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            // ファクス情報 - ファクス共通情報
            v40FaxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            v40FaxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // ファクス情報 - ファクス送信情報
            V511sFaxSendMode v40FaxSendMode = v40FaxConfiguration.FaxSendMode;

            v40FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            v40FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            v40FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            v40FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            v40FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            // ファクス情報 - ファクス送信情報 - 時刻指定
            V511sTimer v40Timer = v40FaxSendMode.Timer;
            // The time is copied as separate hour and minute values, with no range check here.
            v40Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            V511sTimeAccessValue v40TimeAccessValue = v40Timer.TimeAccessValue;
            v40TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            v40TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            v40FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            v40FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // ファクス情報 - イメージファクス情報
            V511sCapability v40IfaxCapability = v40FaxConfiguration.IfaxMode.Capability;
            v40IfaxCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // ファクス情報 - イメージファクス情報 - 解像度能力
            V511sResolutionCapability v40ResolutionCapability = v40IfaxCapability.ResolutionCapability;
            // The V719 resolution flags are strings and the V511s ones are booleans, so
            // ChengeBoolean turns each one into a boolean, with an empty string becoming false.
            v40ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            v40ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            v40ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            v40ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            v40ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // ファクス情報 - イメージファクス情報 - 用紙能力
            V511sPaperCapability v40PaperCapability = v40IfaxCapability.PaperCapability;
            // Paper width and compression flags are booleans on both sides and are assigned
            // directly.
            v40PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            v40PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            v40PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // ファクス情報 - イメージファクス情報 - 圧縮能力
            V511sCompression v40Compression = v40IfaxCapability.Compression;
            v40Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            v40Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            v40Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            v40Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // 編集フラグを設定
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The instance held in dest is returned, so the ref variable and the return value
            // refer to the same object.
            return dest;
        }

        /// <summary>
        /// 引数stringのチェックを行い、空文字の場合はfalseを返す。
        /// それ以外の場合は、booleanへ変換した値を返す。
        /// </summary>
        /// <param name="strParam">チェック対象の文字列</param>
        /// <returns>戻り値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string is handled here because System.Convert.ToBoolean throws
            // FormatException for it; text other than true or false, in any letter case and
            // ignoring surrounding spaces, still throws.
            if (strParam == "")
            {
                return false;
            }

            // Example: "True" gives true and "false" gives false, and a null string also gives
            // false.
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 送信アドレス帳リストの変換を行う
        /// </summary>
        /// <param name="sourceList">[I] 送信アドレス帳リスト</param>
        /// <returns>出力データ</returns>
        public static V511sAbbrCollection Convert(V719AbbrCollection sourceList)
        {
            V511sAbbrCollection destList = new V511sAbbrCollection();

            // Unlike CreateCollection, every source entry is converted whatever its send mode, and
            // the order is kept; a null sourceList throws when the foreach starts.
            foreach (V719Abbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// 送信アドレス帳の変換を行う
        /// </summary>
        /// <param name="source">[I] CAbbrクラス</param>
        /// <returns>出力データ</returns>
        public static V511sAbbr Convert(V719Abbr source)
        {
            // SetDefault runs before the reflection copy, so any value the copy writes takes
            // precedence over what SetDefault set.
            V511sAbbr dest = new V511sAbbr();

            // データを初期化
            dest.SetDefault(true);

            // 送信アドレス帳
            // クラス型が変わるプロパティ、リストは別途変換が必要
            object destObject = dest;
            // The copy goes through destObject because Transfer takes an object by ref; dest is
            // read afterwards, so the values written into that instance are what is returned.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);

            // 編集フラグを設定
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The EditFlag assignment above runs after the copy, so the mapped flag wins over
            // anything the copy wrote to that property.
            return dest;
        }
    }
}
