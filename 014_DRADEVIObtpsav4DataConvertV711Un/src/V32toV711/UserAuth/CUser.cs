/*
 * Converts v32 user authentication records into v711 users. CreateCollection builds a new
 * collection with one converted user per source entry, while MoveCollection writes source users
 * into existing destination slots flagged Modified. Both go through ConvertItem, which fills the
 * authentication setting through ConvertAuthUserSetting and the counters through
 * ConvertTypeCounter and ConvertSizeCounter. It also fills the user authentication data, the
 * reference level, twenty reference groups and the edit flag. The application option passed down
 * decides how enabled functions map to the v711 colour settings.
 */
using v2 = DRADEVIO.bt.psa.v2;
using v32 = DRADEVIO.bt.psa.v3.DataObjectV32;
using v711 = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V32toV711.UserAuth
{
    public class CUser
    {
        /// <summary>
        /// リストのコンバート
        /// </summary>
        /// <param name="sourceList">元リスト</param>
        /// <returns>先リスト</returns>
        public static v711.Device.UserAuth.CUserInfoCollection CreateCollection(v32.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // A null entry in the source list yields a null entry here, since ConvertItem returns
            // null for a null source; every other entry becomes a new user object.
            v711.Device.UserAuth.CUserInfoCollection destList = new v711.Device.UserAuth.CUserInfoCollection();

            foreach (v32.Device.UserAuth.CUserInfo source in sourceList)
            {
                destList.Add(ConvertItem(source, null, oAppOption));
            }

            return destList;
        }

        /// <summary>
        /// 指定されたリストを移動する
        /// </summary>
        /// <param name="sourceList">移動元</param>
        /// <param name="destList">移動先</param>
        /// <param name="intStartIndex">開始位置</param>
        public static int MoveCollection(v32.Device.UserAuth.CUserInfoCollection sourceList, ref v711.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // array holds the destination indices that may be overwritten and count how many there
            // are. lastImportIndex counts how many source users have been written and is the
            // return value.
            int[] array = null;
            int count = 0;
            int lastImportIndex = 0;
            // This is an alias of the caller's list. The method writes into its items but never
            // assigns a new list, so the ref parameter refers to the same collection afterwards.
            v711.Device.UserAuth.CUserInfoCollection copyDestList = destList;

            // 一定数以下なら終了
            if (intStartIndex > copyDestList.Count - 1)
            {
                return lastImportIndex;
            }

            // 編集対象のリストを取得
            for (int loop = intStartIndex; loop <= copyDestList.Count - 1; loop++)
            {
                switch (copyDestList[loop].EditFlag)
                {
                    case v711.Device.Common.CEnumDefine.EEditFlag.Modified:
                        // The index array grows by one element per hit. The old elements are
                        // copied into a new array one longer, with Min picking the old length,
                        // count, and the new index goes in the last position.
                        int[] tempArray = array;
                        array = new int[count + 1];
                        if (tempArray != null) System.Array.Copy(tempArray, array, System.Math.Min((count + 1), tempArray.Length));
                        array[count] = loop;
                        count++;
                        break;
                }
            }

            // 編集対象データが0件以下なら終了
            if (count > 0)
            {
                // Source users flagged Registered, Appended or Modified are paired with the
                // collected slots in order; other flags are skipped and use no slot. For example,
                // destination flags Registered, Modified, Modified, Deleted from index 0 give
                // slots 1 and 2. Source flags Modified, Deleted, Appended, Registered then write
                // source 0 to slot 1 and source 2 to slot 2, leave source 3 out, and the method
                // returns 2.
                foreach (v32.Device.UserAuth.CUserInfo source in sourceList)
                {
                    switch (source.EditFlag)
                    {
                        case v32.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case v32.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case v32.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // Once every collected slot is used, the remaining qualifying source
                            // entries are not written.
                            if (lastImportIndex >= count) break;
                            // The destination item is passed in, so ConvertItem updates it in
                            // place and the returned reference need not be stored.
                            ConvertItem(source, copyDestList[array[lastImportIndex]], oAppOption);
                            lastImportIndex++;
                            break;
                    }
                }
            }
            return lastImportIndex;
        }

        /// <summary>
        /// 1件のコンバート
        /// </summary>
        /// <param name="source">元</param>
        /// <param name="dest">先</param>
        /// <returns>先</returns>
        public static v711.Device.UserAuth.CUserInfo ConvertItem(v32.Device.UserAuth.CUserInfo source, v711.Device.UserAuth.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            //コンバート元がなければ処理をしない
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new v711.Device.UserAuth.CUserInfo();
            }

            // The local starts as null and is passed by ref, so ConvertAuthUserSetting builds a
            // new setting object that replaces the destination's. When the source has no setting,
            // the destination keeps the one it had.
            v711.Device.UserAuth.Parameter.CAuthUserSetting authUserSetting = null;
            if (source.AuthUserSetting != null)
            {
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref authUserSetting, oAppOption);
            }

            if (source.UserAuthData != null)
            {
                // Authentication data is written into the destination's existing object, and the
                // card data is taken from the source's authentication setting.
                v711.Device.UserAuth.Parameter.CUserAuthData oriAuthUserData = dest.UserAuthData;
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth") // BiometricAuth認証をインポートされるとValidateパスにならない対応 対象理由　対象machineSpec(C759i)はBiometricAuthに対応していない為
                {
                    oriAuthUserData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
                    oriAuthUserData.AuthNo = source.UserAuthData.AuthNo;
                    oriAuthUserData.AuthDataSize = source.UserAuthData.AuthDataSize;
                    oriAuthUserData.AuthData = source.UserAuthData.AuthData;
                    oriAuthUserData.CardType = source.UserAuthData.CardType;
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }
            }

            if (source.AuthCounter != null)
            {
                // The counter part is a new object, and each of the five counter lists below is a
                // new collection, so counters already on the destination are discarded.
                dest.AuthCounter = new v711.Device.UserAuth.Parameter.CAuthCounter();
                v711.Device.UserAuth.Parameter.CAuthCounter oriAuthCounter = dest.AuthCounter;
                oriAuthCounter.AuthNo = source.AuthCounter.AuthNo;
                oriAuthCounter.UserType = source.AuthCounter.UserType;
                int loopCount = 0;

                // TotalCounterList
                oriAuthCounter.TotalCounterList = new v711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (loopCount = 0; loopCount <= source.AuthCounter.TotalCounterList.Count - 1; loopCount++)
                {
                    // A null ref local makes ConvertTypeCounter create a new counter for each
                    // entry.
                    v711.Device.UserAuth.Parameter.CTypeCounter setCounter = null;
                    oriAuthCounter.TotalCounterList.Add(
                        ConvertTypeCounter(source.AuthCounter.TotalCounterList[loopCount], ref setCounter));
                }

                // CopyCounterList
                oriAuthCounter.CopyCounterList = new v711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (loopCount = 0; loopCount <= source.AuthCounter.CopyCounterList.Count - 1; loopCount++)
                {
                    v711.Device.UserAuth.Parameter.CTypeCounter setCounter = null;
                    oriAuthCounter.CopyCounterList.Add(
                        ConvertTypeCounter(source.AuthCounter.CopyCounterList[loopCount], ref setCounter));
                }

                // PrintCounterList
                oriAuthCounter.PrintCounterList = new v711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (loopCount = 0; loopCount <= source.AuthCounter.PrintCounterList.Count - 1; loopCount++)
                {
                    v711.Device.UserAuth.Parameter.CTypeCounter setCounter = null;
                    oriAuthCounter.PrintCounterList.Add(
                        ConvertTypeCounter(source.AuthCounter.PrintCounterList[loopCount], ref setCounter));
                }

                // ScanFaxCounterList
                oriAuthCounter.ScanFaxCounterList = new v711.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (loopCount = 0; loopCount <= source.AuthCounter.ScanFaxCounterList.Count - 1; loopCount++)
                {
                    v711.Device.UserAuth.Parameter.CTypeCounter setCounter = null;
                    oriAuthCounter.ScanFaxCounterList.Add(
                        ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[loopCount], ref setCounter));
                }

                // TotalSizeCounterList
                oriAuthCounter.TotalSizeCounterList = new v711.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (loopCount = 0; loopCount <= source.AuthCounter.TotalSizeCounterList.Count - 1; loopCount++)
                {
                    // Size counters follow the same pattern through ConvertSizeCounter, carrying a
                    // size code instead of a counter type.
                    v711.Device.UserAuth.Parameter.CSizeCounter setCounter = null;
                    oriAuthCounter.TotalSizeCounterList.Add(
                        ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[loopCount], ref setCounter));
                }
            }
            //参照レベル
            v711.Device.UserAuth.Parameter.CUserReferLevelSetting ReferLevelSetting =  dest.AuthUserSetting.ReferLicence.ReferLevelSetting;
            ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
            ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

            //グループ20個初期化
            v711.Device.UserAuth.Parameter.CUserReferGroupSetting ReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
            // Appends twenty groups numbered "1" to "20" as text, with nothing else set. No group
            // data is read from the source, and groups already in the list stay.
            for (int i = 1; i <= 20; i++)
            {
                v711.Device.UserAuth.Parameter.CUserReferLicenceGroup ReferLicenceGroup = new v711.Device.UserAuth.Parameter.CUserReferLicenceGroup();
                ReferLicenceGroup.ReferGroupNo = i.ToString();
                ReferGroupSetting.ReferGroupList.Add(ReferLicenceGroup);
            }

            // The edit flag goes through GetEditFlag, so a v32 flag other than the four known ones
            // arrives as Modified.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }
        /// <summary>
        /// Copies a v32 authentication setting onto a given or new v711 one. It also derives the
        /// v711 text values for track sync and for the colour mode of each function.
        /// </summary>
        public static v711.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(v32.Device.UserAuth.Parameter.CAuthUserSetting source,
                                                                                           ref v711.Device.UserAuth.Parameter.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (dest == null)
            {
                dest = new v711.Device.UserAuth.Parameter.CAuthUserSetting();
            }
            v711.Device.UserAuth.Parameter.CAuthUserSetting oriAuthUserSetting = dest;

            oriAuthUserSetting.AuthNo = source.AuthNo;
            oriAuthUserSetting.UserType = source.UserType;
            oriAuthUserSetting.Address = source.Address;
            oriAuthUserSetting.UserName = source.UserName;
            oriAuthUserSetting.OverWritePassword = source.OverWritePassword;
            oriAuthUserSetting.Password = source.Password;
            oriAuthUserSetting.TargetTrackType = source.TargetTrackType;

            oriAuthUserSetting.TrackID = source.TrackID;

            oriAuthUserSetting.TrackName = source.TrackName;

            // SynchronizedTrack is "On" exactly when the copied track name is non-null and
            // non-empty, and "Off" otherwise.
            if (!string.IsNullOrEmpty(oriAuthUserSetting.TrackName)) oriAuthUserSetting.SynchronizedTrack = "On"; else oriAuthUserSetting.SynchronizedTrack = "Off";

            // 利用可能機能
            v711.Device.UserAuth.Parameter.CFunctionLimit oriFunctionLimit = oriAuthUserSetting.FunctionLimit;
            oriFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            oriFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            oriFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            oriFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            oriFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            oriFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
            oriFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

            // Print, print send and copy map the same way. Off in the source gives "Off", and on
            // with BulkFunctionConvertTrueIsColor gives "All". On without that option gives
            // "BlackOnly" only when the source allows black and white printing; otherwise the
            // destination value is left as it was. For example, print enabled, option false and
            // BwPrint.IsPrint false keeps whatever EnablePrint2 held.
            if (source.FunctionLimit.IsEnablePrint)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oriFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    // This check reads the source's black and white print flag, not the
                    // destination's, which is only copied further down.
                    if (source.BwPrint.IsPrint)
                    {
                        oriFunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                }
            }
            else
            {
                oriFunctionLimit.EnablePrint2 = "Off";
            }

            if (source.FunctionLimit.IsEnablePrintSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oriFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    if (source.BwPrint.IsPrint)
                    {
                        oriFunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }

                }
            }
            else
            {
                oriFunctionLimit.EnablePrintSend2 = "Off";
            }

            // Scan and fax send differ from the print cases: when enabled without the colour
            // option they become "BlackOnly" whatever the black and white print flag says.
            if (source.FunctionLimit.IsEnableScan)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oriFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    oriFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                oriFunctionLimit.EnableScan2 = "Off";
            }

            if (source.FunctionLimit.IsEnableCopy)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oriFunctionLimit.EnableCopy2 = "All";
                }
                else
                {
                    if (source.BwPrint.IsPrint)
                    {
                        oriFunctionLimit.EnableCopy2 = "BlackOnly";
                    }
                }
            }
            else
            {
                oriFunctionLimit.EnableCopy2 = "Off";
            }

            if (source.FunctionLimit.IsEnableFaxSend)
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    oriFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    oriFunctionLimit.EnableFaxSend2 = "BlackOnly";

                }
            }
            else
            {
                oriFunctionLimit.EnableFaxSend2 = "Off";
            }


            // ページ上限
            v711.Device.UserAuth.Parameter.CTotalPrint oriTotalPrint = oriAuthUserSetting.TotalPrint;
            oriTotalPrint.Limit = source.TotalPrint.Limit;
            oriTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            // 単色印刷許可
            v711.Device.UserAuth.Parameter.CBwPrint oriBwPrint = oriAuthUserSetting.BwPrint;
            oriBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            oriBwPrint.IsPrint = source.BwPrint.IsPrint;
            oriBwPrint.Limit = source.BwPrint.Limit;

            // フルカラー印刷許可
            v711.Device.UserAuth.Parameter.CColorPrint oriColorPrint = oriAuthUserSetting.ColorPrint;
            oriColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            oriColorPrint.IsPrint = source.ColorPrint.IsPrint;
            oriColorPrint.Limit = source.ColorPrint.Limit;

            // フルカラー送信許可
            oriAuthUserSetting.ColorSend.IsSend = source.ColorSend.IsSend;

            // BOX最大数

            v711.Device.UserAuth.Parameter.CUserBoxLimit oriBoxNumberLimit = oriAuthUserSetting.BoxNumberLimit;
            // Both the boolean pair IsLimitOn/Limit and the pair LimitOn/LimitValue of the box
            // limit are copied unchanged.
            oriBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            oriBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            oriBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            oriBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
            return dest;
        }

        /// <summary>
        /// Creates the counter when the ref argument is null, copies its type and count, and
        /// returns the same object that the ref now holds.
        /// </summary>
        public static v711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v32.Device.UserAuth.Parameter.CTypeCounter source,
                                                                                   ref v711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new v711.Device.UserAuth.Parameter.CTypeCounter();
            }
            v711.Device.UserAuth.Parameter.CTypeCounter oriCounter = dest;

            oriCounter.CounterType = source.CounterType;
            oriCounter.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Works like ConvertTypeCounter for size counters, copying the size code and the count.
        /// </summary>
        public static v711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v32.Device.UserAuth.Parameter.CSizeCounter source,
                                                                                   ref v711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new v711.Device.UserAuth.Parameter.CSizeCounter();
            }
            v711.Device.UserAuth.Parameter.CSizeCounter oriCounter = dest;

            oriCounter.SizeCode = source.SizeCode;
            oriCounter.Count = source.Count;
            return dest;
        }

    }
}
