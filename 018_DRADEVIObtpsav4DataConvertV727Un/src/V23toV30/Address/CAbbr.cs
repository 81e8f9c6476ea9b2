/*
 * Exposes V23-to-V30 conversion of abbreviated address entries and their collections under this
 * assembly's namespace. Every call is forwarded, with arguments unchanged, to the matching CAbbr
 * method of the v3 DataConvertV30 converter. Results, counts and any change to ref arguments come
 * entirely from that converter.
 */
using Source = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address;
using Dest = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV30.Address
{
    /// <summary>
    /// Holds no state, and each static method is a one-line pass-through. Behaviour on null or
    /// empty input is whatever the v3 converter does.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// CAbbrCollectionをV23からV30へ変換する
        /// </summary>
        /// <param name="sourceList">変換前データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.CAbbrCollection CreateCollection(Source.CAbbrCollection sourceList)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList);
        }

        /// <summary>
        /// CAbbrCollectionをV23からV30へ変換して、対象配列に指定位置からコピーする
        /// </summary>
        /// <param name="sourceList">変換前データ</param>
        /// <param name="destList">変換後データ</param>
        /// <param name="intStartIndex">コピー対象配列の開始位置</param>
        /// <returns>変換したデータ数</returns>
        public static int MoveCollection(Source.CAbbrCollection sourceList, ref Dest.CAbbrCollection destList, int intStartIndex)
        {
            // destList is passed on by ref, so if the v3 converter assigns a different collection,
            // the caller sees it. intStartIndex is forwarded untouched.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        /// <summary>
        /// CAbbrをV23からV30へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.CAbbr ConvertItem(Source.CAbbr source, ref Dest.CAbbr dest)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, ref dest);
        }
    }
}
