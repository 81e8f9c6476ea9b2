/*
 * Converts V79 abbreviated-destination entries into V60 entries. CreateCollection builds a new
 * list of converted entries and drops entries whose send mode IsEnableSendMode rejects.
 * MoveCollection writes into an existing V60 list instead. It reuses, in index order, the slots
 * from intStartIndex onward whose edit flag is Deleted or Modified, fills them with qualifying
 * sources and returns how many it wrote. Both go through ConvertItem, which maps fields explicitly
 * and overwrites a passed-in object in place. The two Convert overloads take a reflection-based
 * copy instead and apply no send-mode filter.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV60.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Logger;
using System;

using CFtpServerMode = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CFtpServerMode;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV60.Address
{
    /// <summary>
    /// Holds no state; every member is static, so calls can be made in any order.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 簡易宛先情報リストを作成
        /// </summary>
        /// <param name="sourceList">簡易宛先リスト</param>
        /// <returns>作成された簡易宛先リスト</returns>
        public static DataObjectV60.Device.Address.CAbbrCollection CreateCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // An empty sourceList yields an empty list; a null sourceList makes the foreach throw
            // NullReferenceException.
            DataObjectV60.Device.Address.CAbbrCollection destList = new DataObjectV60.Device.Address.CAbbrCollection();
            //----------------------------------------
            // 簡易宛先情報一覧では送信モードが存在しないものは取得しない
            // 既存の簡易宛先情報を返却せず、新しく生成した簡易宛先情報をリストに追加しているため、
            // 送信モードが存在しないものは取得しないようにします
            //----------------------------------------
            foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on every pass so that ConvertItem allocates a separate object for
                // each entry, rather than overwriting the previous one.
                DataObjectV60.Device.Address.CAbbr dest = null;

                if (IsEnableSendMode(source))
                {
                    // ConvertItem returns the object it stored in dest, so the newly created entry
                    // is what gets added.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return (destList);
        }

        /// <summary>
        /// 簡易宛先情報Listを複写
        /// </summary>
        /// <param name="sourceList">M2CのList</param>
        /// <param name="destList">POPのList</param>
        /// <param name="intStartIndex">複写先のList配列の位置</param>
        public static int MoveCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList, ref DataObjectV60.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // 更新先配列の位置(差分地点までの配列位置)
            int[] ArrayIndex = null;
            // Number of reusable destination slots found; it is also the used length of
            // ArrayIndex.
            int intArrayIndexCount = 0;
            // Number of destination slots written so far; this becomes the return value.
            int intAbbrListCount = 0;

            // Both names refer to the same collection; destList itself is never reassigned, so
            // every change lands in the caller's list through the entry objects.
            DataObjectV60.Device.Address.CAbbrCollection CopyListDest = destList;

            // 更新先配列の位置を取得
            if (intStartIndex <= CopyListDest.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    DataObjectV60.Device.Common.CEnumDefine.EEditFlag eEditFlag = CopyListDest[i].EditFlag;

                    // Only Deleted or Modified slots may be overwritten; slots with any other flag
                    // are left untouched.
                    if ((eEditFlag == DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted) || (eEditFlag == DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified))
                    {
                        // Grows the array by one for each hit and copies the earlier indices over.
                        // The Math.Min bound always equals _tmp.Length here. Example: after hits
                        // at 3 and 7, ArrayIndex is {3, 7} and the count is 2.
                        int[] _tmp = ArrayIndex;
                        ArrayIndex = new int[intArrayIndexCount + 1];
                        if (_tmp != null)
                        {
                            Array.Copy(_tmp, ArrayIndex, Math.Min(intArrayIndexCount + 1, _tmp.Length));
                        }
                        ArrayIndex[intArrayIndexCount] = i;
                        intArrayIndexCount++;
                    }
                }
                //0件以上か確認
                if (intArrayIndexCount > 0)
                {
                    foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
                    {
                        DataObjectV79.Device.Common.CEnumDefine.EEditFlag eEditFlag = source.EditFlag;
                        // Only sources flagged Registered, Modified or Appended can fill a slot;
                        // for example, a source flagged Deleted is skipped.
                        if ((eEditFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered) ||
                            (eEditFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified) ||
                            (eEditFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended))
                        {
                            // Uses the same send-mode filter as CreateCollection. Example: with
                            // slots {3, 7} and sources A (Registered), B (Deleted), C (Appended)
                            // and D (Modified), all with valid send modes, A goes to 3, C goes to
                            // 7, D is dropped, and 2 is returned.
                            if (IsEnableSendMode(source) && (intAbbrListCount < intArrayIndexCount))
                            {
                                // Each accepted source takes the next free slot in order, so if
                                // more sources qualify than there are reusable slots, the sources
                                // left over once the slots are used up are not copied.
                                DataObjectV60.Device.Address.CAbbr tempDest = CopyListDest[ArrayIndex[intAbbrListCount]];
                                // tempDest is non-null, so ConvertItem overwrites the existing
                                // slot object in place. Fields that ConvertItem does not assign
                                // keep the values the slot already held.
                                ConvertItem(source, ref tempDest);
                                intAbbrListCount++;
                            }
                        }
                    }
                }
            }
            // Always between 0 and the number of reusable slots found.
            return (intAbbrListCount);
        }

        /// <summary>
        /// 送信モードが存在するかチェックします
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DataObjectV79.Device.Address.CAbbr source)
        {
            DataObjectV79.Device.Common.CEnumDefine.SendModeType send = source.WhatIsMySendMode();
            // Defaults to accepting the entry; only a send mode of None or NotRegistered turns it
            // down.
            bool bResult = true;

            if ((send == DataObjectV79.Device.Common.CEnumDefine.SendModeType.None) ||
                (send == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered) ||
                (send == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered))
            {
                bResult = false;
            }

            return bResult;
        }

        /// <summary>
        /// 簡易宛先情報を変換
        /// </summary>
        /// <param name="source">簡易宛先情報</param>
        /// <param name="dest">簡易宛先情報</param>
        /// <returns>変換された簡易宛先情報</returns>
        public static DataObjectV60.Device.Address.CAbbr ConvertItem(DataObjectV79.Device.Address.CAbbr source, ref DataObjectV60.Device.Address.CAbbr dest)
        {
            // With a null dest, a fresh object is created and returned through the ref parameter.
            // A non-null dest is reused, and its unassigned members keep their old values.
            if (dest == null)
            {
                dest = new DataObjectV60.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;//取得判定でエラーがあるようであれば、配列の位置とみなして下さい
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
			dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // BHC_Utility仕様変更 参照認証の項目追加
            dest.ReferLicence = new DataObjectV60.Device.Address.Parameter.CReferLicence();
            // ReferLicence is replaced by a new object: the usage mode is fixed to "Level" and the
            // group number to "0", and only the permitted level comes from the source.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            // ------------------------------

            //SendConfiguration
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            //NotificationMode
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //EmailInfo
            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            //送信先情報モード
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            //AddressInfo
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            //EmailInfo
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //FtpServerMode
            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            // Credentials are copied as the same string values, with no transformation.
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            //SmbMode
            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            //BoxMode
            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            //FaxMode
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //IfaxMode
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            //SipFaxMode
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //IPAddressFaxMode
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            //WebDav
            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //FaxConfigyration
            //NetworkFaxMode
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            //FaxCommonMode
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

            //FaxSendMode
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

            //IfaxMode
            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // The source holds each resolution flag as a string; ChengeBoolean maps "" to false
            // and parses any other value.
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            DataObjectV60.Device.Address.Parameter.CPaperCapability paperCapability = dest.FaxConfiguration.IfaxMode.Capability.PaperCapability;
            paperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The V79 and V60 edit-flag enums are distinct types, so the value is mapped through
            // CCommon rather than assigned directly. This is the last assignment, so the returned
            // entry carries the mapped flag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // This is the same object now held in dest, so callers may use either the return value
            // or the ref argument.
            return dest;
        }

        /// <summary>
        /// ReferenceなパラメータをBooleanに変換して返します
        /// </summary>
        /// <param name="strParam">変換パラメータ</param>
        /// <returns>Bool変換後のパラメータ</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false without calling Convert.ToBoolean.
            // Convert.ToBoolean(string) also returns false for null.
            if (strParam == "")
            {
                return false;
            }

            // Accepts "True" or "False" in any letter case, with surrounding whitespace allowed.
            // Any other text, such as "1" or "yes", throws FormatException.
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 簡易宛先情報を変換
        /// </summary>
        /// <param name="sourceList">M2Cの簡易宛先Collection</param>
        /// <returns>POPの簡易宛先Collection</returns>
        public static DataObjectV60.Device.Address.CAbbrCollection Convert(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this applies no send-mode filter: every source entry is
            // converted, in order.
            DataObjectV60.Device.Address.CAbbrCollection destCollection = new DataObjectV60.Device.Address.CAbbrCollection();

            foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                destCollection.Add(Convert(source));
            }

            return destCollection;
        }

        /// <summary>
        /// 簡易宛先情報を変換
        /// </summary>
        /// <param name="source">M2Cの簡易宛先</param>
        /// <returns>POPの簡易宛先</returns>
        public static DataObjectV60.Device.Address.CAbbr Convert(DataObjectV79.Device.Address.CAbbr source)
        {
            //コピー先をインスタンス化
            DataObjectV60.Device.Address.CAbbr dest = new DataObjectV60.Device.Address.CAbbr();
            
            //取得判定用に簡易宛先Noを-1で初期化
            dest.SetDefault(true);

            //簡易宛先を変換
            object test = dest;
            // Members are copied by reflection from source fields to dest properties. The returned
            // value is dest, so only changes made to that object are kept. EditFlag is set
            // explicitly afterwards and so overrides whatever the transfer wrote there.
            CTransferByReflection.Transfer(source, ref test, CTransferByReflection.CopyMethod.FieldToProp);

            //編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
