/*
 * Converts V63 address book entries to V79 entries in two ways. CreateCollection and
 * MoveCollection skip entries whose send mode is disabled and copy each remaining entry field by
 * field through ConvertItem, which either fills a new entry or overwrites an existing one in
 * place. MoveCollection uses this to refill, in order, the appended or modified slots of an
 * existing V79 list. Convert applies no filter and copies every entry by reflection onto a
 * defaulted V79 object. Both paths finish by mapping the edit flag through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V63toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V63toV79.Address
{
    /// <summary>
    /// アドレス帳データ変換をするクラス
    /// </summary>
    public class CAbbr
    {
        #region static関数
        /// <summary>
        /// コレクション作成
        /// </summary>
        /// <param name="sourceList">変換前アドレス帳</param>
        /// <returns>変換後アドレス帳</returns>
        public static DataObjectV79.Device.Address.CAbbrCollection CreateCollection(DataObjectV63.Device.Address.CAbbrCollection sourceList)
        {
            // Source order is kept. Entries dropped by the send-mode check leave no gap, so the
            // result can be shorter than sourceList.
            DataObjectV79.Device.Address.CAbbrCollection AbbrList = new DataObjectV79.Device.Address.CAbbrCollection();

            foreach (DataObjectV63.Device.Address.CAbbr item in sourceList)
            {
                // Passing null makes ConvertItem allocate a new entry, which is both stored back
                // in this local and returned for Add.
                DataObjectV79.Device.Address.CAbbr Abbr = null;
                // 送信モードが無効な場合はスキップする
                if (false == IsEnableSendMode(item)) { continue; }
                AbbrList.Add(ConvertItem(item, ref Abbr));
            }
            return AbbrList;
        }

        /// <summary>
        /// <para>アドレス帳コレクションの移動</para>
        /// <para>sourceListからデータを取り出し、destListの追加・変更データのインデックスに順にデータをコピーする</para>
        /// </summary>
        /// <param name="sourceList">変換前アドレス帳一覧</param>
        /// <param name="destList">変換後アドレス帳一覧</param>
        /// <param name="intStartIndex">更新されたデータの取得を開始するインデックス</param>
        /// <returns>変換した件数</returns>
        public static int MoveCollection(DataObjectV63.Device.Address.CAbbrCollection sourceList, ref DataObjectV79.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the indexes in destList whose entries are Appended or Modified, in ascending
            // order. It stays null when nothing matches.
            int[] iaFaxRecord = null;
            // iCountRecord is the number of slots found and the length of iaFaxRecord. iCount is
            // the number of slots written so far and the next position to use in iaFaxRecord.
            int iCountRecord = 0; //追加、変更データの件数
            int iCount = 0;
            // Abbr is the same list object as destList, so entries are overwritten in place and
            // the ref parameter itself is never reassigned.
            DataObjectV79.Device.Address.CAbbrCollection Abbr = destList;

            // A start index at or past the end means there is nothing to update, and 0 is
            // returned. intStartIndex must be non-negative, since it is used directly as the first
            // index read.
            if (intStartIndex < Abbr.Count)
            {
                //開始位置から最後まで、追加、変更されたデータの位置を格納する
                for (int i = intStartIndex; i <= (Abbr.Count - 1); i++)
                {
                    // Registered entries and any other flag values are passed over, so only
                    // Appended and Modified slots are reused.
                    DataObjectV79.Device.Common.CEnumDefine.EEditFlag eEditFlag = Abbr[i].EditFlag;

                    if ((eEditFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended) ||
                        (eEditFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified))
                    {
                        // The array grows by one slot per match. Array.Resize creates it on the
                        // first match while it is still null.
                        Array.Resize(ref iaFaxRecord, iCountRecord + 1);
                        iaFaxRecord[iCountRecord] = i;
                        iCountRecord++;
                    }
                }

                // Example: with a start index of 1 and destList flags Registered, Appended,
                // Modified, Appended at indexes 1 to 4, the slots are 2, 3 and 4. The first three
                // qualifying source entries are then written into destList[2], destList[3] and
                // destList[4].
                if (iCountRecord > 0)
                {
                    // 変換元のデータを、格納されているインデックスの情報に格納して返す
                    foreach (DataObjectV63.Device.Address.CAbbr item in sourceList)
                    {
                        //送信モードが有効な時、かつ未編集、追加、変更データの時に格納する
                        if ((item.EditFlag == DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered) ||
                            (item.EditFlag == DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended)   || (item.EditFlag == DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified))
                        {
                            // 送信モードが無効な場合はスキップする
                            if (false == IsEnableSendMode(item)) { continue; }
                            // This check comes after the send-mode filter, so disabled entries
                            // never use up a slot. Once every slot is filled, the rest of
                            // sourceList is ignored.
                            if (iCount >= iCountRecord) { break; }
                            // dest is non-null here, so ConvertItem writes into this existing
                            // entry instead of creating one, and the change is visible through the
                            // list.
                            DataObjectV79.Device.Address.CAbbr dest = Abbr[iaFaxRecord[iCount]];
                            ConvertItem(item, ref dest);
                            iCount++;
                        }
                    }
                }
            }

            // Returns the number of slots actually written. This is lower than the number of slots
            // found when sourceList has fewer qualifying entries.
            return iCount;
        }
        #endregion

        #region private static関数

        /// <summary>
        /// 送信モードが有効かどうかの判定を行います。
        /// ファクス・Iファックス、SipFax、NetworkFaxは無効
        /// </summary>
        /// <param name="source">送信モードの確認を行うのアドレス帳情報</param>
        /// <returns>true:有効 false:無効</returns>
        private static bool IsEnableSendMode(DataObjectV63.Device.Address.CAbbr source)
        {
            // An entry counts as enabled unless the switch below sets this to false.
            bool bWisOK = true;
            DataObjectV63.Device.Common.CEnumDefine.SendModeType modeType = DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered;

            // The initial value above is overwritten straight away by the entry's own send-mode
            // result.
            modeType = source.WhatIsMySendMode();

            switch (modeType)
            {
                // Only NotRegistered and SipFax mark an entry as disabled. Every other send-mode
                // value falls to the default branch and stays enabled.
                case DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered:          //ファックス・Iファックス
                case DataObjectV63.Device.Common.CEnumDefine.SendModeType.SipFax:              //SipFax
                    bWisOK = false;
                    break;
                default:                                           //その他
                    break;
            }
            return bWisOK;
        }

        /// <summary>
        /// ユーザー定義データのコンバート
        /// </summary>
        /// <param name="source">コンバート元アドレス帳</param>
        /// <param name="dest">コンバート先アドレス帳</param>
        /// <returns>コンバート結果</returns>
        public static DataObjectV79.Device.Address.CAbbr ConvertItem(DataObjectV63.Device.Address.CAbbr source, ref DataObjectV79.Device.Address.CAbbr dest)
        {
            // A null dest gets a fresh entry, while a non-null dest is updated in place. The same
            // reference is returned, so callers may use either the ref variable or the return
            // value.
            if (null == dest) { dest = new DataObjectV79.Device.Address.CAbbr(); }
            // dest_Array is only an alias of dest, so every write below lands on the same object.
            DataObjectV79.Device.Address.CAbbr dest_Array = dest;

            #region 固定フィールド
            // Fixed fields are copied straight across. source must be non-null, as must each
            // nested object it is read from below.
            dest_Array.AbbrNo = source.AbbrNo;
            dest_Array.Name = source.Name;
            dest_Array.SearchKey = source.SearchKey;
            dest_Array.IsWellUse = source.IsWellUse;
            dest_Array.EnableCommunicationSetting = source.EnableCommunicationSetting;
            #endregion
            {
                #region 可変フィールド (Parameter.ReferLicence)

                // ReferLicence is always replaced with a new object. UseReferLicence is forced to
                // Level and ReferGroupNo to 0, and only the referable level comes from the source.
                dest_Array.ReferLicence = new CReferLicence();
                dest_Array.ReferLicence.UseReferLicence = "Level";
                dest_Array.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                dest_Array.ReferLicence.ReferGroupNo = "0";

                #endregion
            }

            {
                #region 可変フィールド (Parameter.SendConfiguration)

                // From here on, the nested objects of dest are written into rather than created.
                // dest must therefore already carry SendConfiguration and every object beneath it.
                CSendConfiguration dest_Parameter_SendConfiguration = dest_Array.SendConfiguration;
                dest_Parameter_SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                {
                    #region Parameter.SendConfiguration.NotificationMode
                    CNotificationMode dest_Parameter_SendConfiguration_NotificationMode = dest_Parameter_SendConfiguration.NotificationMode;
                    dest_Parameter_SendConfiguration_NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                    dest_Parameter_SendConfiguration_NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                    {
                        #region Parameter.SendConfiguration.NotificationMode.EmailInfo
                        // Both sides use the EmailInfo held directly by SendConfiguration.
                        CEmailInfo dest_Parameter_SendConfiguration_NotificationMode_EmailInfo = dest_Parameter_SendConfiguration.EmailInfo;
                        dest_Parameter_SendConfiguration_NotificationMode_EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                        dest_Parameter_SendConfiguration_NotificationMode_EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                        #endregion
                    }
                    #endregion
                }
                // TargetAddressType is copied as is, alongside AddressInfo.
                dest_Parameter_SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
                {
                    #region Parameter.SendConfiguration.AddressInfo
                    // Every transport block below is copied whatever SendMode is, so settings for
                    // unused modes are carried over as well.
                    CAddressInfo dest_Parameter_SendConfiguration_AddressInfo = dest_Parameter_SendConfiguration.AddressInfo;
                    dest_Parameter_SendConfiguration_AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                    dest_Parameter_SendConfiguration_AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
                    {
                        #region Parameter.SendConfiguration.AddressInfo.FtpServerMode

                        // FTP user, password, folder, address, port and the proxy, anonymous and
                        // passive flags are carried across unchanged.
                        CFtpServerMode dest_Parameter_SendConfiguration_AddressInfo_FtpServerMode = dest_Parameter_SendConfiguration_AddressInfo.FtpServerMode;
                        dest_Parameter_SendConfiguration_AddressInfo_FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        dest_Parameter_SendConfiguration_AddressInfo_FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        dest_Parameter_SendConfiguration_AddressInfo_FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        dest_Parameter_SendConfiguration_AddressInfo_FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        dest_Parameter_SendConfiguration_AddressInfo_FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        dest_Parameter_SendConfiguration_AddressInfo_FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        dest_Parameter_SendConfiguration_AddressInfo_FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        dest_Parameter_SendConfiguration_AddressInfo_FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                        #endregion
                        {
                            #region Parameter.SendConfiguration.AddressInfo.SmbMode
                            CSmbMode dest_Parameter_SendConfiguration_AddressInfo_SmbMode = dest_Parameter_SendConfiguration_AddressInfo.SmbMode;
                            dest_Parameter_SendConfiguration_AddressInfo_SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                            dest_Parameter_SendConfiguration_AddressInfo_SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                            dest_Parameter_SendConfiguration_AddressInfo_SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                            dest_Parameter_SendConfiguration_AddressInfo_SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                            #endregion
                        }
                        {
                            #region Parameter.SendConfiguration.AddressInfo.BoxMode
                            CBoxMode dest_Parameter_SendConfiguration_AddressInfo_BoxMode = dest_Parameter_SendConfiguration_AddressInfo.BoxMode;
                            dest_Parameter_SendConfiguration_AddressInfo_BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                            dest_Parameter_SendConfiguration_AddressInfo_BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                            #endregion
                        }
                        {
                            #region Parameter.SendConfiguration.AddressInfo.FaxMode
                            CFaxMode dest_Parameter_SendConfiguration_AddressInfo_FaxMode = dest_Parameter_SendConfiguration_AddressInfo.FaxMode;
                            dest_Parameter_SendConfiguration_AddressInfo_FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
                            #endregion
                        }
                        {
                            #region Parameter.SendConfiguration.AddressInfo.IfaxMode
                            CIfaxMode dest_Parameter_SendConfiguration_AddressInfo_IfaxMode = dest_Parameter_SendConfiguration_AddressInfo.IfaxMode;
                            dest_Parameter_SendConfiguration_AddressInfo_IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
                            #endregion
                        }
                        {
                            #region Parameter.SendConfiguration.AddressInfo.SipFaxMode
                            CSipFaxMode dest_Parameter_SendConfiguration_AddressInfo_SipFaxMode = dest_Parameter_SendConfiguration_AddressInfo.SipFaxMode;
                            dest_Parameter_SendConfiguration_AddressInfo_SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
                            #endregion
                        }
                        {
                            #region Parameter.SendConfiguration.AddressInfo.IPAddressFaxMode
                            CIPAddressFaxMode dest_Parameter_SendConfiguration_AddressInfo_IPAddressFaxMode = dest_Parameter_SendConfiguration_AddressInfo.IPAddressFaxMode;
                            dest_Parameter_SendConfiguration_AddressInfo_IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                            dest_Parameter_SendConfiguration_AddressInfo_IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                            #endregion
                        }
                        {
                            #region Parameter.SendConfiguration.AddressInfo.WebDavMode
                            CWebDavMode dest_Parameter_SendConfiguration_AddressInfo_WebDav = dest_Parameter_SendConfiguration_AddressInfo.WebDavMode;
                            dest_Parameter_SendConfiguration_AddressInfo_WebDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                            dest_Parameter_SendConfiguration_AddressInfo_WebDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                            dest_Parameter_SendConfiguration_AddressInfo_WebDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                            dest_Parameter_SendConfiguration_AddressInfo_WebDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                            dest_Parameter_SendConfiguration_AddressInfo_WebDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                            dest_Parameter_SendConfiguration_AddressInfo_WebDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                            dest_Parameter_SendConfiguration_AddressInfo_WebDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                            #endregion
                        }
                        {
                            #region Parameter.SendConfiguration.AddressInfo.AbbrNo, GroupAbbrNo
                            dest_Parameter_SendConfiguration_AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                            dest_Parameter_SendConfiguration_AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                            #endregion
                        }
                        {
                            #region Parameter.SendConfiguration.AddressInfo.SmimeSetting
                            // The S/MIME certificate size and certificate data are copied as
                            // separate fields. Nothing here recomputes the size from the data.
                            dest_Parameter_SendConfiguration_AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                            dest_Parameter_SendConfiguration_AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                            dest_Parameter_SendConfiguration_AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                            dest_Parameter_SendConfiguration_AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

                            #endregion
                        }
                        #region Parameter.SendConfiguration.AddressInfo
                        // SmimeData is assigned separately from the SmimeSetting fields above.
                        dest_Parameter_SendConfiguration_AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
                        #endregion

                    }
                    #endregion

                }

                #endregion
            }

            {
                #region 可変フィールド (Parameter.FaxConfiguration)

                // As with the send configuration, the fax configuration objects of dest are reused
                // and filled field by field.
                CFaxConfiguration dest_Parameter_FaxConfiguration = dest_Array.FaxConfiguration;
                {
                    #region Parameter.FaxConfiguration.NetworkFaxMode
                    // Only the model of the network fax mode is copied.
                    dest_Parameter_FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                    #endregion
                }
                {
                    #region Parameter.FaxConfiguration.FaxCommonMode
                    CFaxCommonMode dest_Parameter_FaxConfiguration_FaxCommonMode = dest_Parameter_FaxConfiguration.FaxCommonMode;
                    dest_Parameter_FaxConfiguration_FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                    {
                        #region Parameter.FaxConfiguration.FaxCommonMode.CommLine
                        CCommLine dest_Parameter_FaxConfiguration_FaxCommonMode_CommLine = dest_Parameter_FaxConfiguration_FaxCommonMode.CommLine;
                        dest_Parameter_FaxConfiguration_FaxCommonMode_CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        dest_Parameter_FaxConfiguration_FaxCommonMode_CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                        #endregion
                    }
                    dest_Parameter_FaxConfiguration_FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    dest_Parameter_FaxConfiguration_FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    dest_Parameter_FaxConfiguration_FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
                    {
                        #region Parameter.FaxConfiguration.FaxCommonMode.InOutSide
                        CInOutSide dest_Parameter_FaxConfiguration_FaxCommonMode_InOutSide = dest_Parameter_FaxConfiguration_FaxCommonMode.InOutSide;
                        dest_Parameter_FaxConfiguration_FaxCommonMode_InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        dest_Parameter_FaxConfiguration_FaxCommonMode_InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                        #endregion
                    }
                    dest_Parameter_FaxConfiguration_FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    dest_Parameter_FaxConfiguration_FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;


                    #endregion
                }

                {
                    #region Parameter.FaxConfiguration.FaxSendMode
                    CFaxSendMode dest_Parameter_FaxConfiguration_FaxSendMode = dest_Parameter_FaxConfiguration.FaxSendMode;
                    dest_Parameter_FaxConfiguration_FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    dest_Parameter_FaxConfiguration_FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    dest_Parameter_FaxConfiguration_FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    dest_Parameter_FaxConfiguration_FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    dest_Parameter_FaxConfiguration_FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
                    {
                        #region Parameter.FaxConfiguration.FaxCommonMode.Timer
                        // The timer sits under FaxSendMode on both sides, and its enable flag,
                        // hour and minute are copied separately.
                        CTimer dest_Parameter_FaxConfiguration_FaxCommonMode_Timer = dest_Parameter_FaxConfiguration_FaxSendMode.Timer;
                        dest_Parameter_FaxConfiguration_FaxCommonMode_Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                        {
                            #region Parameter.FaxConfiguration.FaxCommonMode.Timer.TimeAccessValue
                            CTimeAccessValue dest_Parameter_FaxConfiguration_FaxCommonMode_Timer_TimeAccessValue = dest_Parameter_FaxConfiguration_FaxCommonMode_Timer.TimeAccessValue;
                            dest_Parameter_FaxConfiguration_FaxCommonMode_Timer_TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            dest_Parameter_FaxConfiguration_FaxCommonMode_Timer_TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                            #endregion
                        }
                        #endregion
                    }
                    // TxSUB and TxPWD are copied unchanged after the timer.
                    dest_Parameter_FaxConfiguration_FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    dest_Parameter_FaxConfiguration_FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;


                    #endregion
                }

                {
                    #region Parameter.FaxConfiguration.IfaxMode
                    // Only Capability of IfaxMode is converted: its resolution, paper width and
                    // compression flags.
                    CCapability dest_Parameter_FaxConfiguration_IfaxMode_Capability = dest_Parameter_FaxConfiguration.IfaxMode.Capability;
                    dest_Parameter_FaxConfiguration_IfaxMode_Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                    {
                        #region Parameter.FaxConfiguration.IfaxMode.Capability.ResolutionCapability
                        CResolutionCapability dest_Parameter_FaxConfiguration_IfaxMode_Capability_ResolutionCapability = dest_Parameter_FaxConfiguration_IfaxMode_Capability.ResolutionCapability;
                        // The V63 resolution flags are strings and the V79 ones are booleans, so
                        // each value goes through ChengeBoolean. For example, an empty string
                        // gives false and True gives true.
                        dest_Parameter_FaxConfiguration_IfaxMode_Capability_ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                        dest_Parameter_FaxConfiguration_IfaxMode_Capability_ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                        dest_Parameter_FaxConfiguration_IfaxMode_Capability_ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                        dest_Parameter_FaxConfiguration_IfaxMode_Capability_ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                        dest_Parameter_FaxConfiguration_IfaxMode_Capability_ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                        #endregion
                    }
                    {
                        #region Parameter.FaxConfiguration.IfaxMode.Capability.PaperCapability
                        CPaperCapability dest_Parameter_FaxConfiguration_IfaxMode_Capability_PaperCapability = dest_Parameter_FaxConfiguration_IfaxMode_Capability.PaperCapability;
                        // The paper width and compression flags have the same type on both sides,
                        // so unlike the resolution flags they are assigned directly.
                        dest_Parameter_FaxConfiguration_IfaxMode_Capability_PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                        dest_Parameter_FaxConfiguration_IfaxMode_Capability_PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                        dest_Parameter_FaxConfiguration_IfaxMode_Capability_PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                        #endregion
                    }
                    {
                        #region Parameter.FaxConfiguration.IfaxMode.Capability.Compression
                        CCompression dest_Parameter_FaxConfiguration_IfaxMode_Capability_Compression = dest_Parameter_FaxConfiguration_IfaxMode_Capability.Compression;
                        dest_Parameter_FaxConfiguration_IfaxMode_Capability_Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                        dest_Parameter_FaxConfiguration_IfaxMode_Capability_Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                        dest_Parameter_FaxConfiguration_IfaxMode_Capability_Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                        dest_Parameter_FaxConfiguration_IfaxMode_Capability_Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                        #endregion
                    }
                    #endregion
                }

                #endregion
            }

            #region 固定フィールド
            // The edit flag is set last, after all content fields, by mapping the V63 enum value
            // through CCommon.GetEditFlag.
            dest_Array.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            #endregion

            // Returns dest, which cannot be null after the first line of this method.
            return dest;
        }



        /// <summary>ＡＰＩより取得するBool値の方が不都合な為、変更された型に合わせた変換を行う。
        /// </summary>
        /// <param name="strParam"></param>
        private static Boolean ChengeBoolean(String strParam)
        {
            // An empty string is treated as false before it reaches Convert.ToBoolean, which would
            // throw a FormatException for it.
            if ("" == strParam)
                return false;
            // Convert.ToBoolean accepts True or False in any letter case with surrounding white
            // space. It returns false for null and throws FormatException for any other text. The
            // conditional passes its result through unchanged.
            return ((false == System.Convert.ToBoolean(strParam)) ? false : true);
        }

        #endregion
        #region static関数 : 旧バージョンからのコンバート
        /// <summary>
        /// コンバートを行います。
        /// </summary>
        /// <param name="sourceList">変換前アドレス帳</param>
        /// <returns>変換後アドレス帳</returns>
        public static DataObjectV79.Device.Address.CAbbrCollection Convert(DataObjectV63.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied, so the result has one entry
            // per source entry in the same order.
            DataObjectV79.Device.Address.CAbbrCollection AbbrList = new DataObjectV79.Device.Address.CAbbrCollection();

            // Each source entry must be non-null, since Convert reads its EditFlag.
            foreach (DataObjectV63.Device.Address.CAbbr item in sourceList)
            {
                AbbrList.Add(Convert(item));
            }
            return AbbrList;
        }

        /// <summary>
        /// 旧バージョンのアドレス帳Dataオブジェクトから現在使っているアドレス帳Dataオブジェクトに変換する場合の関数です。
        /// </summary>
        /// <param name="source">移行元データ</param>
        /// <returns>移行先データ</returns>
        public static DataObjectV79.Device.Address.CAbbr Convert(DataObjectV63.Device.Address.CAbbr source)
        {
            // A new entry is always built here. Unlike ConvertItem, this path never updates an
            // existing V79 entry.
            DataObjectV79.Device.Address.CAbbr dest = new DataObjectV79.Device.Address.CAbbr();
            // Defaults are set first, so any V79 member that the reflective copy does not fill
            // keeps its default value.
            dest.SetDefault(true);

            // The entry is passed through an object variable because Transfer takes ref object.
            // dest, not refdest, is what gets returned.
            object refdest = dest;
            // Copies matching members from source in the PropToField mode of
            // CTransferByReflection.
            CTransferByReflection.Transfer(source, ref refdest, CTransferByReflection.CopyMethod.PropToField);
            // This is written after the reflective copy, so the mapped flag replaces anything the
            // copy put there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion
    }
}
