/*
 * Converts authenticated-user records from the V40 data objects to V79, using the application
 * options to decide colour permissions. CreateCollection builds a new V79 list element by element.
 * MoveCollection overwrites Registered or Modified slots of an existing V79 list from the start
 * index on and returns how many it wrote. ConvertItem runs the user setting through
 * ConvertAuthUserSetting, copies non-biometric authentication data, rebuilds the counter lists,
 * fills the reference level and twenty reference groups, and maps the edit flag.
 * ConvertAuthUserSetting turns each V40 function switch into an "All", "BlackOnly" or "Off"
 * string.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV79.UserAuth
{
    /// <summary>
    /// CUser
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// CreateCollection
        /// </summary>
        /// <param name="sourceList">sourceList</param>
        /// <param name="oAppOption">oAppOption</param>
        /// <returns>Device.UserAuth.CUserInfoCollection</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // レターケース
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection();

            // コレクションの中身を順次繰り返し
            foreach (DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo source in sourceList)
            {
                // Every element is converted into a new V79 object with the same oAppOption. A
                // null source element adds a null entry, because ConvertItem returns null for it.
                destList.Add(CUser.ConvertItem(source, null, oAppOption));
            }

            // An empty source list gives an empty V79 list.
            return destList;
        }

        /// <summary>
        /// コレクション情報を添付された整理番号に因子して要素を抽出します。
        /// </summary>
        /// <param name="sourceList">ユニティ側コレクションの設定</param>
        /// <param name="destList">運営側コレクションの設定</param>
        /// <param name="intStartIndex">対象として検索する開始要素を表す添付された整理番号</param>
        /// <param name="oAppOption">アプリケーションオプション設定値を保存します。</param>
        /// <returns>移し替えた要素数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            //　初期化
            int[] intTargetIndex = null;
            // intTargetIndexLength counts the collected destination slots.
            // intTargetSoursIndexLength counts the slots already written and is the returned
            // result.
            int intTargetIndexLength = 0;
            int intTargetSoursIndexLength = 0;

            // 検索開始位置以前にある要素すべてが編集状態が変更なしと　検索開始位置以降で編集状態が変更無し削除、新規以外の要素で
            // 更新を行いません。
            if(intStartIndex < destList.Count)
            {
                // Slots before intStartIndex are never touched. The outer test needs at least one
                // slot from the start index onward.
                for(int i = intStartIndex;i <= destList.Count - 1;i++)
                {
                    // 編集状態
                    switch(destList[i].EditFlag)
                    {
                        // Only slots already flagged Registered or Modified are collected as
                        // targets, in ascending index order. The index array grows by one per
                        // match, starting from null. Example: destination flags Registered,
                        // Modified, other with start 0 collect indexes 0 and 1.
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // 検索対象の整理番号を保持する領域を拡大
                            Array.Resize(ref intTargetIndex, intTargetIndexLength + 1);

                            // 検索対象の整理番号を値の設定
                            intTargetIndex[intTargetIndexLength] = i;

                            // 要素数をカウントアップ
                            intTargetIndexLength = intTargetIndexLength + 1;

                            break;
                        default:
                            break;
                    }
                }

                // 条件が合致する要素がある場合は
                if(intTargetIndexLength > 0)
                {
                    // コレクションの中身を順次繰り返し
                    foreach(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo source in sourceList)
                    {
                        // Ends the walk as soon as every collected slot has received an element,
                        // so the count never exceeds the number of collected slots.
                        if(intTargetSoursIndexLength >= intTargetIndexLength)
                        {
                            break;
                        }

                        // 編集状態で処理を分岐
                        switch(source.EditFlag)
                        {
                            // Source elements marked Regist, Modify or Delete go in order into
                            // successive collected slots. Once every slot is filled, the
                            // remaining ones are not moved.
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // 候補が合致するユニティ側コレクション要素を移し替える
                                CUser.ConvertItem(source, destList[intTargetIndex[intTargetSoursIndexLength]], oAppOption);
                                // ConvertItem updates the slot object in place with the same
                                // oAppOption, so its return value is dropped, and the counter then
                                // points at the next target. Example: with targets 0 and 1, source
                                // flags other, Deleted, Modified write source 1 into slot 0 and
                                // source 2 into slot 1, giving 2.
                                intTargetSoursIndexLength = intTargetSoursIndexLength + 1;
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
            // Slots left over when the source runs out of eligible elements keep their previous
            // contents.
            return intTargetSoursIndexLength;
        }

        /// <summary>
        /// ConvertItem
        /// </summary>
        /// <param name="source">source</param>
        /// <param name="dest">dest</param>
        /// <param name="oAppOption">オプション情報</param>
        /// <returns>Device.UserAuth.CUserInfo</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (source == null)
            {
                // 置き換え前のデータ内容が無い場合はnullを返します
                return null;
            }

            // A dest handed in by MoveCollection is updated in place, so any field not assigned
            // below keeps its previous value.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo();
            }

            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting_dest = null;

            // 認証ユーザー設定値
            {
                var tmp = dest;

                // With a source setting, dest.AuthUserSetting becomes a new object built by
                // ConvertAuthUserSetting, because the ref local is null. Without one, dest keeps
                // its current setting.
                if (source.AuthUserSetting != null)
                {
                    tmp.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, ref ConvertAuthUserSetting_dest, oAppOption);

                }
            }

            // Authentication data is written into the UserAuthData object dest already holds, so
            // that object must exist when the method is not "BiometricAuth"; a null method also
            // counts as not biometric. For a biometric method, the card data is skipped too, not
            // only the auth fields. Card data goes from source.AuthUserSetting to
            // dest.AuthUserSetting, so both must be present here. A source without UserAuthData
            // leaves dest's data untouched.
            if (source.UserAuthData != null)
            {
                // 認証情報設定値
                DataObjectV79.Device.UserAuth.Parameter.CUserAuthData tmpUserAuthData = dest.UserAuthData;
                // 指静脈を登録したユーザの認証情報は移し替えない
                if (source.UserAuthData.DeviceAuthMethod != "BiometricAuth") {

                    // デバイス認証情報設定
                    tmpUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;

                    // 認証番号(ユーザーNO.)
                    tmpUserAuthData.AuthNo = source.UserAuthData.AuthNo;

                    // 認証データ長
                    tmpUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;

                    // 認証データ
                    tmpUserAuthData.AuthData = source.UserAuthData.AuthData;

                    // カード種類
                    tmpUserAuthData.CardType = source.UserAuthData.CardType;

                    // カード認証データを設定
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                }


            }


            // Without a source counter, dest.AuthCounter stays as it was. With one, a new counter
            // object replaces it, and its auth number and user type come from the counter itself,
            // not from the user setting.
            if(source.AuthCounter != null)
            {
                // カウント設定有
                // 認証ユーザーカウンタ
                dest.AuthCounter = new DataObjectV79.Device.UserAuth.Parameter.CAuthCounter();
                {
                    var tmp = dest.AuthCounter;

                    // 認証番号
                    tmp.AuthNo = source.AuthCounter.AuthNo;

                    // ユーザータイプ
                    tmp.UserType = source.AuthCounter.UserType;


                    // コレクション要素Index
                    int i = 0;

                    // 総合カウンタ情報
                    tmp.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    {
                        // Each counter list is rebuilt as a new collection from the matching
                        // source list, which must be non-null. An empty list gives icnt -1 and
                        // adds nothing, while Count 2 converts items 0 and 1.
                        int icnt = source.AuthCounter.TotalCounterList.Count - 1;
                        for(i = 0;i <= icnt;i++)
                        {
                            // A fresh null ref on each pass makes ConvertTypeCounter allocate a
                            // separate object for every element.
                            DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter_dest = null;

                            tmp.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref ConvertTypeCounter_dest));
                        }
                    }

                    // コピーカウンタ情報
                    tmp.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    {
                        int icnt = source.AuthCounter.CopyCounterList.Count - 1;
                        for(i = 0;i <= icnt;i++)
                        {
                            DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter_dest = null;

                            tmp.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref ConvertTypeCounter_dest));
                        }
                    }

                    // プリントカウンタ情報
                    tmp.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    {
                        int icnt = source.AuthCounter.PrintCounterList.Count - 1;
                        for(i = 0;i <= icnt;i++)
                        {
                            DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter_dest = null;

                            tmp.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref ConvertTypeCounter_dest));
                        }
                    }

                    // スキャン／ファクスカウンタ情報
                    tmp.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                    {
                        int icnt = source.AuthCounter.ScanFaxCounterList.Count - 1;
                        for(i = 0;i <= icnt;i++)
                        {
                            DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter_dest = null;

                            tmp.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref ConvertTypeCounter_dest));
                        }
                    }

                    // 総合用紙サイズカウンタ情報
                    tmp.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                    {
                        int icnt = source.AuthCounter.TotalSizeCounterList.Count - 1;
                        for(i = 0;i <= icnt;i++)
                        {
                            // Size counters are copied the same way through ConvertSizeCounter,
                            // one new object per element.
                            DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter_dest = null;

                            tmp.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref ConvertSizeCounter_dest));
                        }
                    }
                }
            }
            {
                // 参照権限レベル設定
                DataObjectV79.Device.UserAuth.Parameter.CUserReferLevelSetting tmpReferLevelSetting = dest.AuthUserSetting.ReferLicence.ReferLevelSetting;

                // This block and the next read source.AuthUserSetting and dest.AuthUserSetting
                // without a check, so both must be non-null by now. The reference level and its
                // switch are copied into the level object dest already has.
                tmpReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;

                tmpReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;
            }

            {
                // 参照グループ設定
                DataObjectV79.Device.UserAuth.Parameter.CUserReferGroupSetting tmpReferGroupSetting = dest.AuthUserSetting.ReferLicence.ReferGroupSetting;
                // Appends twenty groups whose numbers are the strings "1" to "20", and reads no
                // source data for them. Add appends, so any groups already in the list stay in
                // front of the new ones.
                for(int i = 1;i <= 20;i++)
                {
                    DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup tmpUserReferLicenceGroup = new DataObjectV79.Device.UserAuth.Parameter.CUserReferLicenceGroup();

                    tmpUserReferLicenceGroup.ReferGroupNo = i.ToString();

                    tmpReferGroupSetting.ReferGroupList.Add(tmpUserReferLicenceGroup);
                }
            }

            // The edit flag is mapped to the V79 enum by the shared CCommon helper, and the
            // counter-clear request is copied unchanged.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV79.Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// ConvertAuthUserSetting
        /// </summary>
        /// <param name="source">source</param>
        /// <param name="dest">dest</param>
        /// <param name="oAppOption">オプション情報</param>
        /// <returns>Device.UserAuth.Parameter.CAuthUserSetting</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // A null dest gets a new setting object. source must be non-null. dest's
            // FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit must
            // already exist, because values are written into them.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting();
            }

            {
                var tmp = dest;

                // 認証番号
                tmp.AuthNo = source.AuthNo;

                // ユーザータイプ
                tmp.UserType = source.UserType;

                // アドレス番号
                tmp.Address = source.Address;

                // ユーザー名
                tmp.UserName = source.UserName;

                // 上書き用パスワード
                tmp.OverWritePassword = source.OverWritePassword;

                // パスワード
                tmp.Password = source.Password;

                // 対象トラック種類
                tmp.TargetTrackType = source.TargetTrackType;

                // トラックID
                tmp.TrackID = source.TrackID;

                // トラック名
                tmp.TrackName = source.TrackName;

                // アイコン番号
                tmp.IconID = source.IconID;

                // SynchronizedTrack is derived from the track name just copied. A null or empty
                // name gives "Off"; any other name, even a single space, gives "On".
                if (string.IsNullOrEmpty(tmp.TrackName))
                { tmp.SynchronizedTrack = "Off"; }
                else { tmp.SynchronizedTrack = "On"; }

                {
                    // 機能使用制限
                    DataObjectV79.Device.UserAuth.Parameter.CFunctionLimit tmpFunctionLimit = tmp.FunctionLimit;

                    // プリント有効
                    tmpFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;

                    // スキャン有効
                    tmpFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;

                    // プリント送信有効
                    tmpFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;

                    // コピー有効
                    tmpFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;

                    // ファクス送信有効
                    tmpFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;

                    // コンピューターからのボックス操作有効
                    tmpFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

                    // 宛先手入力有効
                    tmpFunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;

                    // USBへのスキャン
                    tmpFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

                    // Each enabled switch among print, print send, scan, copy and fax send maps
                    // the same way. Disabled gives "Off"; enabled gives "All" when
                    // oAppOption.BulkFunctionConvertTrueIsColor is true, else "BlackOnly".
                    // Example: copy enabled with the option false yields EnableCopy2 "BlackOnly".
                    // oAppOption is read only for enabled switches, so it is dereferenced only
                    // when at least one of the five is on.
                    if (source.FunctionLimit.IsEnablePrint == true)
                    {
                        //リミット色カラー／モノクロ制限「カラー可」または、リミット色カラー／モノクロ制限「BW優先」が
                        //選択された場合でも、フルファンクションの選択肢が出ないケースがあるので、処理追加

                        if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                        {
                            //リミット色カラー／モノクロ制限「カラー可」
                            // プリント有効
                            tmpFunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            //リミット色カラー／モノクロ制限「BW優先」
                            // プリント（ブラック）有効
                            tmpFunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                        
                    }
                    else
                    {
                        // プリント無効
                        tmpFunctionLimit.EnablePrint2 = "Off";
                    }

                    if (source.FunctionLimit.IsEnablePrintSend == true)
                    {
                        //リミット色カラー／モノクロ制限「カラー可」または、リミット色カラー／モノクロ制限「BW優先」が
                        //選択された場合でも、フルファンクションの選択肢が出ないケースがあるので、処理追加

                        if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                        {
                            //リミット色カラー／モノクロ制限「カラー可」
                            // プリント送信有効
                            tmpFunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            //リミット色カラー／モノクロ制限「BW優先」
                            // プリント送信（ブラック）有効
                            tmpFunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }

                        
                    }
                    else
                    {
                        // プリント送信無効
                        tmpFunctionLimit.EnablePrintSend2 = "Off";
                    }

                    // Scan here follows the user's own scan switch and the option, unlike
                    // ConvertTrackSetting in CTrack, which derives scan from the colour-send flag.
                    if (source.FunctionLimit.IsEnableScan == true)
                    {
                        //リミット色カラー／モノクロ制限「カラー可」または、リミット色カラー／モノクロ制限「BW優先」が
                        //選択された場合でも、フルファンクションの選択肢が出ないケースがあるので、処理追加

                        if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                        {
                            //リミット色カラー／モノクロ制限「カラー可」
                            // スキャン有効
                            tmpFunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            //リミット色カラー／モノクロ制限「BW優先」
                            // スキャン（ブラック）有効
                            tmpFunctionLimit.EnableScan2 = "BlackOnly";
                        }

                        
                    }
                    else
                    {
                        // スキャン無効
                        tmpFunctionLimit.EnableScan2 = "Off";
                    }

                    // Copy ignores the colour and monochrome print flags copied below; only the
                    // copy switch and the option decide EnableCopy2.
                    if (source.FunctionLimit.IsEnableCopy == true)
                    {
                        //リミット色カラー／モノクロ制限「カラー可」または、リミット色カラー／モノクロ制限「BW優先」が
                        //選択された場合でも、フルファンクションの選択肢が出ないケースがあるので、処理追加

                        if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                        {
                            // リミット色カラー／モノクロ制限「カラー可」
                            // コピー有効
                            tmpFunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            // リミット色カラー／モノクロ制限「BW優先」
                            // コピー（ブラック）有効
                            tmpFunctionLimit.EnableCopy2 = "BlackOnly";
                        }

                        
                    }
                    else
                    {
                        // コピー無効
                        tmpFunctionLimit.EnableCopy2 = "Off";
                    }

                    // Fax send is the last mapped switch. Box operation, manual address input and
                    // scan to USB have no string counterpart and keep only their boolean copy
                    // above.
                    if (source.FunctionLimit.IsEnableFaxSend == true)
                    {
                        //リミット色カラー／モノクロ制限「カラー可」または、リミット色カラー／モノクロ制限「BW優先」が
                        //選択された場合でも、フルファンクションの選択肢が出ないケースがあるので、処理追加

                        if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                        {
                            //リミット色カラー／モノクロ制限「カラー可」
                            // ファクス送信有効
                            tmpFunctionLimit.EnableFaxSend2 = "All";
                        }
                        else
                        {
                            //リミット色カラー／モノクロ制限「BW優先」
                            // ファクス送信（ブラック）有効
                            tmpFunctionLimit.EnableFaxSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        // ファクス送信無効
                        tmpFunctionLimit.EnableFaxSend2 = "Off";
                    }
                }

                {
                    // 総合出力カウント制限
                    DataObjectV79.Device.UserAuth.Parameter.CTotalPrint tmpTotalPrint = tmp.TotalPrint;

                    // Count limits, colour send and box-number settings are copied field by field
                    // into dest's existing sub-objects, and no string value is derived from them
                    // here.
                    tmpTotalPrint.Limit = source.TotalPrint.Limit;
                    tmpTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                }

                {
                    // モノクロ出力カウント制限
                    DataObjectV79.Device.UserAuth.Parameter.CBwPrint tmpBwPrint = tmp.BwPrint;

                    tmpBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    tmpBwPrint.IsPrint = source.BwPrint.IsPrint;
                    tmpBwPrint.Limit = source.BwPrint.Limit;
                }

                {
                    // カラー出力カウント制限
                    DataObjectV79.Device.UserAuth.Parameter.CColorPrint tmpColorPrint = tmp.ColorPrint;

                    tmpColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    tmpColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    tmpColorPrint.Limit = source.ColorPrint.Limit;
                }

                {
                    // カラー転送
                    DataObjectV79.Device.UserAuth.Parameter.CColorSend tmpColorSend = tmp.ColorSend;

                    tmpColorSend.IsSend = source.ColorSend.IsSend;
                }

                {
                    // ボックス番号の送信制限機能使用
                    DataObjectV79.Device.UserAuth.Parameter.CUserBoxLimit tmpBoxNumberLimit = tmp.BoxNumberLimit;

                    tmpBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;

                    // ボックス番号（ボックスグループ番号）
                    tmpBoxNumberLimit.Limit = source.BoxNumberLimit.Limit;

                    // 送信制限機能ボックス番号制限
                    tmpBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;

                    // ボックス番号設定値
                    tmpBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                }
            }

            return dest;
        }

        /// <summary>
        /// ConvertTypeCounter
        /// </summary>
        /// <param name="source">source</param>
        /// <param name="dest">dest</param>
        /// <returns>Device.UserAuth.Parameter.CTypeCounter</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Makes one V79 type counter: a null dest becomes a new object, then counter type and
            // count are copied unchanged. source must be non-null.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();
            }

            {
                var tmp = dest;

                // カウント種類
                tmp.CounterType = source.CounterType;

                // カウント数
                tmp.Count = source.Count;
            }

            return dest;
        }

        /// <summary>
        /// ConvertSizeCounter
        /// </summary>
        /// <param name="source">source</param>
        /// <param name="dest">dest</param>
        /// <returns>Device.UserAuth.Parameter.CSizeCounter</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters work the same way: size code and count are copied into dest, which is
            // created when null.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();
            }

            {
                var tmp = dest;

                // 用紙サイズコード
                tmp.SizeCode = source.SizeCode;

                // カウント数
                tmp.Count = source.Count;
            }

            return dest;
        }
    }
}
