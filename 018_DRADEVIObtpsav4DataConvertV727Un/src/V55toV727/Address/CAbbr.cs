/*
 * Converts single-destination address entries from the V55 model to the V727 model in three ways.
 * CreateCollection builds a fresh list with ConvertItem and drops entries whose send mode
 * IsEnableSendMode rejects. MoveCollection instead writes changed source entries into existing
 * slots of a destination list that is already being worked on, pairing them by order. Convert
 * copies an entry by reflection onto a defaulted object, with no send-mode filter. ConvertItem
 * copies field by field into a nested structure the destination object must already hold, and each
 * path ends by mapping EditFlag through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V55toV727.Common;
using V727 = DRADEVIO.bt.psa.v4.DataObjectV727;
using V55 = DRADEVIO.bt.psa.v4.DataObjectV55;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V55toV727.Address
{
    /// <summary>
    /// 単独宛先【V55:V727】
    /// </summary>
    public class CAbbr
    {
        
        //  PSAv4Common 開始
        #region メソッドのオーバーロード(テーブルコピー / 単独 / PSA v4向けST)

        #region CreateCollection(_sourceList) - コレクション作成(V55→V727)
        /// <summary>
        /// コレクション作成(V55→V727)
        /// </summary>
        /// <param name="sourceList">処理対象のデータソースコレクション</param>
        /// <returns>処理結果</returns>
        public static V727.Device.Address.CAbbrCollection CreateCollection(V55.Device.Address.CAbbrCollection sourceList)
        {
            // ----------------
            // 戻り値用
            V727.Device.Address.CAbbrCollection destList = new V727.Device.Address.CAbbrCollection();
            // ----------------


            // 全アイテムの変換
            foreach (V55.Device.Address.CAbbr sourceItem in sourceList)
            {
                // Being null, this makes ConvertItem allocate a new object for each kept entry, so
                // no two list elements share an instance.
                V727.Device.Address.CAbbr destItem = null;

                // 個別送信先モードの取得/チェック
                if (IsEnableSendMode(sourceItem) == false)
                {
                    // Skipped entries leave no gap, so an entry's index in the result can be lower
                    // than in sourceList; for example, if the second of three entries is rejected,
                    // the third lands at index 1.
                    continue;
                }

                // 変換
                destList.Add(ConvertItem(sourceItem, ref destItem));
            }

            // An empty sourceList yields an empty collection; a null one throws when the foreach
            // starts.
            return destList;
        }
        #endregion

        #region MoveCollection(sourceList,destList) - 変換元コレクションの変更箇所を作業用コレクションに反映する
        /// <summary>
        /// 変換元コレクションの変更箇所を作業用コレクションに反映する
        /// </summary>
        /// <param name="sourceList">処理対象のデータソースコレクション</param>
        /// <param name="destList">作業中の変換先コレクション</param>
        /// <param name="intStartIndex">変更箇所の始点インデックス</param>
        /// <returns>処理した数</returns>
        public static int MoveCollection(V55.Device.Address.CAbbrCollection sourceList, ref V727.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // ※ 処理原理：
            // a. 始点～最大インデックスまでの更新対象をインデックステーブルに格納。
            // b. インデックステーブルに格納された値を基に、作業用コレクションを更新。

            int[] intWkLength = null;   // 作業インデックス格納領域
            // intWkctr counts the flagged slots found in step a and is also the current length of
            // intWkLength.
            int intWkctr = 0;           // 作業カウンタ
            // intDO counts the source entries written in step b; it indexes intWkLength and is the
            // return value.
            int intDO = 0;              // 作業用処理回数(カウンタ)

            // With a start index past the last destination index nothing is scanned and 0 is
            // returned.
            if (intStartIndex <= destList.Count - 1)
            {
                // ●a. 始点～最大インデックスまでの更新対象を配列に格納
                for (int n = intStartIndex; n <= destList.Count - 1; n++)
                {
                    // Every slot from intStartIndex on is read here, so none of them may be null.
                    V727.Device.Common.CEnumDefine.EEditFlag flg = destList[n].EditFlag;
                    if (flg == V727.Device.Common.CEnumDefine.EEditFlag.Modified || 
                        flg == V727.Device.Common.CEnumDefine.EEditFlag.Registered)
                    {
                        // The table grows by one element per hit: the old array is kept, a new one
                        // of length intWkctr + 1 is made and the old contents are copied in; the
                        // Min always equals the old length, because that length is intWkctr.
                        int[] _intWkLength = intWkLength;
                        intWkLength = new int[intWkctr + 1];
                        if (_intWkLength != null)
                        {
                            System.Array.Copy(_intWkLength, intWkLength, System.Math.Min((intWkctr + 1), _intWkLength.Length));
                        }
                        // Example: with intStartIndex 1 and slots 2 and 5 flagged Modified or
                        // Registered, the table ends as {2, 5} and intWkctr as 2.
                        intWkLength[intWkctr] = n;
                        intWkctr++;
                    }
                }

                // With no flagged slot, the source list is not walked and 0 is returned.
                if (intWkctr > 0)
                {
                    // ●b. インデックステーブルに格納された値を基に、作業用コレクションを更新

                    foreach (V55.Device.Address.CAbbr sourceItem in sourceList)
                    {
                        // The source walk starts at its first entry, whatever intStartIndex is.
                        if (intDO >= intWkctr) break;
                        V55.Device.Common.CEnumDefine.EEditFlag flg = sourceItem.EditFlag;
                        // A source entry counts only when flagged Registered, Appended or Deleted,
                        // which is a different set from the Modified or Registered test used on
                        // the destination slots.
                        if (flg == V55.Device.Common.CEnumDefine.EEditFlag.Registered ||
                            flg == V55.Device.Common.CEnumDefine.EEditFlag.Appended    ||
                            flg == V55.Device.Common.CEnumDefine.EEditFlag.Deleted)
                        {
                            // 個別送信先モードの取得/チェック
                            if (IsEnableSendMode(sourceItem) == false)
                            {
                                // A rejected entry uses up no slot, so the next eligible entry
                                // takes the same slot.
                                continue;
                            }

                            // The loop above stops once every recorded slot is filled, so intDO
                            // stays within intWkLength.
                            V727.Device.Address.CAbbr destWorkItem = destList[intWkLength[intDO]];
                            // destWorkItem is non-null, so ConvertItem rewrites the object already
                            // held in the list rather than replacing it, which is why destList
                            // itself is never reassigned.
                            ConvertItem(sourceItem, ref destWorkItem);
                            intDO++;
                        }
                    }
                }
            }

            // The count can be below the number of flagged slots when the source runs out of
            // eligible entries; the remaining slots are left as they were.
            return intDO; // 処理した数
        }
        #endregion

        #region IsEnableSendMode(source) - 個別送信先モードの取得/チェック
        /// <summary>
        /// 個別送信先モードの取得/チェック
        /// </summary>
        /// <param name="source">個別送信先管理</param>
        /// <returns>true : 変換する  false : 変換しない</returns>
        private static bool IsEnableSendMode(V55.Device.Address.CAbbr source)
        {
            // 個別送信先モードの取得/チェック
            V55.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            // WhatIsMySendMode decides the mode; the range test has equal bounds, so it matches
            // NotRegistered alone, and only None and NotRegistered are rejected.
            if ( sendMode == V55.Device.Common.CEnumDefine.SendModeType.None  || 
                (sendMode >= V55.Device.Common.CEnumDefine.SendModeType.NotRegistered &&
                sendMode <= V55.Device.Common.CEnumDefine.SendModeType.NotRegistered) )
            {
                return false;
            }
            return true;
        }
        #endregion

        #endregion
        
        //  PSAv4Common 開始
        #region メソッドのオーバーロード(テーブルコピー / 単独 / PSA v4向けST)

        #region ConvertItem - アイテム変換
        /// <summary>
        /// アイテム変換
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換先データ(nullの場合は新規作成)</param>
        /// <returns>変換データ</returns>
        public static V727.Device.Address.CAbbr ConvertItem(V55.Device.Address.CAbbr source, ref V727.Device.Address.CAbbr dest)
        {
            // A non-null dest is updated in place and the caller's variable still refers to it; a
            // null dest is replaced by a new object through the ref parameter.
            if (dest == null)     // ターゲットがnullならインスタンスを作成
            {
                dest = new V727.Device.Address.CAbbr();
            }
            V727.Device.Address.CAbbr destItem = dest;   // 作業しやすい名称

            // 単独宛先(Abbr)オブジェクトのコピー
            destItem.AbbrNo = source.AbbrNo;
            destItem.Name = source.Name;
            destItem.SearchKey = source.SearchKey;
            destItem.IsWellUse = source.IsWellUse;
            destItem.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // 権限参照可／不可(ReferLicence)オブジェクトのコピー
            destItem.ReferLicence = new V727.Device.Address.Parameter.CReferLicence();
            // ReferLicence is always replaced by a new object: only ReferPossibleLevel comes from
            // the source, while UseReferLicence is fixed to "Level" and ReferGroupNo to "0",
            // whatever the source held.
            destItem.ReferLicence.UseReferLicence = "Level";
            destItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destItem.ReferLicence.ReferGroupNo = "0";

            // SendConfiguration -送信設定
            V727.Device.Address.Parameter.CSendConfiguration destSendCfg = destItem.SendConfiguration;
            destSendCfg.SendGroup = source.SendConfiguration.SendGroup;

            // NotificationMode -通知有効／無効設定
            V727.Device.Address.Parameter.CNotificationMode destNMode = destSendCfg.NotificationMode;
            destNMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // EmailInfo -Email情報
            V727.Device.Address.Parameter.CEmailInfo destEmailInfo = destSendCfg.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // Target
            destSendCfg.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // AddressInfo
            V727.Device.Address.Parameter.CAddressInfo destAddressInfo = destSendCfg.AddressInfo;
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // AddressInfo.FtpServerMode
            V727.Device.Address.Parameter.CFtpServerMode dAFtps = destAddressInfo.FtpServerMode;
            // Each pair of locals holds the destination object first and the source second to
            // shorten the long paths; assigning through them changes the objects held by destItem.
            V55.Device.Address.Parameter.CFtpServerMode sAFtps = source.SendConfiguration.AddressInfo.FtpServerMode;
            dAFtps.User = sAFtps.User;
            dAFtps.Password = sAFtps.Password;
            dAFtps.Folder = sAFtps.Folder;
            dAFtps.Address = sAFtps.Address;
            dAFtps.PortNo = sAFtps.PortNo;
            dAFtps.IsProxy = sAFtps.IsProxy;
            dAFtps.IsAnonymous = sAFtps.IsAnonymous;
            dAFtps.IsPassive = sAFtps.IsPassive;

            // AddressInfo.SmbMode
            V727.Device.Address.Parameter.CSmbMode dASmb = destAddressInfo.SmbMode;
            V55.Device.Address.Parameter.CSmbMode sASmb = source.SendConfiguration.AddressInfo.SmbMode;
            dASmb.Host = sASmb.Host;
            dASmb.User = sASmb.User;
            dASmb.Password = sASmb.Password;
            dASmb.Folder = sASmb.Folder;

            // AddressInfo.BoxMode
            V727.Device.Address.Parameter.CBoxMode dABox = destAddressInfo.BoxMode;
            V55.Device.Address.Parameter.CBoxMode sABox = source.SendConfiguration.AddressInfo.BoxMode;
            dABox.Name = sABox.Name;
            dABox.BoxID = sABox.BoxID;

            // AddressInfo.FaxMode
            V727.Device.Address.Parameter.CFaxMode dAFax = destAddressInfo.FaxMode;
            V55.Device.Address.Parameter.CFaxMode sAFax = source.SendConfiguration.AddressInfo.FaxMode;
            dAFax.PhoneNumber = sAFax.PhoneNumber;

            // AddressInfo.IfaxMode
            V727.Device.Address.Parameter.CIfaxMode dAIfax = destAddressInfo.IfaxMode;
            V55.Device.Address.Parameter.CIfaxMode sAIfax = source.SendConfiguration.AddressInfo.IfaxMode;
            dAIfax.ToInfo = sAIfax.ToInfo;

            // AddressInfo.SipFaxMode
            V727.Device.Address.Parameter.CSipFaxMode dAsFax = destAddressInfo.SipFaxMode;
            V55.Device.Address.Parameter.CSipFaxMode sAsFax = source.SendConfiguration.AddressInfo.SipFaxMode;
            dAsFax.PhoneNumber = sAsFax.PhoneNumber;

            // AddressInfo.IPAddressFaxMode
            V727.Device.Address.Parameter.CIPAddressFaxMode dAipFax = destAddressInfo.IPAddressFaxMode;
            V55.Device.Address.Parameter.CIPAddressFaxMode sAipFax = source.SendConfiguration.AddressInfo.IPAddressFaxMode;
            dAipFax.Host = sAipFax.Host;
            dAipFax.PortNo = sAipFax.PortNo;

            // AddressInfo.WebDavMode
            V727.Device.Address.Parameter.CWebDavMode dAWebDav = destAddressInfo.WebDavMode;
            V55.Device.Address.Parameter.CWebDavMode sAWebDav = source.SendConfiguration.AddressInfo.WebDavMode;
            dAWebDav.Address = sAWebDav.Address;
            dAWebDav.Folder = sAWebDav.Folder;
            dAWebDav.IsProxy = sAWebDav.IsProxy;
            dAWebDav.IsSsl = sAWebDav.IsSsl;
            dAWebDav.Password = sAWebDav.Password;
            dAWebDav.PortNo = sAWebDav.PortNo;
            dAWebDav.User = sAWebDav.User;


            // AddressInfo
            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // AddressInfo.SmimeSetting オブジェクトのコピー
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FaxConfigurationの変換
            V727.Device.Address.Parameter.CFaxConfiguration destFaxConfig = destItem.FaxConfiguration;

            #region NetworkFaxMode
            destFaxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            #endregion


            #region FaxCommonMode
            V727.Device.Address.Parameter.CFaxCommonMode destFaxCommonMode = destFaxConfig.FaxCommonMode;         // New IF
            V55.Device.Address.Parameter.CFaxCommonMode srcFaxCommonMode = source.FaxConfiguration.FaxCommonMode; // Old IF

            destFaxCommonMode.FaxCapability = srcFaxCommonMode.FaxCapability;

            #region CommLine
            V727.Device.Address.Parameter.CCommLine commLine = destFaxCommonMode.CommLine;           // New IF
            V55.Device.Address.Parameter.CCommLine srcCommLine = srcFaxCommonMode.CommLine;           // Old IF
            commLine.IsAutoInfo = srcCommLine.IsAutoInfo;
            commLine.Line = srcCommLine.Line;
            #endregion

            destFaxCommonMode.IsOverseas = srcFaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = srcFaxCommonMode.IsEcmOFF;
            destFaxCommonMode.IsV34ModemOFF = srcFaxCommonMode.IsV34ModemOFF;

            #region InOutside
            V727.Device.Address.Parameter.CInOutSide destInOutside = destFaxCommonMode.InOutSide;
            V55.Device.Address.Parameter.CInOutSide srcInOutside = srcFaxCommonMode.InOutSide;
            destInOutside.Enable = srcInOutside.Enable;
            destInOutside.Side = srcInOutside.Side;
            #endregion

            destFaxCommonMode.NumberOfOriginal = srcFaxCommonMode.NumberOfOriginal;
            destFaxCommonMode.IsCheck = srcFaxCommonMode.IsCheck;
            #endregion

            #region FaxSendMode
            V727.Device.Address.Parameter.CFaxSendMode destFaxSendMode = destFaxConfig.FaxSendMode;         // New IF
            V55.Device.Address.Parameter.CFaxSendMode srcFaxSendMode = source.FaxConfiguration.FaxSendMode; // Old IF

            #region Move
            destFaxSendMode.IsQuickSend = srcFaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = srcFaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = srcFaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = srcFaxSendMode.IsFCode;
            destFaxSendMode.IdSend = srcFaxSendMode.IdSend;
            #endregion

            #region Timer
            V727.Device.Address.Parameter.CTimer destTimer = destFaxSendMode.Timer;           // New IF
            V55.Device.Address.Parameter.CTimer srcTimer = srcFaxSendMode.Timer;           // Old IF

            destTimer.IsEnable = srcTimer.IsEnable;

            V727.Device.Address.Parameter.CTimeAccessValue destAccessValue = destTimer.TimeAccessValue;           // New IF
            V55.Device.Address.Parameter.CTimeAccessValue srcAccessValue = srcTimer.TimeAccessValue;           // Old IF

            destAccessValue.Hour = srcAccessValue.Hour;
            destAccessValue.Minute = srcAccessValue.Minute;
            #endregion

            destFaxSendMode.TxSUB = srcFaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = srcFaxSendMode.TxPWD;
            #endregion

            #region Ifax
            #region Capability 
            V727.Device.Address.Parameter.CCapability capability = destFaxConfig.IfaxMode.Capability;           // New IF
            V55.Device.Address.Parameter.CCapability srcCapability = source.FaxConfiguration.IfaxMode.Capability;           // Old IF

            capability.IfaxCapability = srcCapability.IfaxCapability;

            V727.Device.Address.Parameter.CResolutionCapability resolutionCapability = capability.ResolutionCapability;           // New IF
            V55.Device.Address.Parameter.CResolutionCapability srcResolCap = srcCapability.ResolutionCapability;           // Old IF

            // The source holds these capabilities as strings that ChengeBoolean converts, so ""
            // gives false and text other than a Boolean literal throws.
            resolutionCapability.IsResol200_100 = ChengeBoolean(srcResolCap.Resol200_100);
            resolutionCapability.IsResol200_200 = ChengeBoolean(srcResolCap.Resol200_200);
            resolutionCapability.IsResol300_300 = ChengeBoolean(srcResolCap.Resol300_300);
            resolutionCapability.IsResol400_400 = ChengeBoolean(srcResolCap.Resol400_400);
            resolutionCapability.IsResol600_600 = ChengeBoolean(srcResolCap.Resol600_600);

            V727.Device.Address.Parameter.CPaperCapability destPaperCap = capability.PaperCapability;           // New IF
            V55.Device.Address.Parameter.CPaperCapability srcPaperCap = srcCapability.PaperCapability;           // Old IF
            destPaperCap.IsFaxOriginalWidth1 = srcPaperCap.IsFaxOriginalWidth1;
            destPaperCap.IsFaxOriginalWidth2 = srcPaperCap.IsFaxOriginalWidth2;
            destPaperCap.IsFaxOriginalWidth3 = srcPaperCap.IsFaxOriginalWidth3;

            V727.Device.Address.Parameter.CCompression destCompression = capability.Compression;           // New IF
            V55.Device.Address.Parameter.CCompression srcCompression = srcCapability.Compression;           // Old IF

            destCompression.IsMh = srcCompression.IsMh;
            destCompression.IsMr = srcCompression.IsMr;
            destCompression.IsMmr = srcCompression.IsMmr;
            destCompression.IsJbig = srcCompression.IsJbig;
            #endregion
            #endregion

            // The two models define EEditFlag separately, so the value is mapped by
            // CCommon.GetEditFlag instead of being assigned.
            destItem.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // dest and destItem refer to the same object, so the return value and the ref argument
            // agree.
            return dest;
        }
        #endregion

        #region ChengeBoolean(strParam) - Stringデータのboolean処理
        /// <summary>
        /// Stringデータのboolean処理
        /// </summary>
        /// <param name="strParam">boolean文字列</param>
        /// <returns>boolean値</returns>
        private static Boolean ChengeBoolean(String strParam)
        {
            // 空文字列の場合はfalseとする
            if (strParam == "")
            {
                // Only the exact empty string is caught here; null goes on to Convert.ToBoolean,
                // which returns false for it.
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any case with surrounding
                // whitespace; for example, " true " gives true, while "1" or "yes" throws
                // FormatException.
                return System.Convert.ToBoolean(strParam);
            }
        }
        #endregion

        #endregion
        
        //  PSAv4Common 開始
        #region メソッドのオーバーロード(データほぼコピー / 単独 / PSA v4向けST)

        #region Convert(sourceList) - コレクション変換
        /// <summary>
        /// コレクション変換
        /// </summary>
        /// <param name="sourceList">sourceList変換元リスト</param>
        /// <returns>destList変換後リスト</returns>
        public static V727.Device.Address.CAbbrCollection Convert(V55.Device.Address.CAbbrCollection sourceList)
        {
            V727.Device.Address.CAbbrCollection destList = new V727.Device.Address.CAbbrCollection();
            foreach (V55.Device.Address.CAbbr sourceitem in sourceList)
            {
                // Unlike CreateCollection, no send-mode check is made, so every source entry
                // produces one element, in the same order.
                destList.Add(Convert(sourceitem));
            }
            return destList;
        }
        #endregion

        #region Convert(source) - 変換
        /// <summary>
        /// 変換
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <returns>変換データ</returns>
        public static V727.Device.Address.CAbbr Convert(V55.Device.Address.CAbbr source)
        {
            V727.Device.Address.CAbbr dest = new V727.Device.Address.CAbbr();
            // Defaults are set before the reflection copy, so any member the copy leaves alone
            // keeps its default value.
            dest.SetDefault(true);
            object obj = dest;
            // The copy is done by reflection with the PropToField method, through obj, which
            // refers to the same object as dest.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
            // EditFlag is set last, so the mapped value is final whatever the reflection copy
            // wrote.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion
        
        #endregion
    }
}
