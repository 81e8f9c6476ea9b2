/*
 * Converts V55 abbreviated-address entries into V719 entries. CreateCollection builds a new list.
 * It keeps only sources whose send mode passes IsEnableSendMode and fills each one through
 * ConvertItem. ConvertItem copies field by field into the nested send and fax objects, fixes the
 * refer licence to level mode, and turns resolution strings into booleans. MoveCollection finds
 * matching destination slots from a start index and overwrites them in turn with qualifying
 * sources. Convert takes another route: it resets defaults, copies same-named members by
 * reflection, then maps the edit flag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using CEnumV55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine;
using CDateV55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr;
using CDateV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr;
using CCollectionV55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection;
using CCollectionV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V55toV719.Address
{
    /// <summary>
    /// Only static methods and no fields, so calls need no instance and share no state.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 装置から通知されてきたデータを取り込む
        /// </summary>
        /// <param name="sourceList">転送元</param>
        /// <returns />
        public static CCollectionV719 CreateCollection(CCollectionV55 sourceList)
        {
            // The result is always a new list; an empty source gives an empty list, and a null
            // source throws at the foreach.
            CCollectionV719 destList = new CCollectionV719();

            foreach (DataObjectV55.Device.Address.CAbbr source in sourceList)
            {
                // dest is reset to null for every entry so ConvertItem creates a fresh V719 object
                // instead of overwriting the previous one.
                DataObjectV719.Device.Address.CAbbr dest = null;

                // Rejected entries are skipped, so the result can be shorter than the source and
                // positions need not line up.
                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }


        /// <summary>
        /// リストの転送を行う。[EditFlag =移⇒挿][EditFlag =移⇒上書]
        /// </summary>
        /// <param name="sourceList">転送元</param>
        /// <param name="destList">転送先</param>
        /// <param name="intStartIndex">転送インデックス開始位置</param>
        /// <returns></returns>
        public static int MoveCollection(CCollectionV55 sourceList, ref CCollectionV719 destList, int intStartIndex)
        {
            // arrCommandIndex records the destination positions found, bufsize is how many there
            // are, and commandCounter counts the overwrites done and is the return value.
            int[] arrCommandIndex = null;
            int commandCounter = 0;
            int bufsize = 0;

            // With intStartIndex at Count or beyond nothing is scanned and 0 is returned.
            if (intStartIndex < destList.Count)
            {
                // The scan runs from intStartIndex up to the last destination entry.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Destination entries whose EditFlag is Registered are recorded as slots to be
                    // overwritten.
                    if (destList[i].EditFlag == CEnumDefine.EEditFlag.Registered ||
                        destList[i].EditFlag == CEnumDefine.EEditFlag.Registered)
                        //移動、移動→上書き
                    {
                        //データ番号の記録用配列
                        int[] arrtmpCommandIndex = arrCommandIndex;
                        // The array grows by one per match with the old entries copied over; with
                        // matches at 2 and 5 it goes from [2] to [2,5].
                        arrCommandIndex = new int[bufsize + 1];
                        if(arrtmpCommandIndex != null) Array.Copy((Array)arrtmpCommandIndex, (Array)arrCommandIndex, Math.Min(bufsize + 1, arrtmpCommandIndex.Length));
                        arrCommandIndex[bufsize] = i;
                        bufsize++;
                    }
                }
                /*移動データ以外は、普通に追加*/
                if (bufsize > 0)
                {
                    // Sources are read only when at least one slot was recorded, so with no slot
                    // nothing is converted and 0 is returned.
                    foreach (CDateV55 source in sourceList)
                    {
                        // Only sources flagged Registered or Appended are considered for a slot.
                        if (source.EditFlag == CEnumV55.EEditFlag.Registered ||
                            source.EditFlag == CEnumV55.EEditFlag.Appended ||
                            source.EditFlag == CEnumV55.EEditFlag.Appended)
                        {
                            if (IsEnableSendMode(source) && commandCounter < bufsize)
                            {
                                // The n-th accepted source overwrites the n-th recorded move slot;
                                // sources that qualify after all recorded slots are used are
                                // not written here.
                                var dest = destList[arrCommandIndex[commandCounter]];
                                // dest is the existing entry and so non-null, so ConvertItem
                                // updates it in place inside destList; the returned reference is
                                // not needed.
                                ConvertItem(source, ref dest);
                                commandCounter++;
                            }
                        }
                    }
                }
            }

            // The count is at most bufsize; for example 3 recorded slots and 2 qualifying sources
            // give 2, leaving the third slot untouched.
            return commandCounter;
        }


        /// <summary>
        /// Returns false for send modes None and NotRegistered and true for every other value.
        /// </summary>
        private static bool IsEnableSendMode(CDateV55 source)
        {
            CEnumV55.SendModeType sendMode = source.WhatIsMySendMode();

            if (CEnumV55.SendModeType.None == sendMode ||
                CEnumV55.SendModeType.NotRegistered == sendMode ||
                CEnumV55.SendModeType.NotRegistered == sendMode)
            {
                return false;
            }
            return true;
        }


        /// <summary>
        /// 1行分のデータを取り込む
        /// </summary>
        /// <param name="source">転送元</param>
        /// <param name="dest">転送先</param>
        /// <returns></returns>
        public static CDateV719 ConvertItem(CDateV55 source, ref CDateV719 dest)
        {
            // A new entry is made only when the caller passes null; otherwise the given object is
            // updated, and any member not written below keeps its old value.
            if (dest == null) dest = new CDateV719();

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;

            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced: only ReferPossibleLevel comes from the source,
            // while UseReferLicence is fixed to "Level" and ReferGroupNo to "0" whatever the
            // source holds.
            dest.ReferLicence = new DataObjectV719.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            {
                // The nested objects are read from dest, not created, so they must already be
                // non-null, as after construction, or these member writes throw.
                var destSendConf = dest.SendConfiguration;
                var sourceSendConf = source.SendConfiguration;

                {
                    destSendConf.SendGroup = sourceSendConf.SendGroup;
                }
                {
                    var destNotification = destSendConf.NotificationMode;
                    var sourceNotification = sourceSendConf.NotificationMode;

                    // The values are read through sourceSendConf.NotificationMode, which is the
                    // same object as sourceNotification.
                    destNotification.IsNotification = sourceSendConf.NotificationMode.IsNotification;

                    {
                        destNotification.EmailMode.ToInfo = sourceSendConf.NotificationMode.EmailMode.ToInfo;
                    }


                    {
                        // Only the subject and contents numbers of the e-mail info are carried
                        // over.
                        var destEmailInfo = destSendConf.EmailInfo;
                        var sourceEmailInfo = sourceSendConf.EmailInfo;

                        destEmailInfo.SubjectNo = sourceEmailInfo.SubjectNo;
                        destEmailInfo.ContentsNo = sourceEmailInfo.ContentsNo;
                    }
                }



                destSendConf.TargetAddressType = sourceSendConf.TargetAddressType;

                {
                    var destAddressInfo = destSendConf.AddressInfo;
                    var sourceAddressInfo = sourceSendConf.AddressInfo;

                    // SendMode is the value IsEnableSendMode checks on the source side, so entries
                    // reaching here have an accepted mode.
                    destAddressInfo.SendMode = sourceAddressInfo.SendMode;


                    {
                        destAddressInfo.EmailMode.ToInfo = sourceAddressInfo.EmailMode.ToInfo;
                    }

                    {
                        var destFtpServMode = destAddressInfo.FtpServerMode;
                        var sourceFtpServMode = sourceAddressInfo.FtpServerMode;

                        // FTP credentials, folder, address, port and proxy, anonymous and passive
                        // flags are copied as they are.
                        destFtpServMode.User = sourceFtpServMode.User;
                        destFtpServMode.Password = sourceFtpServMode.Password;
                        destFtpServMode.Folder = sourceFtpServMode.Folder;
                        destFtpServMode.Address = sourceFtpServMode.Address;
                        destFtpServMode.PortNo = sourceFtpServMode.PortNo;
                        destFtpServMode.IsProxy = sourceFtpServMode.IsProxy;
                        destFtpServMode.IsAnonymous = sourceFtpServMode.IsAnonymous;
                        destFtpServMode.IsPassive = sourceFtpServMode.IsPassive;
                    }


                    {
                        var destSmbu2Mode = destAddressInfo.SmbMode;
                        var sourceSmbu2Mode = sourceAddressInfo.SmbMode;

                        // Host, user, password and folder are the four SMB members copied.
                        destSmbu2Mode.Host = sourceSmbu2Mode.Host;
                        destSmbu2Mode.User = sourceSmbu2Mode.User;
                        destSmbu2Mode.Password = sourceSmbu2Mode.Password;
                        destSmbu2Mode.Folder = sourceSmbu2Mode.Folder;
                    }


                    {
                        var destBoxMode = destAddressInfo.BoxMode;
                        var sourceBoxMode = sourceAddressInfo.BoxMode;

                        destBoxMode.Name = sourceBoxMode.Name;
                        destBoxMode.BoxID = sourceBoxMode.BoxID;
                    }

                    {
                        var destFaxMode = destAddressInfo.FaxMode;
                        var sourceFaxMode = sourceAddressInfo.FaxMode;

                        destFaxMode.PhoneNumber = sourceFaxMode.PhoneNumber;
                    }

                    {
                        var destIfaxMode = destAddressInfo.IfaxMode;
                        var sourceIfaxMode = sourceAddressInfo.IfaxMode;

                        destIfaxMode.ToInfo = sourceIfaxMode.ToInfo;
                    }

                    {
                        var destSipFaxMode = destAddressInfo.SipFaxMode;
                        var sourceSipFaxMode = sourceAddressInfo.SipFaxMode;

                        destSipFaxMode.PhoneNumber = sourceSipFaxMode.PhoneNumber;
                    }


                    {
                        var destIPAddressMode = destAddressInfo.IPAddressFaxMode;
                        var sourceIPAddressMode = sourceAddressInfo.IPAddressFaxMode;

                        destIPAddressMode.Host = sourceIPAddressMode.Host;
                        destIPAddressMode.PortNo = sourceIPAddressMode.PortNo;
                    }


                    {
                        var destWebDavMode = destAddressInfo.WebDavMode;
                        var sourceWebDavMode = sourceAddressInfo.WebDavMode;

                        destWebDavMode.Address = sourceWebDavMode.Address;
                        destWebDavMode.Folder = sourceWebDavMode.Folder;
                        destWebDavMode.IsProxy = sourceWebDavMode.IsProxy;
                        destWebDavMode.IsSsl = sourceWebDavMode.IsSsl;
                        destWebDavMode.Password = sourceWebDavMode.Password;
                        destWebDavMode.PortNo = sourceWebDavMode.PortNo;
                        destWebDavMode.User = sourceWebDavMode.User;
                    }

                    // The abbreviation and group numbers inside AddressInfo are copied separately
                    // from dest.AbbrNo set above.
                    destAddressInfo.AbbrNo = sourceAddressInfo.AbbrNo;
                    destAddressInfo.GroupAbbrNo = sourceAddressInfo.GroupAbbrNo;

                    {
                        // The S/MIME setting is copied member by member, while SmimeData below is
                        // assigned as a whole.
                        destAddressInfo.SmimeSetting.AddressNo = sourceAddressInfo.SmimeSetting.AddressNo;
                        destAddressInfo.SmimeSetting.AddressType = sourceAddressInfo.SmimeSetting.AddressType;
                        destAddressInfo.SmimeSetting.CertSize = sourceAddressInfo.SmimeSetting.CertSize;
                        destAddressInfo.SmimeSetting.CertData = sourceAddressInfo.SmimeSetting.CertData;
                    }
                    destAddressInfo.SmimeData = sourceAddressInfo.SmimeData;
                }
            }



            {
                // The fax configuration follows the same pattern: nested objects come from dest
                // and only listed members are written.
                var destFaxConf = dest.FaxConfiguration;
                var sourceFaxConf = source.FaxConfiguration;


                {
                    var destNetworkFax = destFaxConf.NetworkFaxMode;
                    var sourceNetworkFax = sourceFaxConf.NetworkFaxMode;

                    destNetworkFax.Model = sourceNetworkFax.Model;
                }


                {
                    var destFaxCommon = destFaxConf.FaxCommonMode;
                    var sourceFaxCommon = sourceFaxConf.FaxCommonMode;

                    // Capability, line settings, overseas, ECM and V.34 flags, side settings,
                    // original count and check flag are the common fax members copied.
                    destFaxCommon.FaxCapability = sourceFaxCommon.FaxCapability;

                    {
                        destFaxCommon.CommLine.IsAutoInfo = sourceFaxCommon.CommLine.IsAutoInfo;
                        destFaxCommon.CommLine.Line = sourceFaxCommon.CommLine.Line;
                    }

                    destFaxCommon.IsOverseas = sourceFaxCommon.IsOverseas;
                    destFaxCommon.IsEcmOFF = sourceFaxCommon.IsEcmOFF;
                    destFaxCommon.IsV34ModemOFF = sourceFaxCommon.IsV34ModemOFF;

                    {
                        var destInOutSide = destFaxCommon.InOutSide;
                        var sourceInOutSide = sourceFaxCommon.InOutSide;

                        destInOutSide.Enable = sourceInOutSide.Enable;
                        destInOutSide.Side = sourceInOutSide.Side;
                    }

                    destFaxCommon.NumberOfOriginal = sourceFaxCommon.NumberOfOriginal;
                    destFaxCommon.IsCheck = sourceFaxCommon.IsCheck;
                }

                {
                    var destFaxSendMode = destFaxConf.FaxSendMode;
                    var sourceFaxSendMode = sourceFaxConf.FaxSendMode;

                    // The send-mode flags, timer hour and minute, and TxSUB and TxPWD are the fax
                    // send members copied.
                    destFaxSendMode.IsQuickSend = sourceFaxSendMode.IsQuickSend;
                    destFaxSendMode.IsPasswordSend = sourceFaxSendMode.IsPasswordSend;
                    destFaxSendMode.IsPollingSend = sourceFaxSendMode.IsPollingSend;
                    destFaxSendMode.IsFCode = sourceFaxSendMode.IsFCode;
                    destFaxSendMode.IdSend = sourceFaxSendMode.IdSend;

                    {
                        var destTimer = destFaxSendMode.Timer;
                        var sourceTimer = sourceFaxSendMode.Timer;

                        destTimer.IsEnable = sourceTimer.IsEnable;

                        {
                            destTimer.TimeAccessValue.Hour = sourceTimer.TimeAccessValue.Hour;
                            destTimer.TimeAccessValue.Minute = sourceTimer.TimeAccessValue.Minute;

                        }
                    }

                    destFaxSendMode.TxSUB = sourceFaxSendMode.TxSUB;
                    destFaxSendMode.TxPWD = sourceFaxSendMode.TxPWD;
                }


                {
                    var destIfaxMode = destFaxConf.IfaxMode;
                    var sourceIfaxMode = sourceFaxConf.IfaxMode;

                    {
                        var destCapability = destIfaxMode.Capability;
                        var sourceCapability = sourceIfaxMode.Capability;

                        destCapability.IfaxCapability = sourceCapability.IfaxCapability;

                        {
                            var destResolution = destCapability.ResolutionCapability;
                            var sourceResolution = sourceCapability.ResolutionCapability;

                            // Resolution values are strings in V55 and booleans in V719;
                            // ChengeBoolean maps "" to false and "True" or "true" to true.
                            destResolution.IsResol200_100 = ChengeBoolean(sourceResolution.Resol200_100);
                            destResolution.IsResol200_200 = ChengeBoolean(sourceResolution.Resol200_200);
                            destResolution.IsResol300_300 = ChengeBoolean(sourceResolution.Resol300_300);
                            destResolution.IsResol400_400 = ChengeBoolean(sourceResolution.Resol400_400);
                            destResolution.IsResol600_600 = ChengeBoolean(sourceResolution.Resol600_600);
                        }

                        {
                            var destPaper = destCapability.PaperCapability;
                            var sourcePaper = sourceCapability.PaperCapability;

                            // Paper width flags are already booleans and are copied directly.
                            destPaper.IsFaxOriginalWidth1 = sourcePaper.IsFaxOriginalWidth1;
                            destPaper.IsFaxOriginalWidth2 = sourcePaper.IsFaxOriginalWidth2;
                            destPaper.IsFaxOriginalWidth3 = sourcePaper.IsFaxOriginalWidth3;
                        }


                        {
                            var destComp = destCapability.Compression;
                            var sourceComp = sourceCapability.Compression;

                            // Compression flags for MH, MR, MMR and JBIG are copied directly.
                            destComp.IsMh = sourceComp.IsMh;
                            destComp.IsMr = sourceComp.IsMr;
                            destComp.IsMmr = sourceComp.IsMmr;
                            destComp.IsJbig = sourceComp.IsJbig;
                        }
                    }
                }
            }


            // The edit flag is mapped last through CCommon.GetEditFlag rather than copied, since
            // the enum types of the two versions differ.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // The returned object is the same one held in dest, so callers can use either.
            return dest;
        }


        /// <summary>
        /// strParamが空白の時、falseを返す
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Only the empty string is handled here; null goes to Convert.ToBoolean, which gives
            // false, and text other than true or false, such as "1", throws FormatException.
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
        /// アップロード時のデータ変換
        /// </summary>
        /// <param name="sourceList">転送元</param>
        /// <returns />
        public static CCollectionV719 Convert(CCollectionV55 sourceList)
        {
            // Unlike CreateCollection, every source entry is converted, with no send-mode filter,
            // and order is kept.
            CCollectionV719 destList = new CCollectionV719();

            foreach (DataObjectV55.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }


        /// <summary>
        /// アップロード時の1行分のデータ変換
        /// </summary>
        /// <param name="source">転送元</param>
        /// <returns />
        public static CDateV719 Convert(CDateV55 source)
        {
            CDateV719 dest = new CDateV719();

            //V40固有の領域に属するメンバー変数
            dest.SetDefault(true); //方言変数等をクリア

            //同名のメンバー変数を転送する
            object objTransfer = dest;
            // The order matters: SetDefault runs first so the reflection copy replaces defaults,
            // and EditFlag is set afterwards so the mapped value wins over anything copied; dest,
            // not objTransfer, is returned.
            CTransferByReflection.Transfer(source, ref objTransfer, CTransferByReflection.CopyMethod.PropToField);

            //V40固有の領域に属するメンバー変数
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
