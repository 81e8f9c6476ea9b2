/*
 * Converts address-book abbreviation entries from V716 to V23 in two hops. Each method first runs
 * the V716-to-V30 converter for the same item type, then passes that V30 result to the V30-to-V23
 * converter and returns what it produces. No state is kept between calls.
 */
using _V716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using _V716CAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbrCollection;
using _V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;
using _V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address;
using _V23CAbbrCollection = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection;
using _V23CAbbr = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV23.Address
{
    using _V30CAbbrCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection;
    using _V30CAbbr = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr;

    /// <summary>
    /// クラス名：CAbbr
    /// クラス説明：DataObjectV716.CAbbrからDataObjectV23.CAbbrへの変換を行う
    /// 更新履歴：
    ///     2017.04.25  新規作成
    ///     Ver7.1.0 対応
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// メソッド名：CreateCollection
        /// メソッド説明：コレクションの作成
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static _V23CAbbrCollection CreateCollection(_V716CAbbrCollection sourceList)
        {
            // The V30 collection is only an intermediate; it is built on each call and dropped
            // once the V23 collection is returned.
            _V30CAbbrCollection v30 = V716toV30.Address.CAbbr.CreateCollection(sourceList);
            _V23CAbbrCollection v23 = v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v30);
            return v23;
        }

        /// <summary>
        /// メソッド名：MoveCollection
        /// メソッド説明：想定外削除されているものを削除して抜き出し
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <returns></returns>
        public static int MoveCollection(_V716CAbbrCollection sourceList, ref _V23CAbbrCollection destList, int intStartIndex)
        {
            // The first hop uses CreateCollection rather than a move, so the V716 list is
            // converted as a whole. destList and intStartIndex go only to the second hop, whose
            // integer result is returned unchanged.
            _V30CAbbrCollection v716TOv30 = V716toV30.Address.CAbbr.CreateCollection(sourceList);
            int v30TOv23 = v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(v716TOv30, ref destList, intStartIndex);
            return v30TOv23;
        }

        /// <summary>
        /// メソッド名：ConvertItem
        /// メソッド説明：コアに合わせる
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static _V23CAbbr ConvertItem(_V716.CAbbr source, ref _V23CAbbr dest)
        {
            // This starts null so the V716-to-V30 converter supplies the intermediate item through
            // the ref argument. Despite its name, the local on the next line holds that V30 item,
            // not a V23 one.
            _V30CAbbr v716TOv30 = null;
            _V30CAbbr v30TOv23 = V716toV30.Address.CAbbr.ConvertItem(source, ref v716TOv30);
            // The caller's dest is forwarded by ref, so whatever the V30-to-V23 converter assigns
            // to it is visible to the caller as well as returned.
            _V23CAbbr v23 = v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v30TOv23, ref dest);
            return v23;
        }
    }
}
