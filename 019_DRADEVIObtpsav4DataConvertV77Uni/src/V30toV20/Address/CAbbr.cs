/*
 * Converts V30 address abbreviation data down to V20 by going through V23. The V30toV23 converter
 * produces a V23 object or collection, and the V23toV20 converter turns that into the V20
 * DataObject type. All three methods only wire these stages together; the V23 form lives just for
 * the call.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV20.Address
{
  using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address;
  using DRADEVIO.bt.psa.v2.DataObject.Device.Address;
  using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address;
  using V2 = DRADEVIO.bt.psa.v2;
  using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20;

  /// <summary>
  /// CAbbrのV30toV20のデータ変換クラス
  /// </summary>
  public class CAbbr
  {
    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="sourceList">変換元のデータ</param>
    /// <returns>変換後のデータ</returns>
    public static CAbbrCollection CreateCollection(
      DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection sourceList)
    {
      // The full V30 list becomes a V23 collection, from which the V20 collection is built.
      return V23toV20.Address.CAbbr.CreateCollection(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList));
    }

    /// <summary>
    /// V30toV20に変換しリストに格納
    /// </summary>
    /// <param name="sourceList">変換元のデータ</param>
    /// <param name="destList">変換後データ格納先</param>
    /// <param name="intStartIndex">開始番号</param>
    /// <returns>取得データの数</returns>
    public static int MoveCollection(
      DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection sourceList,
      ref CAbbrCollection destList,
      int intStartIndex)
    {
      // A complete V23 collection is built first; only the V23toV20 stage writes into destList
      // from intStartIndex and supplies the returned count.
      return V23toV20.Address.CAbbr.MoveCollection(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList),
        ref destList,
        intStartIndex);
    }

    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後のデータ</returns>
    public static V2.DataObject.Device.Address.CAbbr ConvertItem(
      DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr source,
      ref V2.DataObject.Device.Address.CAbbr dest)
    {
      // O:1回目, N:2回目 型違いのため、一度別の型に変換させる
      V2.DataObjectV23.Device.Address.CAbbr tmp = null;
      // tmp only fills the first stage's ref slot. That stage's return value feeds the second
      // stage, which may replace dest through ref.
      return V23toV20.Address.CAbbr.ConvertItem(
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, ref tmp),
        ref dest);
    }
  }
}
