/*
 * Converts short-name (user and folder) data from the V79 model to the V20 model by chaining three
 * existing one-step converters, V79→V30, V30→V23 and V23→V20, with each step's output fed into the
 * next. The collection, move and single-item methods all follow this route. The class holds no
 * state, so the methods can be called in any order.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v2.DataObject.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV20.Address
{
    /// <summary>
    /// 短縮名称（ユーザー・フォルダ）を変換するクラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 短縮名称群を変換する（V79→V20）
        /// </summary>
        /// <param name="sourceList">V79短縮名称（ユーザー・フォルダ）情報</param>
        /// <returns>V20短縮名称（ユーザー・フォルダ）情報</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection CreateCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // The source collection is converted whole at each stage, and the V20 collection
            // returned is the one built by the final V23→V20 step.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V79toV30.Address.CAbbr.CreateCollection(sourceList)));
        }

        /// <summary>
        /// 短縮名称のデータを変換し格納する（V79→V20）
        /// </summary>
        /// <param name="sourceList">V79短縮名称（ユーザー・フォルダ）</param>
        /// <param name="destList">V20短縮名称（ユーザー・フォルダ）</param>
        /// <param name="intStartIndex">格納開始位置</param>
        /// <returns>格納した件数</returns>
        public static int MoveCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // The move happens only at the last stage. The whole source is first turned into a V23
            // collection through the two CreateCollection steps. That collection then goes to the
            // V23→V20 MoveCollection, which writes into destList from intStartIndex, and its count
            // is returned unchanged.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V79toV30.Address.CAbbr.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// 短縮名称のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79短縮名称（ユーザー・フォルダ）</param>
        /// <param name="dest">V20短縮名称（ユーザー・フォルダ）</param>
        /// <returns>V20短縮名称（ユーザー・フォルダ）</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr ConvertItem(DataObjectV79.Device.Address.CAbbr source, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr dest)
        {
            // These null locals are the ref destinations for the two intermediate steps. Only each
            // step's return value is passed on, and dest is given only to the final V23→V20 step.
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr twVar23 = null;
            global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr twVar30 = null;
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(V79toV30.Address.CAbbr.ConvertItem(source, ref twVar30), 
                                                                                         ref twVar23), ref dest);
        }
    }
}
