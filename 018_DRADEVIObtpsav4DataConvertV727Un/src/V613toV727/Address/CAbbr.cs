/*
 * Converts V613 address-book entries to V727 form in three ways. CreateCollection builds a new
 * list, drops entries whose send mode is FTP, WebDAV or IP-address fax, and fills each remaining
 * entry field by field through ConvertItem. MoveCollection overwrites existing destination rows in
 * place instead: it collects the positions of Modified or Deleted rows from a start index and
 * fills them in order from qualifying source rows, again through ConvertItem. The Convert
 * overloads build every entry without send-mode filtering, starting from SetDefault(true) and
 * copying through CTransferByReflection, then remapping the edit flag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using V613 = DRADEVIO.bt.psa.v4.DataObjectV613.Device;
using V727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V613toV727.Address
{
    public class CAbbr
    {
        #region public関数


        /// <summary>V613  =>  V727への型強制変換リストの生成</summary>
        /// <param name="sourceList">元のリスト</param>
        /// <returns>生成したリスト</returns>
        public static CAbbrCollection CreateCollection(V613.Address.CAbbrCollection sourceList)
        {
            // Each call returns a new list. Rows rejected by IsEnableSendMode are left out, so the
            // result can be shorter than sourceList, and an empty source gives an empty list.
            CAbbrCollection destList = new CAbbrCollection();

            // sourceList is enumerated directly, so it must not be null.
            foreach (V613.Address.CAbbr dataSource in sourceList)
            {
                // Reset to null on every pass so that ConvertItem creates a new V727 entry instead
                // of overwriting the one from the previous pass.
                V727.Address.CAbbr dataDestination = null;

                if (IsEnableSendMode(dataSource) == true)
                {
                    //　拡張プロパティが含まれないのでNewInstanceで生成
                    destList.Add(ConvertItem(dataSource, ref dataDestination));
                }
            }

            return destList;
        }

        /// <summary>指定されたリスト内容を別のリストへ移動</summary>
        /// <param name="sourceList">元のリスト</param>
        /// <param name="destList">移動先リスト</param>
        /// <param name="intStartIndex">移動先リスト側の移動開始インデックス</param>
        /// <returns>移動したアイテム数</returns>
        public static int MoveCollection(V613.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // editList holds the destination indices of Modified or Deleted rows in ascending
            // order, and intEditListCnt is its length. intDestCount counts the slots filled so far
            // and is also the return value.
            int[] editList = null;
            int intEditListCnt = 0;
            int intDestCount = 0;
            // This is an alias of destList: rows are changed in place through it, and the list
            // object the caller holds is never replaced.
            CAbbrCollection dataCollection = destList;

            // This needs at least one item from intStartIndex on. When intStartIndex is Count or
            // more, nothing is moved and 0 is returned.
            if (intStartIndex <= (dataCollection.Count - 1))
            {
                // Only rows at intStartIndex and later are scanned; rows before it are never
                // touched.
                for (int i = intStartIndex; i <= dataCollection.Count - 1; i++)
                {
                    V727.Common.CEnumDefine.EEditFlag Flag = dataCollection[i].EditFlag;
                    if (Flag == V727.Common.CEnumDefine.EEditFlag.Modified || Flag == V727.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        // 編集フラグがEdit, Deleteなら行番号を格納
                        int[] editListCopy = editList;
                        // The array grows by one element per match: the old contents are copied
                        // into a new array that is one longer. Math.Min always picks
                        // editListCopy.Length here, because the old array has exactly
                        // intEditListCnt elements.
                        editList = new int[intEditListCnt + 1];
                        if (editListCopy != null)
                        {
                            Array.Copy(editListCopy, editList, Math.Min(intEditListCnt + 1, editListCopy.Length));
                        }
                        editList[intEditListCnt] = i;

                        intEditListCnt++;
                    }
                }

                // Example: destList has 5 rows, intStartIndex is 2, and rows 2 to 4 are flagged
                // Modified, another flag, and Deleted, so editList is [2, 4]. The source rows are
                // Appended with FTP mode, Edit, Delete and Appended. The FTP row is skipped by
                // IsEnableSendMode. Row 2 is filled from the Edit row and row 4 from the Delete
                // row. The loop then breaks at the last source row, and the method returns 2.
                if (intEditListCnt > 0)
                {
                    // Source records are matched to edit slots in order: the first New/Edit/Delete
                    // record with a usable send mode goes to the first slot, and so on, until
                    // intEditListCnt slots are filled.
                    foreach (V613.Address.CAbbr newDataSource in sourceList)
                    {
                        // The loop stops once every slot is filled. If the source has fewer
                        // qualifying rows, the remaining slots keep their old contents and the
                        // return value is below intEditListCnt.
                        if (intDestCount >= intEditListCnt) break;
                        V613.Common.CEnumDefine.EEditFlag newFlag = newDataSource.EditFlag;
                        // The source side is tested against V613 flags (Appended, Edit, Delete),
                        // while the destination scan used V727 ones (Modified, Deleted). A source
                        // row with any other flag is skipped and fills no slot.
                        if (newFlag == V613.Common.CEnumDefine.EEditFlag.Appended || newFlag == V613.Common.CEnumDefine.EEditFlag.Edit || newFlag == V613.Common.CEnumDefine.EEditFlag.Delete)
                        {
                            if (IsEnableSendMode(newDataSource) == true)
                            {
                                // dataDestination is the existing row, not null, so ConvertItem
                                // overwrites it in place rather than creating a new entry.
                                V727.Address.CAbbr dataDestination = dataCollection[editList[intDestCount]];
                                ConvertItem(newDataSource, ref dataDestination);
                                intDestCount++;
                            }
                        }
                    }
                }
            }
            // Returns 0 when intStartIndex is past the end, when no row from it on is Modified or
            // Deleted, or when no source row qualifies.
            return intDestCount;
        }

        #endregion

        #region 静的public関数

        /// <summary>送信モードが変換対象か判定</summary>
        /// <param name="source">元のアイテム</param>
        /// <returns>変換対象ならtrue</returns>
        private static bool IsEnableSendMode(V613.Address.CAbbr source)
        {
            // Only the send mode the V613 row reports is checked; no other field affects whether
            // the row is kept.
            V613.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();

            switch (sendMode)
            {
                //以下のモードは変換時必ず削除
                case V613.Common.CEnumDefine.SendModeType.Ftp:
                case V613.Common.CEnumDefine.SendModeType.WebDav:
                case V613.Common.CEnumDefine.SendModeType.IPAddressFax:
                    return false;
            }

            // Every mode not listed above is accepted, so CreateCollection and MoveCollection keep
            // the row.
            return true;
        }

        /// <summary>型強制変換実行</summary>
        /// <param name="source">元のアイテム</param>
        /// <param name="dest">変換後アイテム</param>        
        /// <returns>生成したリスト</returns>
        public static V727.Address.CAbbr ConvertItem(V613.Address.CAbbr source, ref V727.Address.CAbbr dest)
        {
            // When dest is null, a new entry is created and handed back through the ref parameter
            // as well as the return value. Otherwise the caller's existing object is overwritten
            // field by field, which MoveCollection relies on.
            if (dest == null)
            {
                dest = new V727.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced by a new object. UseReferLicence is fixed to "Level"
            // and ReferGroupNo to "0"; only ReferPossibleLevel comes from the source, so the
            // source's other reference-licence values, if it has any, are not carried over.
            dest.ReferLicence = new CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            //定義によるデフォルト値を代入
            CSendConfiguration dataDestSendConfiguration = dest.SendConfiguration;
            {
                // Unlike ReferLicence, the nested configuration objects are not created here. The
                // code reads SendConfiguration and its children from dest and writes into them, so
                // dest must already hold them. The brace blocks only scope the local aliases.
                dataDestSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                //強制同報
                CNotificationMode dataDestNotificationMode = dataDestSendConfiguration.NotificationMode;
                {
                    dataDestNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                    dataDestNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                    // EmailInfo is taken from the send configuration, not from NotificationMode,
                    // even though it sits in this block.
                    CEmailInfo dataDestEmailInfo = dataDestSendConfiguration.EmailInfo;
                    dataDestEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    dataDestEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                }

                dataDestSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
                CAddressInfo dataDestAddressInfo = dataDestSendConfiguration.AddressInfo;
                {

                    // SendMode is copied as it is, FTP, WebDAV and IP-address fax values included.
                    // Those rows are filtered out only by the callers that use IsEnableSendMode,
                    // not by this method.
                    dataDestAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                    dataDestAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
                    // The FTP, WebDAV and IP-address fax sub-settings below are copied for every
                    // row, whatever the row's own send mode is.
                    CFtpServerMode dataDestFtpServerMode = dataDestAddressInfo.FtpServerMode;
                    {
                        //ftp V612でサポートなし
                        dataDestFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        dataDestFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        dataDestFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        dataDestFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        dataDestFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        dataDestFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        dataDestFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        dataDestFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                    }
                    CSmbMode dataDestSmbMode = dataDestAddressInfo.SmbMode;
                    {
                        dataDestSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        dataDestSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        dataDestSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        dataDestSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                    }
                    CBoxMode dataDestBoxMode = dataDestAddressInfo.BoxMode;
                    {
                        dataDestBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        dataDestBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                    }

                    dataDestAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
                    dataDestAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
                    dataDestAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
                    //未使用だが変換対象
                    CIPAddressFaxMode daataDestIPAddressFaxMode = dataDestAddressInfo.IPAddressFaxMode;
                    {
                        daataDestIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        daataDestIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                    }
                    CWebDavMode daataDestWebDavMode = dataDestAddressInfo.WebDavMode;
                    {
                        daataDestWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        daataDestWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        daataDestWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        daataDestWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        daataDestWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        daataDestWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        daataDestWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                    }

                    //ここから　V604で追加された項目
                    dataDestAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    dataDestAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                    dataDestAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    dataDestAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    dataDestAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    dataDestAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    dataDestAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
                    //ここまで
                }
            }

            CFaxConfiguration dataDestFaxConfiguration = dest.FaxConfiguration;
            {
                dataDestFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                CFaxCommonMode dataDestFaxCommonMode = dataDestFaxConfiguration.FaxCommonMode;
                {
                    dataDestFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                    CCommLine dataDestCommLine = dataDestFaxCommonMode.CommLine;
                    {
                        dataDestCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        dataDestCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                    }

                    dataDestFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    dataDestFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    dataDestFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
                    CInOutSide dataDestInOutSide = dataDestFaxCommonMode.InOutSide;
                    {
                        dataDestInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        dataDestInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                    }

                    dataDestFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    dataDestFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                }

                CFaxSendMode dataDestFaxSendMode = dataDestFaxConfiguration.FaxSendMode;
                {
                    dataDestFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    dataDestFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    dataDestFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    dataDestFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    dataDestFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
                    CTimer dataDestTimer = dataDestFaxSendMode.Timer;
                    {
                        dataDestTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                        CTimeAccessValue dataDestTimeAccessValue = dataDestTimer.TimeAccessValue;
                        {
                            dataDestTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            dataDestTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                        }
                    }

                    dataDestFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    dataDestFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                }

                CCapability dataDestIfaxModeCapability = dataDestFaxConfiguration.IfaxMode.Capability;
                {
                    dataDestIfaxModeCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                    CResolutionCapability dataDestResolutionCapability = dataDestIfaxModeCapability.ResolutionCapability;
                    {
                        // 元データでは文字列値で保持されているため、ブール値に変換してから設定する。
                        dataDestResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                        dataDestResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                        dataDestResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                        dataDestResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                        dataDestResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                    }

                    CPaperCapability dataDestPaperCapability = dataDestIfaxModeCapability.PaperCapability;
                    {
                        dataDestPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                        dataDestPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                        dataDestPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                    }

                    CCompression dataDestCompression = dataDestIfaxModeCapability.Compression;
                    {
                        dataDestCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                        dataDestCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                        dataDestCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                        dataDestCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                    }
                }
                // The edit flag goes through Common.CCommon.GetEditFlag because the V613 and V727
                // flag enums are separate types. The result replaces any flag dest already had,
                // including the Modified or Deleted flag that MoveCollection matched on.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            }
            return dest;
        }

        /// <summary>ブール値として使われていない文字列値とブール値の変換</summary>
        /// <param name="strParam">ブール値として使われていない文字列値</param>
        /// <returns>ブール値</returns>
        static private bool ChengeBoolean(string strParam)
        {
            // An empty string means false; anything else goes to Convert.ToBoolean. That call
            // accepts "True" or "False" in any letter case and with surrounding spaces, so "true"
            // gives true, while a value such as "1" throws FormatException. A null string also
            // reaches Convert.ToBoolean and gives false.
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }

        #endregion

        #region アドレス帳転記機能用

        /// <summary>V613  =>  V727への型強制変換リストの生成(アドレス帳のみ、アーカイブ中真を除く)</summary>
        /// <param name="sourceList">元のリスト</param>
        /// <returns>生成したリスト</returns>
        public static CAbbrCollection Convert(V613.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this keeps every source row, FTP, WebDAV and IP-address fax
            // rows included, and converts each one through the reflection-based overload below.
            CAbbrCollection destList = new CAbbrCollection();

            foreach (V613.Address.CAbbr dataSource in sourceList)
            {
                destList.Add(Convert(dataSource));
            }

            return destList;
        }

        /// <summary>V613  =>  V727への型強制変換リストの生成(アドレス帳のみ、アーカイブ中真を除く)</summary>
        /// <param name="sourceList">元のリスト</param>
        /// <returns>生成したリスト</returns>
        public static V727.Address.CAbbr Convert(V613.Address.CAbbr source)
        {
            V727.Address.CAbbr dest = new V727.Address.CAbbr();

            // Order matters here. Defaults are set first, so any field the transfer does not write
            // keeps its V727 default. EditFlag is set last, so it overrides whatever the transfer
            // put there.
            dest.SetDefault(true);
            // Transfer takes its target as a ref object, so dest is passed through an object
            // variable. dest itself is returned, so the result depends on Transfer writing into
            // the object it was given rather than replacing the reference.
            object analyzeData = dest;
            CTransferByReflection.Transfer(source, ref analyzeData, CTransferByReflection.CopyMethod.PropToField);            //　自動でコピー開始

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion
    }
}
