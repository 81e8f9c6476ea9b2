/*
 * Exposes V23-to-V30 address abbreviation conversion under the V4 namespace. It covers creating a
 * collection, moving items into an existing collection, and converting one item. Each method
 * passes its arguments unchanged to the same-named method of the V3 V23toV30 Address CAbbr
 * converter and returns that result. Behaviour on null, empty or out-of-range input is therefore
 * decided by that converter.
 */
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address;
using V30Data = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV30.Address
{
    //====================================================================
    //クラス機能 ：スクリプト化ツール 用の変換クラス
    //作成者     ：--------
    //作成日     ：--------
    //====================================================================

    #region CAbbr

    /// <summary>
    /// スクリプト化ツール 用の変換クラス
    /// </summary>
    public class CAbbr
    {
        #region CreateCollection
        /// <summary>
        /// CAbbrCollection変換処理
        /// </summary>
        /// <param name="sourceList">V23.CAbbrCollection</param>
        /// <returns>V30.CAbbrCollection</returns>
        public static V30Data.Device.Address.CAbbrCollection CreateCollection(V23.CAbbrCollection sourceList)
        {
            // Only the source list is given, and the V30 collection returned comes from the V3
            // converter.
            return V30.CAbbr.CreateCollection(sourceList);
        }

        /// <summary>
        /// MoveCollection
        /// </summary>
        /// <param name="sourceList">V23.CAbbrCollection</param>
        /// <param name="destList">V30.CAbbrCollection</param>
        /// <param name="intStartIndex">position of abbr item</param>
        public static int MoveCollection(V23.CAbbrCollection sourceList, ref V30Data.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // destList and intStartIndex are passed through untouched. The returned int comes
            // straight from the V3 converter, and any collection it assigns to destList reaches
            // the caller.
            return V30.CAbbr.MoveCollection(sourceList, ref destList,intStartIndex);
        }
        #endregion

        #region ConvertItem
        /// <summary>
        /// CAbbr変換処理
        /// </summary>
        /// <param name="source">V23.CAbbr系</param>
        /// <param name="dest">V30.CAbbr系</param>
        /// <returns>V30.CAbbr系</returns>
        public static V30Data.Device.Address.CAbbr ConvertItem(V23.CAbbr source, ref V30Data.Device.Address.CAbbr dest)
        {
            // dest is forwarded by ref, so an object the V3 converter assigns to it replaces the
            // caller's reference.
            return V30.CAbbr.ConvertItem(source, ref dest);
        }
        #endregion

    }
    #endregion
}
