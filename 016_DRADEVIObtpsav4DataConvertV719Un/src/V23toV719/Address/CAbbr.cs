/*
 * Converts address abbreviations from V23 to V719 by running two converters in sequence. The V3
 * V23toV30 Address converter runs first, then the V4 V30toV719 Address converter, each fed the
 * previous result. Collection creation, moving into an existing collection, and single items all
 * follow this order.
 */
using System.Collections.Generic;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address;
using V30Data = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;

using V719 =  DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV719.Address
{
    using V30toV719 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.Address;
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
        /// <param name="sourceList">Abbr List</param>
        /// <returns>Hyuka Abbr List</returns>
        public static V719.CAbbrCollection CreateCollection(V23.CAbbrCollection sourceList)
        {
            // The V30 collection is only an intermediate value; its sole use is as input to the
            // V30-to-V719 conversion.
            var v30 = V30.CAbbr.CreateCollection(sourceList);
            var v30toV30 = V30toV719.CAbbr.CreateCollection(v30);
            return v30toV30;
        }

        /// <summary>
        /// MoveCollection
        /// </summary>
        /// <param name="sourceList">Abbr List</param>
        /// <param name="destList">Hyuka Abbr List</param>
        /// <param name="intStartIndex">position of abbr item</param>
        public static int MoveCollection(V23.CAbbrCollection sourceList, ref V719.CAbbrCollection destList, int intStartIndex)
        {
            // The whole source is first converted into a V30 collection. Only then is it moved
            // into destList from intStartIndex, so the V30-to-V719 move works on the V30 form of
            // the source and returns the int reported to the caller.
            var v30 = V30.CAbbr.CreateCollection(sourceList);
            return V30toV719.CAbbr.MoveCollection(v30, ref destList,intStartIndex);
        }
        #endregion

        #region ConvertItem
        /// <summary>
        /// CAbbr変換処理
        /// </summary>
        /// <param name="source">V23.CAbbr系</param>
        /// <param name="dest">V719.CAbbr系</param>
        /// <returns>V719.CAbbr系</returns>
        public static V719.CAbbr ConvertItem(V23.CAbbr source, ref V719.CAbbr dest)
        {
            // Despite its name, v23 holds the V30 type. It starts null and stays local: whatever
            // the first step assigns through ref goes no further, and the returned tmp feeds the
            // second step.
            V30Data.CAbbr v23 = null;
            var tmp = V30.CAbbr.ConvertItem(source, ref v23);
            // Only the caller's dest is forwarded by ref, and only to this final V30-to-V719 step.
            var v30toV30 = V30toV719.CAbbr.ConvertItem(tmp, ref dest);
            return v30toV30;
        }
        #endregion

    }
    #endregion
}
