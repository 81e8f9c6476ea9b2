/*
 * Converts V3.2 account tracking records into V7.9 track objects, either as a newly built
 * collection or by overwriting chosen slots of an existing one. CreateCollection and
 * MoveCollection both hand each record to ConvertItem. ConvertItem rebuilds the track setting
 * through ConvertTrackSetting and, when the source has counters, rebuilds the counter lists
 * through ConvertTypeCounter and ConvertSizeCounter. ConvertTrackSetting also derives the
 * three-state function-limit strings from the colour and black-and-white flags.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V32toV79.Common;
using SourceUserAuth = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth;
using SourceCommon = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V32toV79.UserAuth
{
    public class CTrack
    {
        /// <summary>
        /// Returns a new collection with one converted entry per source entry, in source order; an
        /// empty source gives an empty collection, and a null source element yields a null entry
        /// because ConvertItem returns null for it.
        /// </summary>
        public static CTrackInfoCollection CreateCollection(SourceUserAuth.CTrackInfoCollection sourceList)
        {
            CTrackInfoCollection objList = new CTrackInfoCollection();

            foreach (SourceUserAuth.CTrackInfo objInfo in sourceList)
            {
                objList.Add(CTrack.ConvertItem(objInfo, null));
            }
            return objList;
        }

        /// <summary>
        /// コレクションクラスを変換し、移行先コレクションクラスに所、移行する
        /// </summary>
        /// <param name="sourceList">移行元コレクションクラス</param>
        /// <param name="destList">移行先コレクションクラス</param>
        /// <param name="intStartIndex">移行開始位置</param>
        /// <returns>コレクションクラスの個数</returns>
        /// <remarks>コレクションに移行先オブジェクトが存在しない場合に使用します。</remarks>
        public static int MoveCollection(SourceUserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            // Holds the destination indices that may be overwritten, in ascending order; each hit
            // replaces it with an array one element longer and copies the old contents over.
            int[] petTmp = null;

            //変更された個数
            int intChangeCount = 0;
            //一時的な個数
            int intTmpCount = 0;

            //更新または削除対象の項目を確認
            int intCount;
            CTrackInfoCollection objList = destList;
            // A start index past the last destination entry skips all work and returns 0.
            if (intStartIndex <= objList.Count - 1)
            {
                for (intCount = intStartIndex; intCount <= objList.Count - 1; intCount++)
                {
                    switch (objList[intCount].EditFlag)
                    {
                        // Only Modified or Deleted destination entries from the start index on
                        // become slots; entries with any other flag are left alone.
                        case CEnumDefine.EEditFlag.Modified:
                        case CEnumDefine.EEditFlag.Deleted:
                            int[] petCountTmp = petTmp;
                            petTmp = new int[intChangeCount + 1];
                            if (petCountTmp != null)
                            {
                                Array.Copy(petCountTmp, petTmp, Math.Min(intChangeCount + 1, petCountTmp.Length));
                            }

                            petTmp[intChangeCount] = intCount;
                            intChangeCount += 1;
                            break;
                    }
                }

                //更新または削除対象の項目が存在するか？
                if (intChangeCount > 0)
                {
                    // Source entries flagged Appended, Registered or Modified fill the recorded
                    // slots in order, each converted in place over the destination object, and
                    // other source entries are skipped. Example: destination flags Registered,
                    // Deleted, Modified give slots 1 and 2. Source flags Deleted, Appended,
                    // Modified, Appended then fill slot 1 from the second source entry and slot 2
                    // from the third, after which the loop stops and 2 is returned.
                    foreach (SourceUserAuth.CTrackInfo objInfo in sourceList)
                    {
                        // Stops once every slot is filled, so surplus source entries are not
                        // placed by this method.
                        if (intTmpCount >= intChangeCount)
                        {
                            break;
                        }
                        switch (objInfo.EditFlag)
                        {
                            //新規追加、更新一覧
                            case SourceCommon.CEnumDefine.EEditFlag.Appended:
                            case SourceCommon.CEnumDefine.EEditFlag.Registered:
                            case SourceCommon.CEnumDefine.EEditFlag.Modified:
                                // ConvertItem also replaces the slot's EditFlag with the value
                                // CCommon.GetEditFlag derives from the source entry's flag.
                                CTrack.ConvertItem(objInfo, objList[petTmp[intTmpCount]]);
                                intTmpCount += 1;
                                break;
                        }
                    }
                }
            }

            // The number of slots overwritten, at most the number of Modified or Deleted
            // destination entries found.
            return intTmpCount;
        }

        /// <summary>
        ///  追跡情報
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換後</returns>
        public static CTrackInfo ConvertItem(SourceUserAuth.CTrackInfo source, CTrackInfo dest)
        {
            // A null source returns null without creating dest. For any other source the track
            // setting is always replaced by a new object, while the counters are rebuilt only when
            // the source has them.
            if (source == null)
            {
                return null;
            }

            //指定された移行先オブジェクトが存在しない場合は作成
            if (dest == null)
            {
                dest = new CTrackInfo();
            }

            //利用しないので初期化だけしておく
            CTrackSetting objTrackSettingDest = null;

            //追跡情報基本情報
            dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref objTrackSettingDest);

            //追跡カウンター情報
            if (source.TrackCounter != null)
            {
                // When the source has no counters, whatever TrackCounter dest already held is kept
                // unchanged.
                dest.TrackCounter = new CTrackCounter();

                dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                int intList = 0;

                //総印刷枚数
                dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
                // Each of the five counter lists is rebuilt from scratch, one new counter per
                // source element in order; the local is nulled per iteration so every element gets
                // its own object.
                for (intList = 0; intList <= source.TrackCounter.TotalCounterList.Count - 1; intList++)
                {
                    CTypeCounter objTypeCounterDest = null;
                    dest.TrackCounter.TotalCounterList.Add(
                        CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[intList], ref objTypeCounterDest));
                }


                //コピー枚数
                dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
                for (intList = 0; intList <= source.TrackCounter.CopyCounterList.Count - 1; intList++)
                {
                    CTypeCounter objTypeCounterDest = null;
                    dest.TrackCounter.CopyCounterList.Add(
                        CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[intList], ref objTypeCounterDest));
                }

                //印刷枚数
                dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
                for (intList = 0; intList <= source.TrackCounter.PrintCounterList.Count - 1; intList++)
                {
                    CTypeCounter objTypeCounterDest = null;
                    dest.TrackCounter.PrintCounterList.Add(
                        CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[intList], ref objTypeCounterDest));
                }

                //SCAN/FAX
                dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
                for (intList = 0; intList <= source.TrackCounter.ScanFaxCounterList.Count - 1; intList++)
                {
                    CTypeCounter objTypeCounterDest = null;
                    dest.TrackCounter.ScanFaxCounterList.Add(
                        CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intList], ref objTypeCounterDest));
                }

                //印刷サイズ
                dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
                for (intList = 0; intList <= source.TrackCounter.TotalSizeCounterList.Count - 1; intList++)
                {
                    CSizeCounter objSizeCounterDest = null;
                    dest.TrackCounter.TotalSizeCounterList.Add(
                        CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intList], ref objSizeCounterDest));
                }
            }

            // EditFlag and the counter-clear request are copied whether or not counters were
            // present.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// 追跡情報基本情報を変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CTrackSetting ConvertTrackSetting(SourceUserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest)
        {
            //指定された移行先オブジェクトが存在しない場合は作成
            if (dest == null)
            {
                // ConvertItem always passes null here, so each conversion produces a new setting.
                dest = new CTrackSetting();
            }

            //追跡番号
            dest.TrackID = source.TrackID;
            //追跡種類
            dest.TrackType = source.TrackType;
            //追跡名
            dest.TrackName = source.TrackName;
            //追跡情報
            dest.TrackInfo = source.TrackInfo;
            //パスワード利用フラグ
            dest.EnableTrackPassword = source.EnableTrackPassword;
            //追跡パスワード
            dest.TrackPassword = source.TrackPassword;

            //総印刷枚数制限情報
            dest.TotalPrint.Limit = source.TotalPrint.Limit;
            // Limits and flags are copied unchanged; the function-limit strings below are derived
            // from the source flags, not from these copies.
            dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            // BWPrint制限情報
            dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
            dest.BwPrint.Limit = source.BwPrint.Limit;

            // カラープリント制限情報
            dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            dest.ColorPrint.Limit = source.ColorPrint.Limit;

            // カラー送信情報
            dest.ColorSend.IsSend = source.ColorSend.IsSend;

            // ボックス作成制限情報
            dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            //機能制限情報
            //COPY,PRINT/SEND,PRINT
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                //All-All
                dest.FunctionLimit.EnableCopy2 = "All";
                // Colour print enabled gives All in both this branch and the third, whatever the
                // black-and-white flag is. Black-and-white alone gives BlackOnly, and neither
                // gives Off. Example: ColorPrint false and BwPrint true take the second branch and
                // set all three to BlackOnly.
                dest.FunctionLimit.EnablePrintSend2 = "All";
                dest.FunctionLimit.EnablePrint2 = "All";
            }
            else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                //BWPrint
                dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                dest.FunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
            {
                dest.FunctionLimit.EnableCopy2 = "All";
                dest.FunctionLimit.EnablePrintSend2 = "All";
                dest.FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                dest.FunctionLimit.EnableCopy2 = "Off";
                dest.FunctionLimit.EnablePrintSend2 = "Off";
                dest.FunctionLimit.EnablePrint2 = "Off";
            }
            //SCAN/SEND,FAX
            if (source.ColorSend.IsSend)
            {
                //Allのみ
                dest.FunctionLimit.EnableFaxSend2 = "All";
                // Scan and fax never become Off here: the colour send flag only chooses between
                // All and BlackOnly.
                dest.FunctionLimit.EnableScan2 = "All";
            }
            else
            {
                //BWのみ
                dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                dest.FunctionLimit.EnableScan2 = "BlackOnly";
            }

            //オリジナルパターンは制限機能がないので制限なし
            dest.CopyCustomPattern.IsEnable = false;
            // Both custom patterns are disabled unconditionally, overriding whatever the
            // destination held.
            dest.ScanCustomPattern.IsEnable = false;
            return dest;
        }

        /// <summary>
        /// アカウントトラック情報カウンター情報を変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CTypeCounter ConvertTypeCounter(SourceUserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            //指定された移行先オブジェクトが存在しない場合は作成
            if (dest == null)
            {
                dest = new CTypeCounter();
            }

            //カウンタ種類
            dest.CounterType = source.CounterType;
            //計上数
            dest.Count = source.Count;

            // Returns the supplied or newly created counter with its type and count copied
            // unchanged; ConvertItem always passes null, so each call yields a new object.
            return dest;
        }

        /// <summary>
        /// アカウントトラック情報サイズカウンター情報を変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CSizeCounter ConvertSizeCounter(SourceUserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            //指定された移行先オブジェクトが存在しない場合は作成
            if (dest == null)
            {
                dest = new CSizeCounter();
            }

            //カウンタ種類
            dest.SizeCode = source.SizeCode;
            //計上数
            dest.Count = source.Count;

            // Same pattern as the type counter: size code and count are copied unchanged into a
            // new or supplied object.
            return dest;
        }
    }
}
