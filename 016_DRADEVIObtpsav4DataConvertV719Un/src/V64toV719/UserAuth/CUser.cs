// Written from the V64toV77 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V64toV719.UserAuth
{
    using V64Common = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common;
    using V64UserAuth = DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth;
    using V64Parameter = DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter;
    using V719Common = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

/// <summary>
/// CUserのコンバータークラス
/// </summary>
/// <remarks></remarks>
public class CUser
{

    /// <summary>
    /// CUserInfoCollectionが保持する全てのCUserInfo情報を、全く新しいCUserInfoCollectionオブジェクトに
    /// 変換する関数
    /// </summary>
    /// <param name="sourceList">変換する情報を持つCUserInfoCollection</param>
    /// <returns>変換後の情報を持つCUserInfoCollection</returns>
    /// <remarks>
    /// sourceListから変換された値を持つCUserInfoCollectionを新規作成し、返り値とする。<br/>
    /// </remarks>
    public static CUserInfoCollection CreateCollection(V64UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
    {
        // Each entry is converted into a new CUserInfo because ConvertItem gets a null dest; the
        // app option and monochrome flag pass through unchanged.
        CUserInfoCollection destList = new CUserInfoCollection();

        foreach (V64UserAuth.CUserInfo source in sourceList)
        {
            destList.Add(ConvertItem(source, null, oAppOption, IsMonochrome));
        }

        return destList;
    }

    /// <summary>
    /// 既にあるCUserInfoCollectionオブジェクトに、CUserInfo情報を変換してコピーする関数
    /// </summary>
    /// <param name="sourceList">変換する情報を持つCUserInfoCollection</param>
    /// <param name="destList">変換後の情報を持たせるCUserInfoCollection</param>
    /// <param name="intStartIndex">MFP側登録日時保持リストにおいて、前回変換を行った次のインデックス</param>
    /// <returns>変換したユーザー数</returns>
    /// <remarks>
    /// destListのintStartIndex以降で追加・編集対象となっている要素に、
    /// sourceListの対象ユーザー情報を順に変換してコピーする
    /// </remarks>
    public static int MoveCollection(V64UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
    {
        int iCnt = default(int);
        // Holds the destList indices of Appended or Modified users, grown one slot at a time; it
        // stays null when none are found.
        int[] arrTargetIdx = null;
        int arrIdx = 0;
        // This is the number of users written so far. It serves both as the pairing position in
        // arrTargetIdx and as the return value.
        int intCounter = 0;
        //MFP登録済ユーザー数が0人の時、実施しない
        if (intStartIndex <= (destList.Count - 1))
        {
            // Entries before intStartIndex are never targets. For example, destList flags
            // Registered, Modified, Appended with intStartIndex 1 give target indices 1 and 2.
            for (iCnt = intStartIndex; iCnt <= destList.Count - 1; iCnt++)
            {
                switch (destList[iCnt].EditFlag)
                {
                    case V719Common.CEnumDefine.EEditFlag.Appended:
                    case V719Common.CEnumDefine.EEditFlag.Modified:
                        // Array.Resize on the initial null array creates a one-element array, so
                        // the array length always equals arrIdx.
                        System.Array.Resize(ref arrTargetIdx, arrIdx + 1);
                        arrTargetIdx[arrIdx] = iCnt;
                        arrIdx += 1;
                    break;
                }
            }
            // With no target there is nothing to write, so sourceList is not enumerated and 0 is
            // returned.
            if (arrIdx > 0)
            {
                // Deleted and other unlisted source flags are skipped without using up a target.
                // In the example above, source flags Deleted, Registered, Appended put the
                // Registered user into index 1 and the Appended user into index 2, and 2 is
                // returned.
                foreach (V64UserAuth.CUserInfo objUserInfo in sourceList)
                {
                    switch (objUserInfo.EditFlag)
                    {
                        case V64Common.CEnumDefine.EEditFlag.Appended:
                        case V64Common.CEnumDefine.EEditFlag.Modified:
                        case V64Common.CEnumDefine.EEditFlag.Registered:
                            // Sources and targets are paired by order: the nth qualifying source
                            // user is written into the nth Add/Edit entry of destList.
                            // arrTargetIdx holds only as many slots as targets were found;
                            // qualifying source users beyond them are not written.
                            if (intCounter >= arrIdx) break;
                            // The target entry is converted in place, so its AuthUserSetting and
                            // the other members ConvertItem assigns are replaced on the existing
                            // destList entry.
                            ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo)objUserInfo, destList[arrTargetIdx[intCounter]], oAppOption, IsMonochrome);
                            intCounter += 1;
                        break;
                    }
                }
            }
        }

        // This is zero when intStartIndex is past the end of destList, when no target is found, or
        // when no source user qualifies.
        return intCounter;
    }

    /// <summary>
    /// CUserInfo情報を変換してコピーする関数
    /// </summary>
    /// <param name="source">変換する情報を持つCUserInfoオブジェクト</param>
    /// <param name="dest">変換後の情報を持ったCUserInfoオブジェクト</param>
    /// <returns>変換後の情報を持ったCUserInfoオブジェクト</returns>
    /// <remarks>
    /// sourceの値をdestに変換してコピーし、返り値とする。<br/>
    /// destがNothingの場合は新しくCUserInfoオブジェクトを生成し、変換後の値をコピーして返す。
    /// </remarks>
    public static CUserInfo ConvertItem(V64UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
    {
        // A null source yields null, and the dest passed in is left untouched.
        if (source == null)
        {
            return null;
        }

        if (dest == null)
        {
            dest = new CUserInfo();
        }

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
            // refNull1 is null, so a new setting is always built and replaces
            // dest.AuthUserSetting; every later write to AuthUserSetting in this method goes to
            // that new object.
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);

            //CUserAuthDataクラスの情報をコピー
            if (source.UserAuthData != null)
            {
                    // Card data is copied only when the method is CardAuth; for any other method,
                    // or a null UserAuthData, dest.UserAuthData is not written. It is written
                    // into, not created, so dest.UserAuthData must already exist.
                    if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
                    {
                        dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod; //カード認証
                        dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo; //認証番号
                        dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize; //認証データ長
                        dest.UserAuthData.AuthData = source.UserAuthData.AuthData; //認証データ
                        dest.UserAuthData.CardType = source.UserAuthData.CardType; //カード種別
                        // This reads into the new AuthUserSetting built above, so it must stay
                        // after that assignment.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
                    }
            }


            //CAuthCounterクラスの情報をコピー
            if (source.AuthCounter != null)
            {
                //CAuthCounterオブジェクトの生成
                dest.AuthCounter = new CAuthCounter();
                // A fresh AuthCounter replaces any existing one, and its lists are rebuilt in
                // source order. When source.AuthCounter is Nothing, dest.AuthCounter is left
                // untouched. Every source counter list must be non-null, while an empty list adds
                // nothing.
                    //認証番号
                    dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                    //ユーザー種別
                    dest.AuthCounter.UserType = source.AuthCounter.UserType;
                    //総印刷カウント情報
                    int i = 0;
                    dest.AuthCounter.TotalCounterList = new CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
                    }
                    //総一般コピーカウント情報（総一般コピーカウント情報）
                    dest.AuthCounter.CopyCounterList = new CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
                    }
                    //総プリンタカウント情報
                    dest.AuthCounter.PrintCounterList = new CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
                    }
                    //総スキャンファックスカウント情報
                    dest.AuthCounter.ScanFaxCounterList = new CTypeCounterCollection();
                    for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
                    }
                    //総紙補正値
                    dest.AuthCounter.TotalSizeCounterList = new CSizeCounterCollection();
                    // Size counters go through ConvertSizeCounter, which copies the paper size
                    // code and the count.
                    for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
                    }

                //使用可能レベルに関する制限
                    // The refer level and refer groups are set only inside the AuthCounter branch,
                    // so a source without counters gets neither.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                    // The level value is copied as it is, whether or not IsEnableReferLevel is
                    // set.
                    dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                //使用可能グループに関する制限
                    //使用可能グループ（グループ情報）
                    CUserReferLicenceGroup objReferGroupList = default(CUserReferLicenceGroup);
                    // Adds twenty groups numbered 1 to 20 as strings. The numbers are generated
                    // here, not read from the source, and they go into the AuthUserSetting built
                    // earlier in this method, after whatever a new setting's list already holds.
                    for (i = 1; i <= 20; i++)
                    {
                        // A new group object is made on each pass; reusing one would add the same
                        // instance twenty times.
                        objReferGroupList = new CUserReferLicenceGroup();
                        objReferGroupList.ReferGroupNo = i.ToString();
                        dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(objReferGroupList);
                    }
            }

            // The flag is set after all other members. A V64 flag with no case in GetEditFlag
            // gives the V719 default value.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // Copied in both the counter and the no-counter case.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


        return dest;
    }

    /// <summary>
    /// CAuthUserSetting情報を変換してコピーする関数
    /// </summary>
    /// <param name="source">変換する情報を持つCAuthUserSettingオブジェクト</param>
    /// <param name="dest">変換後の情報を持ったCAuthUserSettingオブジェクト</param>
    /// <returns>変換後の情報を持ったCAuthUserSettingオブジェクト</returns>
    /// <remarks>
    /// sourceの値をdestに変換してコピーし、返り値とする。<br/>
    /// destがNothingの場合は新しくCAuthUserSettingオブジェクトを生成し、変換後の値をコピーして返す。
    /// </remarks>
    public static CAuthUserSetting ConvertAuthUserSetting(V64Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
    {
        if (dest == null)
        {
            dest = new CAuthUserSetting();
        }

            // Every field is read from source without a null check, so source and its nested limit
            // objects must be non-null, as must the nested objects of dest.
            dest.AuthNo = source.AuthNo; //認証番号
            dest.UserType = source.UserType; //ユーザー種別
            dest.Address = source.Address; //電話帳登録No.
            dest.UserName = source.UserName; //ユーザー名
            dest.OverWritePassword = source.OverWritePassword; //上書きするパスワード
            dest.Password = source.Password; //パスワード
            dest.TargetTrackType = source.TargetTrackType; //取得カードトラック種別
            dest.TrackID = source.TrackID; //ユーザーID
            dest.TrackName = source.TrackName; //ユーザー名
            dest.IconID = source.IconID; //ユーザーアイコンID
            dest.AccountStop = source.AccountStop; //アカウント停止解除
            //総印刷部数制限情報
                dest.TotalPrint.Limit = source.TotalPrint.Limit; //制限数
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn; //制限ON/OFF
            //カラー出力不可能ユーザー設定時のモノクロ印刷制限設定情報
                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn; //制限ON/OFF
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint; //モノクロ出力可否
                dest.BwPrint.Limit = source.BwPrint.Limit; //モノクロ出力制限数
            //カラー出力不可能ユーザー設定時のカラー印刷制限設定情報
                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn; //制限ON/OFF
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint; //カラー出力可否
                dest.ColorPrint.Limit = source.ColorPrint.Limit; //カラー出力制限数
            //カラー出力不可能ユーザー設定時のカラー送信設定情報
            dest.ColorSend.IsSend = source.ColorSend.IsSend;
            //機能制限
                dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint; //プリント可否
                dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan; //送信可否
                dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend; //プリント送信可否
                dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy; //コピー可否
                dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend; //Fax送信可否
                dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox; //BOX機能可否
                dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                //Scan To USB 機能制限
                dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                //機器認証可否
                dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                //モバイル印刷可否
                dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                //USB Read 機能制限
                dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                //Web Browserの可否
                dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                //File Upload機能の可否
                dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                //File Download機能の可否
                dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                //コピー可否2
                if (!IsMonochrome)
                {
                    // On a color device the three limit strings pass through unchanged.
                    dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                }
                else
                {
                    //    モノクロ機の場合、カラー値をAllに置き換える
                    if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                    {
                        // For example, on a monochrome device EnableCopy2 BlackOnly becomes All,
                        // while any other value such as All is kept.
                        dest.FunctionLimit.EnableCopy2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    }
                    //プリント可否2
                    if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                    {
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    }
                    //プリント送信可否2
                    if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                    {
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                }
                //送信可否2
                dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                //FAX送信可否2
                dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            //ボックス登録数制限情報
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn; //制限ON/OFF
                // The limit and the per-user value are copied as separate fields along with their
                // own on/off flags.
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit; //ユーザーボックス登録数
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn; //ユーザーボックス登録数個別ON/OFF
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue; //ユーザーボックス登録数個別値


        return dest;
    }

    /// <summary>
    /// CTypeCounter情報を変換してコピーする関数
    /// </summary>
    /// <param name="source">変換する情報を持つCTypeCounterオブジェクト</param>
    /// <param name="dest">変換後の情報を持ったCTypeCounterオブジェクト</param>
    /// <returns>変換後の情報を持ったCTypeCounterオブジェクト</returns>
    /// <remarks>
    /// sourceの値をdestに変換してコピーし、返り値とする。<br/>
    /// destがNothingの場合は新しくCTypeCounterオブジェクトを生成し、変換後の値をコピーして返す。
    /// </remarks>
    public static CTypeCounter ConvertTypeCounter(V64Parameter.CTypeCounter source, ref CTypeCounter dest)
    {
        // Callers in this class always pass a null dest, so each call creates a new counter.
        if (dest == null)
        {
            dest = new CTypeCounter();
        }

            dest.CounterType = source.CounterType; //機能種別
            dest.Count = source.Count; //カウント数

        return dest;
    }

    /// <summary>
    /// CSizeCounter情報を変換してコピーする関数
    /// </summary>
    /// <param name="source">変換する情報を持つCSizeCounterオブジェクト</param>
    /// <param name="dest">変換後の情報を持ったCSizeCounterオブジェクト</param>
    /// <returns>変換後の情報を持ったCSizeCounterオブジェクト</returns>
    /// <remarks>
    /// sourceの値をdestに変換してコピーし、返り値とする。<br/>
    /// destがNothingの場合は新しくCSizeCounterオブジェクトを生成し、変換後の値をコピーして返す。
    /// </remarks>
    public static CSizeCounter ConvertSizeCounter(V64Parameter.CSizeCounter source, ref CSizeCounter dest)
    {
        // Same pattern as ConvertTypeCounter, here for the paper size code and count.
        if (dest == null)
        {
            dest = new CSizeCounter();
        }

            dest.SizeCode = source.SizeCode; //用紙サイズ種別
            dest.Count = source.Count; //用紙カウント数

        return dest;
    }
}
}
