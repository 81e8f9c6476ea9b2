/*
 * Converts V5.2.1 address book entries into V7.9 ones. ConvertItem does the field-by-field copy
 * into either a new or an existing destination object. CreateCollection builds a fresh list from
 * the entries whose send mode IsEnableSendMode accepts. MoveCollection writes eligible Registered
 * source entries into the Registered slots of an existing V7.9 list. The Convert overloads take
 * another route: they fill defaults, copy by reflection and do not filter by send mode. Every
 * route ends by converting the edit flag through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V521toV79.Address
{
    // *******************************************************//
    //                      using 定義
    // *******************************************************//
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
    using System;
    using v521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device;
    using v79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device;

    /// <summary>
    /// アドレス帳情報オブジェクトのコンバータ機能を提供
    /// </summary>
    public class CAbbr
    {

        #region public methods

        /// <summary>
        /// アドレス帳情報コレクション生成
        /// </summary>
        /// <param name="sourceList">変換元アドレス帳情報コレクション(V5.2.1)</param>
        /// <returns>変換先アドレス帳情報コレクション(V7.9)</returns>
        public static v79.Address.CAbbrCollection CreateCollection(v521.Address.CAbbrCollection sourceList)
        {
            // A null sourceList makes the foreach throw; an empty one yields an empty collection.
            v79.Address.CAbbrCollection destList = new v79.Address.CAbbrCollection();

            foreach (v521.Address.CAbbr item in sourceList)
            {
                // This is reset to null on each pass so ConvertItem allocates a separate object
                // for every entry. Without the reset, later entries would overwrite the object
                // already added and the list would hold the same object repeatedly.
                v79.Address.CAbbr destItem = null;

                // Entries with a NotRegistered or Box send mode are dropped, so the result can be
                // shorter than the source.
                if (IsEnableSendMode(item) == false)
                {
                    continue;
                }

                // ConvertItem returns the object it also stored in destItem, and that object is
                // what gets added.
                destList.Add(ConvertItem(item, ref destItem));
            }
            return destList;
        }

        /// <summary>
        /// アドレス帳情報コレクション移行
        /// </summary>
        /// <param name="sourceList">変換元アドレス帳情報コレクション(V5.2.1)</param>
        /// <param name="destList">変換先アドレス帳情報コレクション(V7.9)</param>
        /// <param name="intStartIndex">変換先アドレス帳情報コレクションの格納開始位置</param>
        /// <returns>移行したアドレス帳情報の件数</returns>
        public static int MoveCollection(v521.Address.CAbbrCollection sourceList, ref v79.Address.CAbbrCollection destList, int intStartIndex)
        {
            // index collects the positions of Registered destination slots and indexPos counts
            // them. indexCount counts the slots filled so far and becomes the return value.
            int[] index = null;
            int indexPos = 0;
            int indexCount = 0;

            // Scanning is only done when the start position lies within the list; otherwise the
            // return value is 0 and destList is left untouched.
            if (intStartIndex <= destList.Count - 1)
            {
                // FromV50.Destinationの格納位置を取得
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only Registered slots are candidates; a slot with any other edit flag is
                    // left untouched. Example: with five destination entries, intStartIndex 1 and
                    // slots 2 and 4 Registered, index ends as [2, 4] and indexPos as 2.
                    switch (destList[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Registered:
                            // CommandAddress.DestinationのEditFlagの内、N、Aのアドレスにコピーする。
                            Array.Resize(ref index, indexPos + 1);
                            // The array grows by one element per match through Array.Resize, so it
                            // always has exactly indexPos elements.
                            index[indexPos] = i;
                            indexPos++;
                            break;
                    }
                }

                // With no Registered slot the source list is not read at all and 0 is returned.
                if (indexPos > 0)
                {
                    // CommandAddress.Destinationの格納
                    foreach (v521.Address.CAbbr item in sourceList)
                    {
                        // Only source entries flagged Registered are moved; entries with other
                        // flags fall through the switch and are skipped.
                        switch (item.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered:

                                if (IsEnableSendMode(item) == false)
                                {
                                    // This continue applies to the foreach, so the entry is
                                    // skipped without using up a slot.
                                    continue;
                                }

                                // Once every slot is used, the remaining source entries are
                                // skipped rather than treated as an error, and the loop still runs
                                // to the end. Continuing the example, a third eligible source
                                // entry is ignored and the method returns 2.
                                if (indexCount >= indexPos)
                                {
                                    continue;
                                }

                                // 変換元アドレス帳情報をCommandAddress.Destinationにコピーする。
                                v79.Address.CAbbr dest = destList[index[indexCount]];
                                ConvertItem(item, ref dest);
                                indexCount++;
                                break;
                        }
                    }
                }
            }
            return indexCount;
        }

        #endregion public methods

        /// <summary>
        /// デバイス共有宛先に登録可能な送信モードか判定する。
        /// </summary>
        /// <param name="source">変換元アドレス帳情報</param>
        /// <returns>登録可能な場合true</returns>
        private static bool IsEnableSendMode(v521.Address.CAbbr source)
        {
            v521.Common.CEnumDefine.SendModeType type = source.WhatIsMySendMode();

            // Returns false for the NotRegistered and Box send modes and true for every other
            // mode. CreateCollection and MoveCollection use it to skip entries that cannot be
            // registered.
            if ((type == v521.Common.CEnumDefine.SendModeType.NotRegistered)
                || (type == v521.Common.CEnumDefine.SendModeType.NotRegistered)
                || (type == v521.Common.CEnumDefine.SendModeType.Box))
            {
                return false;
            }
            return true;
        }

        #region Reference

        /// <summary>
        /// Returns dest. This is either the caller's object updated in place or a newly allocated
        /// object, which is also written back through the ref parameter.
        /// </summary>
        public static v79.Address.CAbbr ConvertItem(v521.Address.CAbbr source, ref v79.Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new v79.Address.CAbbr();
            }

            var d = dest;
            var s = source;

            d.AbbrNo = s.AbbrNo;
            d.Name = s.Name;
            d.SearchKey = s.SearchKey;
            d.IsWellUse = s.IsWellUse;
            d.EnableCommunicationSetting = s.EnableCommunicationSetting;

            // A new ReferLicence replaces any existing one, and only ReferPossibleLevel comes from
            // the source. UseReferLicence is fixed to "Level" and ReferGroupNo to "0" for every
            // entry.
            d.ReferLicence = new v79.Address.Parameter.CReferLicence();
            d.ReferLicence.UseReferLicence = "Level";
            d.ReferLicence.ReferPossibleLevel = s.ReferLicence.ReferPossibleLevel;
            d.ReferLicence.ReferGroupNo = "0";

            // From here on the code writes into the destination's existing nested objects instead
            // of creating them. SendConfiguration, FaxConfiguration and every sub-object read
            // below must therefore be non-null on both source and destination, or a
            // NullReferenceException is thrown.
            var sssc = s.SendConfiguration;
            var assc = d.SendConfiguration;
            
            {
                // 送信グループ番号
                assc.SendGroup = sssc.SendGroup;
            }

            {
                // 通知モード
                var sssc_nm = sssc.NotificationMode;
                var assc_nm = assc.NotificationMode;
                assc_nm.IsNotification = sssc_nm.IsNotification;
                assc_nm.EmailMode.ToInfo = sssc_nm.EmailMode.ToInfo;
            }
            {
                // メール情報
                var sssc_ei = sssc.EmailInfo;
                var assc_ei = assc.EmailInfo;
                assc_ei.SubjectNo = sssc_ei.SubjectNo;
                assc_ei.ContentsNo = sssc_ei.ContentsNo;
            }
            {
                // 宛先タイプ
                assc.TargetAddressType = sssc.TargetAddressType;
            }
            {
                // 送信宛先情報
                var sssc_ai = sssc.AddressInfo;
                var assc_ai = assc.AddressInfo;
                // Every mode block below is copied whatever the SendMode value is, so settings of
                // modes the entry does not use are carried over too.
                assc_ai.SendMode = sssc_ai.SendMode;
                assc_ai.EmailMode.ToInfo = sssc_ai.EmailMode.ToInfo;
                
                {
                    // FTPサーバーモード情報
                    var sssc_ai_fsm = sssc_ai.FtpServerMode;
                    var assc_ai_fsm = assc_ai.FtpServerMode;
                    assc_ai_fsm.User = sssc_ai_fsm.User;
                    assc_ai_fsm.Password = sssc_ai_fsm.Password;
                    assc_ai_fsm.Folder = sssc_ai_fsm.Folder;
                    assc_ai_fsm.Address = sssc_ai_fsm.Address;
                    assc_ai_fsm.PortNo = sssc_ai_fsm.PortNo;
                    assc_ai_fsm.IsProxy = sssc_ai_fsm.IsProxy;
                    assc_ai_fsm.IsAnonymous = sssc_ai_fsm.IsAnonymous;
                    assc_ai_fsm.IsPassive = sssc_ai_fsm.IsPassive;
                }
                {
                    // SMBモード情報
                    var sssc_ai_ssm = sssc_ai.SmbMode;
                    var assc_ai_ssm = assc_ai.SmbMode;
                    assc_ai_ssm.Host = sssc_ai_ssm.Host;
                    assc_ai_ssm.User = sssc_ai_ssm.User;
                    assc_ai_ssm.Password = sssc_ai_ssm.Password;
                    assc_ai_ssm.Folder = sssc_ai_ssm.Folder;
                }
                {
                    // BOXモード情報
                    var sssc_ai_box = sssc_ai.BoxMode;
                    var assc_ai_box = assc_ai.BoxMode;
                    assc_ai_box.Name = sssc_ai_box.Name;
                    assc_ai_box.BoxID = sssc_ai_box.BoxID;
                }
                {
                    // FAXモード情報
                    var sssc_ai_fnm = sssc_ai.FaxMode;
                    var assc_ai_fnm = assc_ai.FaxMode;
                    assc_ai_fnm.PhoneNumber = sssc_ai_fnm.PhoneNumber;
                }
                {
                    // イメージFAXモード情報
                    var sssc_ai_ifm = sssc_ai.IfaxMode;
                    var assc_ai_ifm = assc_ai.IfaxMode;
                    assc_ai_ifm.ToInfo = sssc_ai_ifm.ToInfo;
                }
                {
                    // SIP FAXモード情報
                    var sssc_ai_sfm = sssc_ai.SipFaxMode;
                    var assc_ai_sfm = assc_ai.SipFaxMode;
                    assc_ai_sfm.PhoneNumber = sssc_ai_sfm.PhoneNumber;
                }
                {
                    // IPアドレスFAXモード情報
                    var sssc_ai_ipafm = sssc_ai.IPAddressFaxMode;
                    var assc_ai_ipafm = assc_ai.IPAddressFaxMode;
                    assc_ai_ipafm.Host = sssc_ai_ipafm.Host;
                    assc_ai_ipafm.PortNo = sssc_ai_ipafm.PortNo;
                }
                {
                    // WebDAVモード情報
                    var sssc_ai_wdm = sssc_ai.WebDavMode;
                    var assc_ai_wdm = assc_ai.WebDavMode;
                    assc_ai_wdm.Address = sssc_ai_wdm.Address;
                    assc_ai_wdm.Folder = sssc_ai_wdm.Folder;
                    assc_ai_wdm.IsProxy = sssc_ai_wdm.IsProxy;
                    assc_ai_wdm.IsSsl = sssc_ai_wdm.IsSsl;
                    assc_ai_wdm.Password = sssc_ai_wdm.Password;
                    assc_ai_wdm.PortNo = sssc_ai_wdm.PortNo;
                    assc_ai_wdm.User = sssc_ai_wdm.User;
                }

                assc_ai.AbbrNo = sssc_ai.AbbrNo;
                assc_ai.GroupAbbrNo = sssc_ai.GroupAbbrNo;
                {
                    // SMIME設定
                    var sssc_ai_ss = sssc_ai.SmimeSetting;
                    var assc_ai_ss = assc_ai.SmimeSetting;
                    assc_ai_ss.AddressNo = sssc_ai_ss.AddressNo;
                    assc_ai_ss.AddressType = sssc_ai_ss.AddressType;
                    assc_ai_ss.CertSize = sssc_ai_ss.CertSize;
                    assc_ai_ss.CertData = sssc_ai_ss.CertData;
                }
                assc_ai.SmimeData = sssc_ai.SmimeData;
            }

            var sFaxConfiguration = s.FaxConfiguration;
            // The fax part is copied block by block in the same way, with values unchanged except
            // for the resolution flags below.
            var dFaxConfiguration = d.FaxConfiguration;
            {
                // ネットワークFAXモード情報
                dFaxConfiguration.NetworkFaxMode.Model = sFaxConfiguration.NetworkFaxMode.Model;
            }
            {
                // FAX共通モード情報
                var ffcm = sFaxConfiguration.FaxCommonMode;
                var ffmc = dFaxConfiguration.FaxCommonMode;

                ffmc.FaxCapability = ffcm.FaxCapability;
                {
                    // 通信回線
                    var ffcm_cl = ffcm.CommLine;
                    var ffmc_cl = ffmc.CommLine;
                    ffmc_cl.IsAutoInfo = ffcm_cl.IsAutoInfo;
                    ffmc_cl.Line = ffcm_cl.Line;
                }
                ffmc.IsOverseas = ffcm.IsOverseas;
                ffmc.IsEcmOFF = ffcm.IsEcmOFF;
                ffmc.IsV34ModemOFF = ffcm.IsV34ModemOFF;
                {
                    // 外部IN/OUT
                    var ffcm_bos = ffcm.InOutSide;
                    var ffmc_bos = ffmc.InOutSide;
                    ffmc_bos.Enable = ffcm_bos.Enable;
                    ffmc_bos.Side = ffcm_bos.Side;
                }
                ffmc.NumberOfOriginal = ffcm.NumberOfOriginal;
                ffmc.IsCheck = ffcm.IsCheck;
            }
            {
                // FAX送信モード情報
                var ffsm = sFaxConfiguration.FaxSendMode;
                var ffms = dFaxConfiguration.FaxSendMode;
                
                ffms.IsQuickSend = ffsm.IsQuickSend;
                ffms.IsPasswordSend = ffsm.IsPasswordSend;
                ffms.IsPollingSend = ffsm.IsPollingSend;
                ffms.IsFCode = ffsm.IsFCode;
                ffms.IdSend = ffsm.IdSend;
                {
                    // タイマー送信
                    var ffsm_tr = ffsm.Timer;
                    var ffms_tr = ffms.Timer;
                    ffms_tr.IsEnable = ffsm_tr.IsEnable;
                    {
                        // 送信時刻
                        var ffsm_tra = ffsm_tr.TimeAccessValue;
                        var ffms_tra = ffms_tr.TimeAccessValue;
                        ffms_tra.Hour = ffsm_tra.Hour;
                        ffms_tra.Minute = ffsm_tra.Minute;
                    }
                }
                ffms.TxSUB = ffsm.TxSUB;
                ffms.TxPWD = ffsm.TxPWD;
            }
            {
                // FAXイメージモード
                var ffim = sFaxConfiguration.IfaxMode;
                var ffmi = dFaxConfiguration.IfaxMode;
                
                {
                    // 対応機能情報
                    var ffim_cab = ffim.Capability;
                    var ffmi_cab = ffmi.Capability;
                    ffmi_cab.IfaxCapability = ffim_cab.IfaxCapability;
                    {
                        // 解像度対応
                        var ffim_rec = ffim_cab.ResolutionCapability;
                        var ffmi_rec = ffmi_cab.ResolutionCapability;
                        // The V5.2.1 resolution values are strings and the V7.9 ones are booleans;
                        // ChengeBoolean turns an empty string into false.
                        ffmi_rec.IsResol200_100 = ChengeBoolean(ffim_rec.Resol200_100);
                        ffmi_rec.IsResol200_200 = ChengeBoolean(ffim_rec.Resol200_200);
                        ffmi_rec.IsResol300_300 = ChengeBoolean(ffim_rec.Resol300_300);
                        ffmi_rec.IsResol400_400 = ChengeBoolean(ffim_rec.Resol400_400);
                        ffmi_rec.IsResol600_600 = ChengeBoolean(ffim_rec.Resol600_600);
                    }
                    {
                        // 原稿サイズ対応
                        var ffim_pac = ffim_cab.PaperCapability;
                        var ffmi_pac = ffmi_cab.PaperCapability;
                        ffmi_pac.IsFaxOriginalWidth1 = ffim_pac.IsFaxOriginalWidth1;
                        ffmi_pac.IsFaxOriginalWidth2 = ffim_pac.IsFaxOriginalWidth2;
                        ffmi_pac.IsFaxOriginalWidth3 = ffim_pac.IsFaxOriginalWidth3;
                    }
                    {
                        // 圧縮種類
                        var ffim_com = ffim_cab.Compression;
                        var ffmi_com = ffmi_cab.Compression;
                        ffmi_com.IsMh = ffim_com.IsMh;
                        ffmi_com.IsMr = ffim_com.IsMr;
                        ffmi_com.IsMmr = ffim_com.IsMmr;
                        ffmi_com.IsJbig = ffim_com.IsJbig;
                    }
                }
            }
            // The edit flag is set last through CCommon.GetEditFlag, because the two versions
            // declare separate EEditFlag enum types.
            d.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        #endregion Reference

        #region Reference

        private static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false, and any other text goes to Convert.ToBoolean. That call
            // accepts "True" or "False" in any letter case and returns false for null. It throws
            // FormatException for other text, and the exception propagates out of ConvertItem.
            return strParam == "" ? false : System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// Converts every entry with the reflection-based Convert overload; unlike
        /// CreateCollection, it keeps NotRegistered and Box entries.
        /// </summary>
        public static v79.Address.CAbbrCollection Convert(v521.Address.CAbbrCollection sourceList)
        {
            // 戻り値用データ格納領域を準備
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection tempDest =
                new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection();

            // コレクションデータのコンバート
            foreach (DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr sItem in sourceList)
            {
                // アイテムデータのコンバート
                tempDest.Add(Convert(sItem));
            }
            return tempDest;
        }

        public static v79.Address.CAbbr Convert(v521.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr tempDest = new v79.Address.CAbbr();
            // Defaults are set first, so any member the reflection transfer does not reach keeps
            // its default value.
            tempDest.SetDefault(true);
            // まずリフレクションを試行する
            object obj = tempDest;
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);

            #region 個別処理

            // Set after the reflection transfer, so the converted value replaces whatever the
            // transfer wrote into EditFlag.
            tempDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            #endregion

            return tempDest;
        }

        #endregion Reference
    }
}
