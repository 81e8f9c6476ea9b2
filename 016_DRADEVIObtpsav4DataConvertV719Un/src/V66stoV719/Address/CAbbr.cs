// Written from the V66stoV79 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66stoV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66stoV719.Address
{
    /// <summary>
    /// 短縮情報
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 短縮情報 新規コレクション作成
        /// </summary>
        /// <param name="sourceList">移動元リスト</param>
        public static CAbbrCollection CreateCollection(DataObjectV66s.Device.Address.CAbbrCollection sourceList)
        {
            //コレクションを作成
            CAbbrCollection destList = new CAbbrCollection();
            //移動元短縮情報コレクションを格納
            foreach (DataObjectV66s.Device.Address.CAbbr source in sourceList)
            {
                // ConvertItem only allocates when dest is null, so passing null here always yields
                // a fresh V719 entry.
                DataObjectV719.Device.Address.CAbbr dest = null;
                //V66のSendModeがForwatd,Transfer,Free Senddirections
                //ケアセンター管理対象外のため、変換しない
                if (IsEnableSendMode(source))
                {
                    // ConvertItem receives dest as null, so it allocates a new V719 entry, fills
                    // it and returns it, and that return value is what gets added. Entries that
                    // fail IsEnableSendMode are dropped, so destList can be shorter than
                    // sourceList and its indices need not line up with the source's.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            // An empty sourceList, or one whose entries are all filtered out, yields an empty
            // collection rather than null.
            return destList;
        }

        /// <summary>
        /// 短縮情報移動
        /// </summary>
        /// <param name="sourceList">移動元リスト</param>
        /// <param name="destList">移動先リスト</param>
        /// <param name="intStartIndex">移動開始インデックス</param>
        /// <returns>移動したデータ件数</returns>
        public static int MoveCollection(DataObjectV66s.Device.Address.CAbbrCollection sourceList, 
                                        ref CAbbrCollection destList,
                                        int intStartIndex)
        {
            // Counts the collected destination slots overwritten so far. It is also the index into
            // arrMoveDestItemIndexList and the method's return value.
            int intWriteDestIndex = 0;
            int[] arrMoveDestItemIndexList = null;	// 移動項目の格納リスト
            // moveDestCollection is the same object as destList, so converted items change the
            // caller's collection in place. No items are added or removed.
            CAbbrCollection moveDestCollection = destList;
            // intListCount is both the number of collected slots and the next free position in
            // arrMoveDestItemIndexList.
            int intListCount = 0;
            //移動開始インデックスが移動先リストの終端の次以外なら処理実施
            if (intStartIndex <= (moveDestCollection.Count - 1))
            {
                //移動元リストと同じインデックスを利用
                for (int syncDestIndex = intStartIndex; syncDestIndex <= (moveDestCollection.Count - 1); syncDestIndex++)
                {
                    // Only destination slots flagged Appended or Deleted count as free to
                    // overwrite. For example, with flags Registered, Appended, Modified, Deleted,
                    // Appended and intStartIndex 1, the collected indices are 1, 3 and 4, and
                    // intListCount ends at 3.
                    CEnumDefine.EEditFlag eEditFlag = moveDestCollection[syncDestIndex].EditFlag;
                    if ((eEditFlag == CEnumDefine.EEditFlag.Appended) || (eEditFlag == CEnumDefine.EEditFlag.Deleted))
                    {
                        int[] arrTmp = arrMoveDestItemIndexList;

                        // The index list grows by one element per match: a new array one longer is
                        // allocated and the old contents are copied across. After n matches it
                        // holds exactly n indices in ascending order.
                        arrMoveDestItemIndexList = new int[intListCount + 1];
                        if (arrTmp != null)
                        {
                            // arrTmp.Length equals intListCount here, so Math.Min always picks
                            // arrTmp.Length and the whole previous list is copied, leaving only
                            // the new last slot to fill.
                            System.Array.Copy(arrTmp, arrMoveDestItemIndexList, Math.Min((intListCount + 1), arrTmp.Length));
                        }
                        arrMoveDestItemIndexList[intListCount] = syncDestIndex;
                        intListCount++;
                    }
                }

                //変更差分が1件以上ある場合
                if (intListCount > 0)
                {
                    //移動元リストのデータを移動先リストの差分を応じて移動
                    foreach (DataObjectV66s.Device.Address.CAbbr source in sourceList)
                    {
                        // Stops once every collected slot has been written, so any remaining
                        // source entries are ignored; with the three slots from the example, at
                        // most three source entries are converted.
                        if (intWriteDestIndex >= intListCount) break;
                        DataObjectV66s.Device.Common.CEnumDefine.EEditFlag eEditFlag = source.EditFlag;
                        // Only source entries flagged Registered or Appended are considered.
                        // Others, such as Modified or Deleted ones, are passed over without using
                        // up a slot.
                        if ((eEditFlag == DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered) || (eEditFlag == DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended) || (eEditFlag == DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered))
                        {
                            //V66のSendModeがForwatd,Transfer,Free Senddirections
                            //ケアセンター管理対象外のため、変換しない
                            if (IsEnableSendMode(source))
                            {
                                // Eligible source entries beyond the Add/Del slots are not
                                // written.
                                DataObjectV719.Device.Address.CAbbr dest = moveDestCollection[arrMoveDestItemIndexList[intWriteDestIndex]];
                                // dest already refers to the object stored in the collection, so
                                // ConvertItem overwrites its fields in place without allocating
                                // and the returned reference is not needed. The slot's Appended or
                                // Deleted flag is replaced by the flag mapped from the source.
                                ConvertItem(source, ref dest);
                                intWriteDestIndex++;
                            }
                        }
                    }
                }
            }

            // Returns 0 when intStartIndex is at or past the end of destList, when no slot is
            // flagged Appended or Deleted, or when no source entry qualifies. Continuing the
            // example, two qualifying sources give 2 and fill indices 1 and 3 only, leaving index
            // 4 untouched.
            return intWriteDestIndex;
        }

        /// <summary>
        /// SendModeが、ケアセンター管理対象のアドレスであるかをチェックする
        /// 
        /// Forward、Transfer、Free SendDirections　以外の場合は、
        /// SendMode種別に関わらず、ケアセンター管理対象とする。
        /// </summary>
        /// <param name="source">入力</param>
        private static bool IsEnableSendMode(DataObjectV66s.Device.Address.CAbbr source)
        {
            // The send mode that WhatIsMySendMode reports is the only input to this check.
            DataObjectV66s.Device.Common.CEnumDefine.SendModeType resultEnum = source.WhatIsMySendMode();
            //FreeSendDirectionsは出てこないが、一応いれておく
            if ((resultEnum == DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered) ||
                (resultEnum == DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered) ||
                (resultEnum == DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered))
            {
                // Only a NotRegistered send mode reaches here, which makes the entry ineligible in
                // CreateCollection and MoveCollection.
                return false;
            }
            // Every other send mode counts as eligible.
            return true;
        }
       
        /// <summary>
        /// 短縮情報変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        public static DataObjectV719.Device.Address.CAbbr ConvertItem(DataObjectV66s.Device.Address.CAbbr source,
                                        ref DataObjectV719.Device.Address.CAbbr dest)
        {
            // A null dest gets a new V719 entry, which the ref parameter hands back to the caller.
            // A non-null dest is updated in place and keeps any fields this method does not
            // assign.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.Address.CAbbr();
            }

            // Top-level fields are copied one by one with no conversion or range check, so source
            // values pass straight into dest.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced with a new object rather than updated, so licence
            // settings already on a reused dest are discarded. UseReferLicence is fixed to the
            // string Level for every converted entry, and only ReferPossibleLevel comes from the
            // source.
            dest.ReferLicence = new CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // The group number is fixed to the string zero instead of being taken from the source.
            dest.ReferLicence.ReferGroupNo = "0";

            #region source.SendConfiguration
            // From here on, values are written into nested objects reached through dest.
            // SendConfiguration, FaxConfiguration and their sub-objects must therefore be non-null
            // on both dest and source, since a null anywhere in a chain throws
            // NullReferenceException.
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup; // ソースそのまま

            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;    // ソースそのまま
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo; // ソースそのまま

            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType; // ソースそのまま
            #endregion
            #region source.SendConfiguration.AddressInfo
            // SendMode is copied as a plain value, and every mode block below is copied whatever
            // the SendMode, so settings for modes the entry does not use are carried over too.
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;                   // ソースそのまま


            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;                // ソースそのまま
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;        // ソースそのまま
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;            // ソースそのまま
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;          // ソースそのまま
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;            // ソースそのまま
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;          // ソースそのまま
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;  // ソースそのまま

            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;      // ソースそのまま

            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;                          // ソースそのまま
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;                          // ソースそのまま
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;                  // ソースそのまま
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;                      // ソースそのまま

            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;                          // ソースそのまま
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;                        // ソースそのまま

            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;            // ソースそのまま

            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;                     // ソースそのまま

            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;      // ソースそのまま

            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;        // ソースそのまま
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;    // ソースそのまま

            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;              // ソースそのまま
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;                // ソースそのまま
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;              // ソースそのまま
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;                   // ソースそのまま
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;            // ソースそのまま
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;                // ソースそのまま
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;                    // ソースそのまま

            // These numbers point to other abbreviation entries and are copied unchanged, with no
            // check that the numbers exist in the destination list.
            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;                        // ソースそのまま
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;              // ソースそのまま

            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;    // ソースそのまま

            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;    // ソースそのまま
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;          // ソースそのまま
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;          // ソースそのまま

            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;          // ソースそのまま
            #endregion

            #region source.FaxConfiguration
            // Fax settings get the same plain copy, covering the network fax model and the common,
            // send and Internet fax groups.
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;              // ソースそのまま

            dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability; // ソースそのまま
            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;    // ソースそのまま

            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;  //ソースそのまま
            dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;        //ソースそのまま

            dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;              //ソースそのまま
            dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;    //ソースそのまま

            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable; //ソースそのまま
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;      //ソースそのまま

            dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal; //ソースそのまま
            dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;                   //ソースそのまま

            dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;                //ソースそのまま
            dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;          //ソースそのまま

            dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;        //ソースそのまま
            dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;                    //ソースそのまま

            dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;                      //ソースそのまま

            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;                              //ソースそのまま
            // Hour and Minute are copied separately with no range check.
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;      //ソースそのまま
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;  //ソースそのまま

            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;                                                  //ソースそのまま
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;                                                  //ソースそのまま

            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability; //ソースそのまま

            // V66 stores resolution support as strings while V719 uses bool, so each value goes
            // through ChengeBoolean. An empty string becomes false.
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // Paper width and compression flags already have matching types in both versions, so
            // they need no conversion, unlike the resolution strings above.
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;  //ソースそのまま
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;  //ソースそのまま
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;  //ソースそのまま

            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;     //ソースそのまま
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;     //ソースそのまま
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;   //ソースそのまま
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig; //ソースそのまま
            #endregion

            // The edit flag is mapped last so the converted entry carries the V719 equivalent of
            // the source's state.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // Returns the same object that dest now refers to, so callers may use either the ref
            // argument or the return value.
            return dest;
        }

        /// <summary>
        /// 文字列からbool型に変換する
        /// </summary>
        /// <param name="strParam">変換する文字列</param>
        /// <returns>変換結果</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // 空文字の場合はfalseを返す
            if (strParam == "")
            {
                // Only the exact empty string is caught here; a string of spaces goes on to
                // Convert.ToBoolean.
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts True or False in any letter case, with surrounding
                // white space, and returns false for null. Any other text, such as 1 or yes,
                // throws FormatException, which propagates out of ConvertItem.
                return System.Convert.ToBoolean(strParam);
            }
        }


        /// <summary>
        /// 短縮情報単位情報の変換
        /// </summary>
        /// <param name="sourceList">変換元情報</param>
        /// <returns>変換後置換情報</returns>
        /// <remarks>V719コンバータ用</remarks>     
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection sourceList)
        {
            //コレクション作成
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();
            // Unlike CreateCollection, this overload converts every source entry with no
            // IsEnableSendMode filter, so the result has one entry per source entry in the same
            // order.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// 短縮情報単位情報の変換
        /// </summary>
        /// <param name="source">変換元情報</param>
        /// <returns>変換後置換情報</returns>
        /// <remarks>V719コンバータ用</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr source)
        {
            // This path builds the entry through SetDefault and a reflective transfer instead of
            // ConvertItem's explicit assignments.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            //デフォルト値を変換先の情報にセットする

            dest.SetDefault(true);
            //第二引数はObject型のため、一度受け皿を作る
            Object obj = dest;
            // Defaults are set first so that any V719 field with no matching V66 property keeps its
            // default after the copy.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
           
            
            // Assigned after the transfer, so the mapped flag replaces whatever the transfer left
            // in EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // dest is returned rather than obj, so the result is the object created above even if
            // Transfer assigns a different object to obj.
            return dest;
        }

}

}
