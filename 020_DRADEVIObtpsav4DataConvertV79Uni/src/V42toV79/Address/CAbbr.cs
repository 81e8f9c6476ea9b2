/*
 * Converts address-book entries from the V42 data objects into V79 ones in two styles.
 * CreateCollection and MoveCollection both go through ConvertItem, which copies an entry field by
 * field, fixes parts of the reference licence and turns the fax resolution strings into booleans.
 * Both of them skip entries whose send mode IsEnableSendMode rejects. CreateCollection builds
 * fresh entries, while MoveCollection writes into existing destination slots flagged Appended or
 * Modified from a start index on. The Convert pair instead copies every entry by reflection onto a
 * defaulted object with no send-mode filter; every path ends by mapping the edit flag with
 * CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V42toV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V42toV79.Address
{
    /// <summary>
    /// CAbbrクラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// DataObjectV42：CAbbrクラスの変換(配列)
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <returns>CAbbr</returns>
        public static CAbbrCollection CreateCollection(DataObjectV42.Device.Address.CAbbrCollection sourceList)
        {
            // DataObjectV79のCAbbrCollectionインスタンス
            CAbbrCollection destList = new CAbbrCollection();

            // 分だけ繰り返し
            foreach (DataObjectV42.Device.Address.CAbbr sourceItem in sourceList)
            {
                // destItem is declared null on each pass so ConvertItem allocates a new V79 entry;
                // if one non-null variable were reused, ConvertItem would overwrite that same
                // object and every list element would be it.
                DataObjectV79.Device.Address.CAbbr destItem = null;

                // アドレス帳の送信方法により登録を判別
                if (IsEnableSendMode(sourceItem))
                {
                    // Listに追加
                    destList.Add(ConvertItem(sourceItem, ref destItem));
                }
            }

            // 送信方法により登録可能なアドレス情報を返す
            return destList;
        }

        /// <summary>
        /// DataObjectV42：CAbbrクラスの変換移動(配列)
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <param name="destList">変換先オブジェクト</param>
        /// <param name="intStartIndex">変換開始先インデックス</param>
        /// <returns>CAbbr</returns>
        public static int MoveCollection(DataObjectV42.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // 編集対象インデックス
            int[] indexlist ={  };

            // 実際に登録(更新)するエントリー数
            int realentry = 0;

            // 処理用
            int intNo = 0;

            // 入力された開始インデックスが有効な場合のみ処理する
            if (intStartIndex <= (destList.Count - 1))
            {
                // 更新(登録)対象インデックス切り出し
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // 編集フラグ
                    switch (destList[i].EditFlag)
                    {
                        // Only slots at or after intStartIndex flagged Appended or Modified become
                        // targets, and slots with any other flag are left untouched. Example:
                        // Count 5, start 2, flags at 2, 3 and 4 of Appended, something else and
                        // Modified give indexlist {2, 4} and realentry 2.
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // The array grows by one per match, so its length always equals
                            // realentry and the new index goes into its last element.
                            System.Array.Resize(ref indexlist, realentry + 1);
                            indexlist[realentry] = i; // 該当インデックスをキャッシュ
                            realentry++;
                            break;
                    }
                }

                // 実際に登録するオブジェクト分だけ繰り返し
                if (realentry > 0)
                {
                    // Source entries are consumed in list order. If more accepted sources exist
                    // than cached slots, the surplus sources are not moved.
                    foreach (DataObjectV42.Device.Address.CAbbr sourceItem in sourceList)
                    {
                        // 編集フラグ
                        switch (sourceItem.EditFlag)
                        {
                            // フラグが指定されているもののみ
                            case CEnumDefine.EEditFlag.Registered:
                            // A source entry flagged Registered qualifies as well as Appended or
                            // Modified, whereas destination slots need Appended or Modified.
                            case CEnumDefine.EEditFlag.Appended:
                            case CEnumDefine.EEditFlag.Modified:
                                // アドレス帳の送信方法により登録を判別
                                if (IsEnableSendMode(sourceItem) && intNo < realentry)
                                {
                                    // Each accepted source takes the next cached slot in order; in
                                    // the example, the first two accepted sources fill slots 2 and
                                    // 4.
                                    DataObjectV79.Device.Address.CAbbr destItem = destList[indexlist[intNo]];
                                    // destItem is non-null here, so ConvertItem updates the slot's
                                    // existing object in place, and members it does not assign
                                    // keep their old values.
                                    ConvertItem(sourceItem, ref destItem);
                                    intNo++;
                                }
                                break;
                        }
                    }
                }
            }
            // Returns how many destination slots were filled. This is 0 when the start index is
            // not below Count or when no slot is flagged Add or Update.
            return intNo;
        }

        /// <summary>
        /// DataObjectV42：アドレス帳の送信方法による登録判定
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>bool</returns>
        private static bool IsEnableSendMode(DataObjectV42.Device.Address.CAbbr source)
        {
            // Only the send mode reported by WhatIsMySendMode decides acceptance; no other field
            // of the entry is examined.
            DataObjectV42.Device.Common.CEnumDefine.SendModeType sendType = source.WhatIsMySendMode();

            // Entries whose send mode is Box or NotRegistered are rejected, and every other
            // SendModeType value is accepted, including any value added later.
            if ((sendType == DataObjectV42.Device.Common.CEnumDefine.SendModeType.Box) ||
                (sendType == DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered) ||
                (sendType == DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered))
            {
                return false;
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// DataObjectV42：CAbbrクラスの変換(オブジェクト)
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>CAbbr</returns>
        public static DataObjectV79.Device.Address.CAbbr ConvertItem(DataObjectV42.Device.Address.CAbbr source, ref DataObjectV79.Device.Address.CAbbr dest)
        {
            // A caller-supplied dest is updated in place and returned, so members not written
            // below keep their previous values; with null, a new entry is built and also handed
            // back through the ref parameter.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.Address.CAbbr();
            }

            // Attribute
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //ReferLicence
            dest.ReferLicence = new CReferLicence();
            // ReferLicence is always replaced by a new object. Its control condition is fixed to
            // "Level" and its group number to "0" whatever the source holds; only the possible
            // level comes from the source.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";


            //SendConfiguration
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // From here on, nested objects on dest such as SendConfiguration, NotificationMode and
            // AddressInfo are written into, not created, so both source and dest must already hold
            // them; a null at any step throws NullReferenceException.
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // AddressInfo                                     
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            // Send mode and target address type are copied as the source holds them, with no
            // mapping between the V42 and V79 values.
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            // AddressInfo[FtpServerMode]
            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            // AddressInfo[SmbMode]
            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            // AddressInfo[BoxMode]
            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // AddressInfo[FaxMode]                            
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            // AddressInfo[IfaxMode]
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            // AddressInfo[SipFaxMode]
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            // AddressInfo[IPAddressFaxMode]
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            // AddressInfo[WebDavMode]
            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            // AddressInfo
            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            // AddressInfo[SmimeSetting]
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FaxConfiguration
            // NetworkFaxMode
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FaxCommonMode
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

            // FaxSendMode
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

            // IfaxMode
            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;


            // The V42 resolution flags are strings while V79 expects booleans. An empty string
            // gives false; otherwise System.Convert.ToBoolean parses the text, so "True" or
            // "false" in any case work and null also gives false. Other text such as "1" throws
            // FormatException and stops the whole conversion.
            if (source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100 == "")
            {
                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = false;
            }
            else
            {
                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = System.Convert.ToBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            }
            // The same empty-or-parse rule is applied to each of the five resolution flags and
            // matches ChengeBoolean.
            if (source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200 == "")
            {
                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = false;
            }
            else
            {
                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = System.Convert.ToBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            }
            if (source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300 == "")
            {
                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = false;
            }
            else
            {
                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = System.Convert.ToBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            }
            if (source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400 == "")
            {
                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = false;
            }
            else
            {
                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = System.Convert.ToBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            }
            if (source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 == "")
            {
                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = false;
            }
            else
            {
                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = System.Convert.ToBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            }

            // Paper-width and compression capabilities are booleans on both sides and are copied
            // unchanged.
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // EditFlag is set last, so for a slot reused by MoveCollection it replaces the slot's
            // Appended or Modified flag with the mapped source flag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The returned reference is the object held in dest, so CreateCollection can add the
            // return value while MoveCollection ignores it and relies on the in-place update.
            return dest;
        }

        /// <summary>
        /// DataObjectV42：文字列をBool型へ変換します
        /// </summary>
        /// <param name="strParam">変換前：文字列</param>
        /// <returns>bool</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Gives false for an empty string and otherwise defers to System.Convert.ToBoolean, so
            // null also yields false and unparsable text throws FormatException.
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
        /// DataObjectV42：CAbbrクラスの変換(配列)
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <returns>CAbbr</returns>
        public static CAbbrCollection Convert(DataObjectV42.Device.Address.CAbbrCollection sourceList)
        {
            // DataObjectV79のCAbbrCollectionインスタンス
            CAbbrCollection destList = new CAbbrCollection();
            // Unlike CreateCollection, every source entry is converted and none is filtered by
            // send mode, so the result has the same count and order as the source; a null
            // sourceList makes the foreach throw NullReferenceException.
            foreach (DataObjectV42.Device.Address.CAbbr sourceItem in sourceList)
            {
                // Listに追加
                destList.Add(Convert(sourceItem));
            }
            return destList;
        }

        /// <summary>
        /// DataObjectV42：CAbbrクラスの変換(オブジェクト)
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>CAbbr</returns>
        public static DataObjectV79.Device.Address.CAbbr Convert(DataObjectV42.Device.Address.CAbbr source)
        {
            // DataObjectV79のCAbbrインスタンス
            DataObjectV79.Device.Address.CAbbr dest = new DataObjectV79.Device.Address.CAbbr();
            // Defaults are applied first so any member the reflection transfer does not fill keeps
            // a SetDefault value.
            dest.SetDefault(true);
            // Transfer takes its target as a ref object, so dest is passed through an object
            // variable; the lines after it keep working on dest.
            object objDest = dest;
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);
            // The edit flag is assigned after the transfer, so the V79 value from
            // CCommon.GetEditFlag is the one the entry ends up with, whatever the transfer wrote.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
