/*
 * Converts Ver30 abbreviated-address data down to Ver20 by going through Ver23. Each method first
 * calls the Ver30 library's V30toV23 converter, then passes its result to the Ver2.3 library's
 * V23toV20 converter. Whole collections, moves into an existing list, and single entries are
 * handled this way, with no conversion logic of their own here.
 */
using DataObject = DRADEVIO.bt.psa.v2.DataObject;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV20.Address
{
    /// <summary>
    /// 短縮情報を管理するクラスです。(ユニティ⇔ユニティ)
    /// </summary>
    public class CAbbr
    {
        #region 静的なコンバートメソッド

        public static DataObject.Device.Address.CAbbrCollection
                CreateCollection(DataObjectV30.Device.Address.CAbbrCollection sourceList)
        {
            // A new Ver23 collection is built from the Ver30 source, and the Ver20 collection is
            // then created from that intermediate.
            return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList));
        }

        /// <summary>
        /// オブジェクトを変換（Ver30→Ver20）
        /// </summary>
        /// <param name="sourceList">短縮アドレス情報(30) 変換前オブジェクト</param>
        /// <param name="destList">短縮アドレス情報(20) 変換後オブジェクト</param>
        /// <param name="intStartIndex">短縮アドレス情報(20)の開始位置</param>
        public static int
            MoveCollection(
                DataObjectV30.Device.Address.CAbbrCollection sourceList,
                ref DataObject.Device.Address.CAbbrCollection destList,
                int intStartIndex
            )
        {
            // MoveCollection does not move in two steps: the source first becomes a complete new
            // Ver23 collection. Only the V23toV20 step places entries into destList starting at
            // intStartIndex, and its int result is returned unchanged.
            return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        /// <summary>
        /// オブジェクトを変換（Ver30→Ver20）
        /// </summary>
        /// <param name="source">短縮アドレス情報(30) 変換前オブジェクト</param>
        /// <param name="dest">短縮アドレス情報(20) 変換後オブジェクト</param>
        /// <returns>短縮アドレス情報(20)</returns>
        public static DataObject.Device.Address.CAbbr
            ConvertItem(DataObjectV30.Device.Address.CAbbr source, ref DataObject.Device.Address.CAbbr dest)
        {
            // The Ver23 intermediate starts null and is handed to the first step by ref; only that
            // step's return value goes on to the second step.
            DataObjectV23.Device.Address.CAbbr t30toV23 = null;
            // dest is ref, so the V23toV20 step may fill it or replace the caller's reference.
            return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, ref t30toV23), ref dest);
        }
        #endregion
    }
}
