/*
 * Converts authenticated user records from the V32 object model into the V727 one.
 * CreateCollection builds a new list with one converted user per source user, while MoveCollection
 * writes source users over destination users already marked modified or deleted. Both go through
 * ConvertItem, which copies the authentication setting through ConvertAuthUserSetting, then the
 * card data, the counters and the refer level, and finally maps the edit flag with
 * CCommon.GetEditFlag. The CAppOption passed in decides how enabled functions map to the colour
 * modes of the V727 function limits.
 */
using System;
using System.Linq;
using SrcUserAuth = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth;
using SrcParameter = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter;
using SrcCommon = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V32toV727.UserAuth
{
    /// <summary>
    /// ユーザーデータ変換クラス
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// ユーザーデータ変換メソッド
        /// </summary>
        /// <param name="sourceList">変換元データ</param>
        /// <param name="oAppOption">オプション</param>
        /// <returns>変換後データ</returns>
        public static CUserInfoCollection CreateCollection(SrcUserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // The result is always a fresh collection in source order; ConvertItem returns null
            // for a null source entry, so such an entry adds null to the list.
            CUserInfoCollection destList = new CUserInfoCollection();
            foreach (SrcUserAuth.CUserInfo source in sourceList)
            {
                destList.Add(ConvertItem(source, null, oAppOption));
            }
            return destList;
        }
        /// <summary>
        /// ユーザーデータ変換メソッド
        /// </summary>
        /// <param name="sourceList">変換元データ</param>
        /// <param name="destList">変換後データ</param>
        /// <param name="intStartIndex">変換開始Index</param>
        /// <param name="oAppOption">オプション</param>
        /// <returns>変換後データ</returns>
        public static int MoveCollection(SrcUserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // intIndexs holds the positions of destination users that may be overwritten and
            // intIndex counts them; intImageListIndex counts the source users written so far and
            // is the return value.
            int[] intIndexs = null;
            int intIndex = 0;
            int intImageListIndex = 0;

            CUserInfoCollection data = destList;
            //Indexが認識変更以外の要素のIndexリストを作成               
            if (intStartIndex <= data.Count - 1)
            {
                // Only positions from intStartIndex to the end are scanned; when intStartIndex is
                // past the end nothing is collected, and the method returns 0 without reading
                // sourceList.
                for (int i = intStartIndex; i <= data.Count - 1; i++)
                {
                    CEnumDefine.EEditFlag objEditFlag = data[i].EditFlag;
                    if (objEditFlag == CEnumDefine.EEditFlag.Modified || objEditFlag == CEnumDefine.EEditFlag.Deleted)
                    {
                        // The array grows by one for each hit: a new array one longer is made, the
                        // old entries are copied over and the position is stored last, so the
                        // positions stay in ascending order.
                        int[] intIndexss = intIndexs;
                        intIndexs = new int[intIndex + 1];
                        if (intIndexss != null) Array.Copy(intIndexss, intIndexs, Math.Min(intIndex + 1, intIndexss.Length));
                        intIndexs[intIndex] = i;
                        intIndex++;
                    }
                }
            }
            // Example: dest flags Registered, Modified, Deleted, Modified with intStartIndex 1
            // give positions 1, 2, 3. Source flags Appended, Modified, Registered then write
            // source 0 over dest 1 and source 2 over dest 2, and the method returns 2, leaving
            // dest 3 as it was.
            if (intIndex > 0)
            {
                // Source items flagged Unchanged, New or Refer are written over the collected
                // destination items one by one, in order, until the collected positions run out.
                foreach (SrcUserAuth.CUserInfo UIItem in sourceList)
                {
                    if (intImageListIndex >= intIndex) break;
                    SrcCommon.CEnumDefine.EEditFlag objEditFlag = UIItem.EditFlag;
                    // Only source users flagged Registered or Appended are taken; users with any
                    // other flag are skipped without using up a destination position.
                    if (objEditFlag == SrcCommon.CEnumDefine.EEditFlag.Registered || objEditFlag == SrcCommon.CEnumDefine.EEditFlag.Appended || objEditFlag == SrcCommon.CEnumDefine.EEditFlag.Registered)
                    {
                        // The destination user is updated in place and its edit flag becomes the
                        // mapped source flag, so an Appended source leaves it Appended and a
                        // Registered one leaves it Unchanged.
                        ConvertItem(UIItem, (data)[intIndexs[intImageListIndex]], oAppOption);
                        intImageListIndex++;
                    }
                }
            }
            return intImageListIndex;
        }
        /// <summary>
        /// ユーザーデータ変換メソッド
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換後データ</param>
        /// <param name="oAppOption">オプション</param>
        /// <returns>変換後データ</returns>
        public static CUserInfo ConvertItem(SrcUserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            // A null source gives null and leaves dest untouched; otherwise the returned object is
            // dest, or a new user when dest is null.
            if (source == null) return null;

            if (dest == null)
                dest = new CUserInfo();

            // Passing a null local makes ConvertAuthUserSetting create a new setting, so a
            // non-null source setting replaces dest's setting object instead of updating it; when
            // the source has none, dest keeps its own.
            CAuthUserSetting objAuthUserSetting = null;

            if (source.AuthUserSetting != null)
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref objAuthUserSetting, oAppOption);

            if (source.UserAuthData != null)
            {
                var objCUserAuthData = dest.UserAuthData;
                // For the BiometricAuth method nothing in this block is copied, so dest keeps its
                // earlier method, auth number, data, size, card type and card auth data. Any other
                // method copies all of them, including the card auth data of the authentication
                // setting.
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth")
                {
                    objCUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    objCUserAuthData.AuthNo = source.UserAuthData.AuthNo;
                    objCUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    objCUserAuthData.AuthData = source.UserAuthData.AuthData;
                    objCUserAuthData.CardType = source.UserAuthData.CardType;
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            if (source.AuthCounter != null)
            {
                int i;
                // The counter object and all five of its lists are replaced with new ones, so
                // counts already in dest are dropped and each list gets one converted entry per
                // source entry, in order. When the source has no counter, dest's counter is left
                // as it was.
                dest.AuthCounter = new CAuthCounter();
                var objAuthCounter = dest.AuthCounter;
                objAuthCounter.AuthNo = source.AuthCounter.AuthNo;
                objAuthCounter.UserType = source.AuthCounter.UserType;

                // 合計
                objAuthCounter.TotalCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                {
                    // A fresh null local for each entry makes ConvertTypeCounter allocate a new
                    // counter each time, and the same is done for the size counters below.
                    CTypeCounter dst = null;
                    objAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref dst));
                }

                // コピー枚数(カラー/白黒)
                objAuthCounter.CopyCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                {
                    CTypeCounter dst = null;
                    objAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref dst));
                }

                // プリント枚数(カラー/白黒)
                objAuthCounter.PrintCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                {
                    CTypeCounter dst = null;
                    objAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref dst));
                }

                // 送信枚数(カラー/白黒)
                objAuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    CTypeCounter dst = null;
                    objAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref dst));
                }

                // 総紙次元
                objAuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    CSizeCounter dst = null;
                    objAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref dst));
                }
            }

            // ロールグループの設定
            CUserReferLevelSetting referLevel = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            // Both refer level values are written into the setting objects dest already holds.
            referLevel.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            referLevel.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            CUserReferGroupSetting referGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Twenty groups numbered "1" to "20" are appended to the group list. Only the numbers
            // are set, no group data comes from the source, and any groups already in the list
            // stay ahead of them.
            for (int i = 1; i <= 20; i++)
            {
                CUserReferLicenceGroup userReferLicenceGroup = new CUserReferLicenceGroup();
                userReferLicenceGroup.ReferGroupNo = i.ToString();
                referGroupSetting.ReferGroupList.Add(userReferLicenceGroup);
            }

            // The edit flag is mapped only after all content has been copied;
            // IsExecuteCounterClear is copied as is.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }
        /// <summary>
        /// 認証ユーザーデータ変換メソッド
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換後データ</param>
        /// <param name="oAppOption">オプション</param>
        /// <returns>変換後データ</returns>
        public static CAuthUserSetting ConvertAuthUserSetting(SrcParameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            // Creates dest when null; otherwise its own fields and the FunctionLimit, TotalPrint,
            // BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects it holds are overwritten
            // in place.
            if (dest == null)
                dest = new CAuthUserSetting();

            var objAuthUserSetting = dest;
            objAuthUserSetting.AuthNo = source.AuthNo;
            objAuthUserSetting.UserType = source.UserType;
            objAuthUserSetting.Address = source.Address;
            objAuthUserSetting.UserName = source.UserName;
            objAuthUserSetting.OverWritePassword = source.OverWritePassword;
            objAuthUserSetting.Password = source.Password;
            objAuthUserSetting.TargetTrackType = source.TargetTrackType;
            objAuthUserSetting.TrackID = source.TrackID;
            objAuthUserSetting.TrackName = source.TrackName;

            // SynchronizedTrack is derived from the track name just copied: any non-empty name
            // gives On, and a null or empty name gives Off.
            if (!string.IsNullOrEmpty(objAuthUserSetting.TrackName))
            {
                objAuthUserSetting.SynchronizedTrack = "On";
            }
            else
            {
                objAuthUserSetting.SynchronizedTrack = "Off";
            }
            //機能制限設定
            var objFunctionLimit = objAuthUserSetting.FunctionLimit;
            objFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            objFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            objFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            objFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            objFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            objFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            objFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

            #region カスタムファンクションのユーザー機能許可設定変換処理

            // Print, print send and copy follow one rule. A disabled function gives Off, and an
            // enabled one with BulkFunctionConvertTrueIsColor gives All. An enabled one without
            // that option gives BlackOnly when the source black and white print flag is set;
            // otherwise the mode keeps whatever value dest held. For example, copy enabled, the
            // option off and BwPrint.IsPrint false leave EnableCopy2 unchanged. oAppOption is read
            // only when a function is enabled.
            if (source.FunctionLimit.IsEnablePrint)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    objFunctionLimit.EnablePrint2 = "All";
                }
                else if (source.BwPrint.IsPrint)
                {
                    objFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                objFunctionLimit.EnablePrint2 = "Off";
            }

            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    objFunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.BwPrint.IsPrint)
                {
                    objFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                objFunctionLimit.EnablePrintSend2 = "Off";
            }

            // Scan and fax send do not look at BwPrint: when enabled without the option they
            // always become BlackOnly.
            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    objFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    objFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                objFunctionLimit.EnableScan2 = "Off";
            }

            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    objFunctionLimit.EnableCopy2 = "All";
                }
                else if (source.BwPrint.IsPrint)
                {
                    objFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                objFunctionLimit.EnableCopy2 = "Off";
            }

            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    objFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    objFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                objFunctionLimit.EnableFaxSend2 = "Off";
            }
            #endregion

            //累積プリント制限
            var objTotalPrint = objAuthUserSetting.TotalPrint;
            objTotalPrint.Limit = source.TotalPrint.Limit;
            objTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            //白黒プリント
            var objBwPrint = objAuthUserSetting.BwPrint;
            objBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            objBwPrint.IsPrint = source.BwPrint.IsPrint;
            objBwPrint.Limit = source.BwPrint.Limit;
            //カラープリント
            var objColorPrint = objAuthUserSetting.ColorPrint;
            objColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            objColorPrint.IsPrint = source.ColorPrint.IsPrint;
            objColorPrint.Limit = source.ColorPrint.Limit;

            objAuthUserSetting.ColorSend.IsSend = source.ColorSend.IsSend;

            //ボックス制限
            var userBoxLimit = objAuthUserSetting.BoxNumberLimit;
            userBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            userBoxLimit.Limit = source.BoxNumberLimit.Limit;
            userBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            userBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            return dest;
        }
        /// <summary>
        /// 台数カウンタデータ変換メソッド
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static CTypeCounter ConvertTypeCounter(SrcParameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // Only the counter type and the count are copied into dest, which is created when
            // null, and the same object is returned.
            if (dest == null)
                dest = new CTypeCounter();

            var objCTypeCounter = dest;
            objCTypeCounter.CounterType = source.CounterType;
            objCTypeCounter.Count = source.Count;

            return dest;
        }
        /// <summary>
        /// 用紙サイズカウンタデータ変換メソッド
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static CSizeCounter ConvertSizeCounter(SrcParameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // Size counters follow the same pattern: the size code and count are copied into dest,
            // which is created when null.
            if (dest == null)
                dest = new CSizeCounter();

            var objCSizeCounter = dest;
            objCSizeCounter.SizeCode = source.SizeCode;
            objCSizeCounter.Count = source.Count;
            return dest;
        }
    }
}
