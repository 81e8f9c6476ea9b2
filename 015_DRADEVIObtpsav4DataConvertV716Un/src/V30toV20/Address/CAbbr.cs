/*
 * Downgrades CAbbr address entries from the Ver3.0 model to Ver2.0 by way of Ver2.3. Each method
 * calls the V30toV23 converter and passes its output to the V23toV20 converter, returning that
 * result. Collections are converted whole into a Ver2.3 collection before being built into, or
 * moved into, the Ver2.0 collection.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV20.Address
{
    public class CAbbr
    {
        /// <summary>
        /// 情報コレクションの作成
        /// </summary>
        /// <param name="sourceList">メールアドレス情報</param>
        /// <returns>メールアドレス情報</returns>
        static public DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection sourceList)
        {
            // The Ver2.3 collection exists only between the two calls. The caller receives just
            // the Ver2.0 collection built from it.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList));
        }

        /// <summary>
        /// 情報コレクションのコピー
        /// </summary>
        /// <param name="sourceList">[IN]コレクション</param>
        /// <param name="destList">[OUT]コレクション</param>
        /// <param name="intStartIndex">[IN]コピー先の開始インデックス</param>
        /// <returns>コピーした件数</returns>
        static public int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // The returned count comes from the V23toV20 MoveCollection. destList is written only
            // by that last step, starting at intStartIndex.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList), ref destList, intStartIndex);
        }


        /// <summary>
        /// 単縮情報アイテムの作成
        /// </summary>
        /// <param name="source">メールアドレス情報(Ver3.0)</param>
        /// <param name="dest">[OUT]メールアドレス情報</param>
        /// <returns>メールアドレス情報</returns>
        static public DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr dest)
        {
            // _dest is typed to the Ver2.3 model (DataObjectV23), not Ver2.0, because it receives
            // the intermediate item. The caller's Ver2.0 dest goes only to the final stage, which
            // may reassign it by ref.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr _dest = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, ref _dest), ref dest);
        }
    }
}
