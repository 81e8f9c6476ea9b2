/*
 * Converts track records, with their settings and counters, from the V52 object model to the V79
 * model. CreateCollection builds a new list by converting every source element. MoveCollection
 * instead writes source values into existing destination elements in place, pairing them by edit
 * flag. Both go through ConvertItem, which builds a fresh track setting through
 * ConvertTrackSetting, rebuilds the counter lists with ConvertTypeCounter and ConvertSizeCounter,
 * and maps the edit flag through CCommon.GetEditFlag. IsMonochrome is passed down unchanged to
 * ConvertTrackSetting, the only place where it changes the copied values.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V52toV79.UserAuth
{

    /// <summary>
    /// TrackDataCollectionクラス 変換処理
    /// </summary>
    /// <remarks></remarks>
    public class CTrack
    {

		/// <summary>
		/// CTrackInfoコレクションの変換
		/// </summary>
		/// <param name="sourceList">変換元オブジェクト</param>
		/// <returns>変換後オブジェクト</returns>
		/// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV52.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {

            //リスト生成
            DataObjectV79.Device.UserAuth.CTrackInfoCollection retList = new DataObjectV79.Device.UserAuth.CTrackInfoCollection();

			// Order is kept: the n-th source element becomes the n-th destination element. For a
			// null element ConvertItem returns null, and that null is passed to Add.
			foreach (DataObjectV52.Device.UserAuth.CTrackInfo source in sourceList)
			{
                retList.Add(ConvertItem(source, null, IsMonochrome));
            }

            return retList;

        }

		/// <summary>
		/// CTrackInfoコレクションの変換
		/// </summary>
		/// <param name="sourceList">変換元オブジェクト</param>
		/// <param name="destList">変換後オブジェクト</param>
		/// <param name="intStartIndex">変換後オブジェクトのコレクション操作開始インデックス</param>
		/// <returns>変換に成功した要素の数</returns>
		/// <remarks></remarks>
		public static int MoveCollection(DataObjectV52.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
		{
			// Destination indexes that may receive data. Array.Resize grows the array one slot at
			// a time and creates it on the first call, while it is still null.
			int[] indexHash = null;
			int hashCnt = 0; //ハッシュ作成済カウンタ
			int listCnt = 0; //コレクション書き込みカウンタ

			// A start index past the last destination element skips all work, and the method
			// returns 0.
			if (intStartIndex <= destList.Count - 1)
			{
				//カスタマイズ情報を検索
				for (int i = intStartIndex; i <= destList.Count - 1; i++)
				{
					// Only destination elements flagged Registered, at or after intStartIndex, are
					// collected as targets, in ascending index order.
					switch (destList[i].EditFlag)
					{
						case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
							//カスタマイズ書き込み設定の場合
							System.Array.Resize(ref indexHash, hashCnt + 1);
							indexHash[hashCnt] = i;

							hashCnt += 1;
					    break;
					}
				}

				//デフォルト設定を検索
				if (hashCnt > 0)
				{
					// Source elements flagged Registered fill the collected targets in order, and
					// other source elements are skipped without using a slot. For example, targets
					// at indexes 2 and 5 with source flags Modified, Registered, Registered,
					// Registered put source 1 into index 2 and source 2 into index 5; the loop
					// then stops and 2 is returned.
					foreach (DataObjectV52.Device.UserAuth.CTrackInfo objSourceItem in sourceList)
					{
						// Stops once every target has been filled, so surplus Registered source
						// elements are not converted.
						if (listCnt >= hashCnt)
						{
							break;
						}
						switch (objSourceItem.EditFlag)
						{
							case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered:
								// The return value is not kept because ConvertItem writes into the
								// destination element passed to it.
								ConvertItem(objSourceItem, destList[indexHash[listCnt]], IsMonochrome);
								listCnt += 1;
						    break;
						}
					}
				}
			}

			// The number of destination elements overwritten, at most the number of targets found.
			// It is 0 when no target exists or the source has no Registered element.
			return listCnt;
		}


		/// <summary>
		/// CTrackInfo生成要求
		/// </summary>
		/// <param name="source">変換元TrackInfoデータオブジェクト</param>
		/// <returns>変換後TrackInfoデータオブジェクト</returns>
		/// <remarks></remarks>
        public static DataObjectV79.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV52.Device.UserAuth.CTrackInfo source, DataObjectV79.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {

            //Nullの場合、スキップ
            if (source == null) { return null; }

			//リスト生成
			if (dest == null) { dest = new DataObjectV79.Device.UserAuth.CTrackInfo(); }

			// When dest is passed in, it is modified in place and the same instance is returned.
				//Track情報設定
				DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
				// Passing a null local makes ConvertTrackSetting create a new setting. Even when
				// dest is reused, its previous TrackSetting is therefore replaced rather than
				// updated.
				dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

                //Trackカウンター設定
                if (source.TrackCounter != null)
                {

                    // The counter is rebuilt from scratch only when the source has one. With a
                    // null source counter, a reused dest keeps its old TrackCounter untouched.
                    dest.TrackCounter = new DataObjectV79.Device.UserAuth.Parameter.CTrackCounter();

                        //コピー
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        //汎用作成要素
                        int intCnt = 0;

                        //TypeCounterコレクション
                        dest.TrackCounter.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each of the five count lists on the source counter is read without a
                        // null check, so all must exist. Every element is copied into a new
                        // destination element in the same order.
                        for (intCnt = 0; intCnt <= source.TrackCounter.TotalCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intCnt], ref refNull2));
                        }

                        //CopyCounterコレクション
                        dest.TrackCounter.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intCnt = 0; intCnt <= source.TrackCounter.CopyCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intCnt], ref refNull3));
                        }

                        //PrintCounterコレクション
                        dest.TrackCounter.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intCnt = 0; intCnt <= source.TrackCounter.PrintCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intCnt], ref refNull4));
                        }

                        //ScanFaxCounterコレクション
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (intCnt = 0; intCnt <= source.TrackCounter.ScanFaxCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intCnt], ref refNull5));
                        }

                        //TotalSizeCounterコレクション
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (intCnt = 0; intCnt <= source.TrackCounter.TotalSizeCounterList.Count - 1; intCnt++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intCnt], ref refNull6));
                        }

                }

                //フラグほか
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
				// EditFlag and IsExecuteCounterClear are set for every non-null source, whether or
				// not it had a counter.
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            return dest;

        }

		/// <summary>
		/// TrackSettingの変換
		/// </summary>
		/// <param name="source">変換元オブジェクト</param>
		/// <returns>変換後オブジェクト</returns>
		/// <remarks></remarks>
		public static DataObjectV79.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV52.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
		{
			//リスト生成
			if (dest == null) { dest = new DataObjectV79.Device.UserAuth.Parameter.CTrackSetting(); }

			// TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit are
			// written into, not created, so both source and dest must already hold them or a
			// NullReferenceException follows.
                //コピー
                dest.TrackID = source.TrackID;
				// source is read with no null check, so the source record must carry a
				// TrackSetting.
				dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
				dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
				dest.AccountStop = source.AccountStop;

					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;

					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;

				dest.ColorSend.IsSend = source.ColorSend.IsSend;

					dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
					dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
					dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
					dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

					dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    // The copy, print and print-send restrictions are the only values that depend
                    // on IsMonochrome; scan and fax restrictions below are copied the same way in
                    // both cases.
                    if (!IsMonochrome)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        // For a monochrome target, a BlackOnly restriction is widened to All, and
                        // any other value, including null, is copied as is. The test uses C#
                        // ordinal, case-sensitive string equality, so the same word in other
                        // casing is copied unchanged. For example, EnableCopy2 BlackOnly gives
                        // All, while any other EnablePrint2 string is kept.
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }

                        if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }

                        if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
					dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

			// The instance also goes back through ref dest, so a caller that passed null receives
			// the created object both ways.
			return dest;
		}

		/// <summary>
		/// TypeCounterの変換
		/// </summary>
		/// <param name="source">変換元オブジェクト</param>
		/// <returns>変換後オブジェクト</returns>
		/// <remarks></remarks>
		public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV52.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			//リスト生成
			if (dest == null) { dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter(); }

				//コピー
				dest.CounterType = source.CounterType;
				// Only CounterType and Count are copied. source must not be null, and dest is
				// created when null.
				dest.Count = source.Count;

			return dest;
		}

		/// <summary>
		/// SizeCounterの変換
		/// </summary>
		/// <param name="source">変換元オブジェクト</param>
		/// <returns>変換後オブジェクト</returns>
		/// <remarks></remarks>
		public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV52.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			//リスト生成
			if (dest == null) { dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter(); }

				//コピー
				dest.SizeCode = source.SizeCode;
				// Follows the same scheme as ConvertTypeCounter, copying SizeCode and Count onto
				// dest and creating it when null.
				dest.Count = source.Count;

			return dest;
		}

	}

}
