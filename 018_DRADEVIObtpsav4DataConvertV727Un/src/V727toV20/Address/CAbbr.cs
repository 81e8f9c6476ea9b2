/*
 * Converts V727 address abbreviation data down to the V20 model by chaining three single-step
 * converters: V727 to V30, then V30 to V23, then V23 to V20. Each public method nests these calls
 * innermost-first, so the V727 input passes through each intermediate model in turn and only the
 * outermost V20 result reaches the caller. Nothing is stored between calls, so the methods can be
 * called in any order.
 */
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V2 = DRADEVIO.bt.psa.v2.DataObject.Device.Address;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address;
using V3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;
using V4 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV20.Address
{
    public class CAbbr
    {
        #region CreateCollection
        /// <summary>
        /// 短縮データ取得データのコレクション
        /// </summary>
        /// <param name="sourceList">元の短縮データ取得データコレクション</param>
        /// <returns>変換した短縮データ取得データコレクション</returns>
        public static V2.CAbbrCollection CreateCollection(V4.CAbbrCollection sourceList)
        {
            // The innermost V727-to-V30 call runs first, and each stage's output is the next
            // stage's input; a whole new V20 collection comes back from the last stage.
            return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(
                    DataConvertV727.UnityToUnity.V727toV30.Address.CAbbr.CreateCollection(sourceList)));
        }
        #endregion

        #region MoveCollection
        /// <summary>
        /// 短縮データ取得データのコレクションを、使用中データ取得データのコレクションに変換する
        /// </summary>
        /// <param name="sourceList">元の短縮データ取得データのコレクション</param>
        /// <param name="destList">変換後使用中データ取得データのコレクション</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>変換した数</returns>
        public static int MoveCollection(V4.CAbbrCollection sourceList, ref V2.CAbbrCollection destList, int intStartIndex)
        {
            // Only the last stage moves items into destList, starting at intStartIndex. The two
            // earlier stages build whole intermediate collections, and the returned count is
            // whatever the V23-to-V20 MoveCollection reports.
            return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(
                    DataConvertV727.UnityToUnity.V727toV30.Address.CAbbr.CreateCollection(sourceList)), ref destList, intStartIndex);
        }
        #endregion

        #region ConvertItem
        /// <summary>
        /// 短縮データ取得データを、使用中データ取得データに変換する
        /// </summary>
        /// <param name="source">元の短縮データ取得データ</param>
        /// <param name="dest">変換後使用中データ取得データ</param>
        /// <returns>変換した使用中データ取得データ</returns>
        public static V2.CAbbr ConvertItem(V4.CAbbr source, ref V2.CAbbr dest)
        {
            // v2 and orgar start as null and are passed by ref as the destination slots of the
            // middle and first stages. Neither is read after the call, so only the chained return
            // values carry data forward.
            V23.CAbbr v2 = null;
            V3.CAbbr orgar = null;
            return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(
                    DataConvertV727.UnityToUnity.V727toV30.Address.CAbbr.ConvertItem(source, ref orgar),
                    ref v2), ref dest);
        }
        #endregion
    }
}
