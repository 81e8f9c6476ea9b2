/*
 * Converts CAbbr address entries from the V719 model into the V67 model along three paths.
 * CreateCollection builds a new list from only the entries whose send mode passes
 * IsEnableSendMode, copying each field by field through ConvertItem. MoveCollection writes
 * eligible source entries into existing destination slots flagged Modified or Deleted, and reuses
 * those objects. Convert copies every entry by reflection after SetDefault, with no send-mode
 * filter. ConvertItem and Convert both end by mapping the V719 EditFlag to a V67 one through
 * CCommon.GetEditFlag, so the source flag replaces whatever flag the destination held.
 */
using System;
using System.Linq;


using DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV67.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV67.Address
{
    public class CAbbr
    {
        //*******************************************************************************************
        /// <summary>
        /// リストの生成(DestList)
        /// </summary>
        /// <param name="SourceList"></param>
        /// <returns></returns>
        public static DataObjectV67.Device.Address.CAbbrCollection CreateCollection(DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV67.Device.Address.CAbbrCollection destList = new DataObjectV67.Device.Address.CAbbrCollection();

            // Rejected entries are dropped entirely, so the result can be shorter than sourceList;
            // accepted entries keep their source order. A null sourceList throws on enumeration.
            foreach (DataObjectV719.Device.Address.CAbbr sourceData in sourceList)
            {
                // Reset to null on every pass so ConvertItem allocates a fresh V67 CAbbr for each
                // accepted entry instead of overwriting the previous one.
                DataObjectV67.Device.Address.CAbbr destData = null;

                //送信モードが「未登録」、「レガシー」、「PCFax」の場合ははじく
                if (IsEnableSendMode(sourceData))
                {
                    //既存リストにアイテムを追加
                    destList.Add(ConvertItem(sourceData, ref destData));
                }
            }  // foreach終了

            return destList;
        }

        /// <summary>
        /// リストへ反映
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList">反映先配列</param>
        /// <param name="intStartIndex">書き換えられた中の最も若い番号</param>
        /// <returns>反映件数</returns>
        public static int MoveCollection(DataObjectV719.Device.Address.CAbbrCollection sourceList,
            ref DataObjectV67.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {

            // Numberarray holds, in ascending order, the destination indexes that may be
            // overwritten. intCount is its length, and intEditCount counts how many of those slots
            // have been written so far.
            int[] Numberarray = null;
            int intCount = 0;
            int intEditCount = 0;
            int intRet = 0;


            //対応する値(連携You型のデータ)の入っている配列が登録するデータ(本体型のデータ)のindex配列よりも長い場合
            DataObjectV67.Device.Address.CAbbrCollection destAbbrList = destList;
            // Nothing is written unless at least one slot lies at or after intStartIndex; with
            // intStartIndex at or past Count no slot is considered and the method returns 0.
            if (intStartIndex <= destAbbrList.Count - 1)
            {
                //連携Youのデータ配列内からEditflagが２件・４件のデータのindex配列に格納数を作成
                for (int i = intStartIndex; i <= destAbbrList.Count - 1; i++)
                {
                    // Only slots flagged Modified or Deleted become targets; a slot with any other
                    // flag is left untouched. Example: Count 5 and intStartIndex 2, with flags
                    // Registered, Modified and Deleted at slots 2, 3 and 4, give the index array
                    // {3, 4}.
                    switch (destAbbrList[i].EditFlag)
                    {
                        case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted:  //変更destListの配列を作成するスキップしたデータをはじく

                            // The array grows by one per hit. Math.Min always picks arr.Length,
                            // which equals intCount, so every earlier index is copied into the
                            // new, longer array and the new index goes at the end.
                            int[] arr = Numberarray;
                            Numberarray = new int[intCount + 1];

                            if (arr != null) System.Array.Copy(arr, Numberarray, Math.Min(intCount + 1, arr.Length));

                            Numberarray[intCount] = i;
                            intCount++;
                            break;
                    }

                }


                //配列に登録されているindexをもとにデータを反映
                if (intCount >0)
                {
                    //valueList内のデータを順に利用
                    foreach (DataObjectV719.Device.Address.CAbbr sourceData in sourceList)
                    {
                        //valueListのEditflagを確認、保持していない言語にはスキップ
                        switch (sourceData.EditFlag)
                        {
                            // Source entries are used in order, and a Deleted entry or any other
                            // flag is skipped without using a slot. Continuing the example with
                            // source entries A Appended with email mode, B Deleted, C Modified
                            // with Fax mode and D Registered: A fills slot 3, B is skipped by its
                            // flag, C by its send mode, D fills slot 4, and the method returns 2.
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:  //アドレス帳に影響しないデータをはじく
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                //送信モードが「レガシー」、「PCFax」の場合はスキップ
                                if (IsEnableSendMode(sourceData) && intEditCount < intCount)
                                {
                                    // Eligible source entries beyond the flagged slots are not
                                    // written.
                                    DataObjectV67.Device.Address.CAbbr DestItem = destAbbrList[Numberarray[intEditCount]];
                                    // DestItem is already non-null, so ConvertItem updates the
                                    // object held in destList in place. This includes replacing
                                    // that slot's Modified or Deleted flag with the flag mapped
                                    // from the source.
                                    ConvertItem(sourceData, ref DestItem); intEditCount++;
                                }
                                break;
                        }
                    }
                }
            }

            // The count of written slots, which is never more than the number of flagged slots
            // found.
            intRet = intEditCount;
            return intRet;
        }

        /// <summary>
        /// リスト反映対象判定(送信データについての作業)
        /// </summary>
        /// <param name="source"></param>
        /// <returns>リスト反映対象かの判別</returns>
        private static bool IsEnableSendMode(DataObjectV719.Device.Address.CAbbr source)
        {
            // Only NotRegistered and Fax are rejected; every other SendModeType value passes.
            switch (source.WhatIsMySendMode())
            {
                case DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                case DataObjectV719.Device.Common.CEnumDefine.SendModeType.Fax:
                    return false;
            }
            return true;
        }

        /// <summary>
        /// 既存Listに上書き
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV67.Device.Address.CAbbr ConvertItem(DataObjectV719.Device.Address.CAbbr source, ref DataObjectV67.Device.Address.CAbbr dest) //値の渡し方注意
        {

            // A null dest gets a new V67 CAbbr. Because dest is passed by reference, the caller's
            // variable then refers to that new object, and the same object is also returned.
            if (dest == null) { dest = new DataObjectV67.Device.Address.CAbbr(); }

            DataObjectV67.Device.Address.CAbbr destWork = dest;

            // Each field is overwritten even when dest already holds values, which is what lets
            // MoveCollection reuse existing destination entries.
            destWork.AbbrNo = source.AbbrNo;
            destWork.Name = source.Name;
            destWork.SearchKey = source.SearchKey;
            destWork.IsWellUse = source.IsWellUse;
            destWork.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //参照許可（8.2フォーマットでは作られないので作成）
            {
                // ReferLicence is always replaced with a new object rather than updated.
                // UseReferLicence becomes "Level" and ReferGroupNo becomes "0" whatever the source
                // holds; only ReferPossibleLevel is copied from the source.
                destWork.ReferLicence = new CReferLicence();
                destWork.ReferLicence.UseReferLicence = "Level";
                destWork.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                destWork.ReferLicence.ReferGroupNo = "0";
            }

            //通信設定（送信モード判定は先に実施して反映済み）
            CSendConfiguration destSendConfiguration = destWork.SendConfiguration;
            {
                // From here on, dest's nested objects (SendConfiguration, NotificationMode,
                // EmailInfo, AddressInfo and the per-mode objects) are written into, not created.
                // These objects must already exist on both dest and source, or the access throws
                // NullReferenceException.
                destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

                CNotificationMode destNotificationMode = destSendConfiguration.NotificationMode;
                destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

                CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;
                destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

                destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

                CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;
                // The settings of every transport mode are copied whichever SendMode is selected,
                // so values for unused modes are carried across too.
                destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
                destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

                CSmbMode destSmbMode = destAddressInfo.SmbMode;
                destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

                CBoxMode destBoxMode = destAddressInfo.BoxMode;
                destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

                destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
                destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

                CWebDavMode destWebDav = destAddressInfo.WebDavMode;
                destWebDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                destWebDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                destWebDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                destWebDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                destWebDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                destWebDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                destWebDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;


                destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

                destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            }
            //Fax設定
            CFaxConfiguration destFaxConfiguration = destWork.FaxConfiguration;
            {
                // The fax section is copied the same way, into nested objects that dest must
                // already have.
                destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
                destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

                CCommLine destCommLine = destFaxCommonMode.CommLine;
                destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

                destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

                CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
                destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

                CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;
                destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                CTimer destTimer = destFaxSendMode.Timer;
                destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

                CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
                destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

                destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

                CCapability destCapability = destFaxConfiguration.IfaxMode.Capability;
                destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

                CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
                // The V719 resolution flags are strings while the V67 ones are booleans, so each
                // one is converted by ChengeBoolean.
                destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                CPaperCapability destPaperCapability = destCapability.PaperCapability;
                destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

                CCompression destCompression = destCapability.Compression;
                destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;


            }
            //Flag反映変更
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // Returns the instance the ref parameter now refers to, with EditFlag already replaced
            // by the flag CCommon.GetEditFlag maps from the source.
            return dest;
        }

        /// <summary>
        /// Maps a string flag to bool: an empty string gives false, and any other value goes to
        /// Convert.ToBoolean. That call accepts "True" or "False" in any letter case with
        /// surrounding white space, returns false for null and throws FormatException for any other
        /// text.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
            { return false; }
            else
            { return System.Convert.ToBoolean(strParam); }
        }
        //*******************************************************************************************

        /// <summary>
        /// New（リスト）の生成用メソッド
        /// </summary>
        /// <param name="SourceList"></param>
        /// <returns></returns>
        public static DataObjectV67.Device.Address.CAbbrCollection Convert(DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV67.Device.Address.CAbbrCollection destList = new DataObjectV67.Device.Address.CAbbrCollection();

            // Unlike CreateCollection, this has no send-mode filter: every source entry,
            // NotRegistered and Fax included, yields one entry in the same order.
            foreach (DataObjectV719.Device.Address.CAbbr sourceData in sourceList)
            {
                destList.Add(Convert(sourceData));
            }  // foreach終了

            return destList;
        }

        /// <summary>
        /// 指定されたデータをDataflasherFomartに変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV67.Device.Address.CAbbr Convert(DataObjectV719.Device.Address.CAbbr source)
        {
            // SetDefault(true) runs before the transfer, so any property the reflection copy does
            // not write keeps its default value.
            DataObjectV67.Device.Address.CAbbr dest = new DataObjectV67.Device.Address.CAbbr();
            dest.SetDefault(true); object obj = dest;

            // obj is an object-typed alias of dest so it can be passed by reference to Transfer;
            // the method returns dest, not obj.
            CTransferByReflection.Transfer(source,ref obj,CTransferByReflection.CopyMethod.FieldToProp);
            // Set after the transfer so the mapped flag replaces any EditFlag value the reflection
            // copy wrote.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
