/*
 * Converts V30 address-book abbreviation entries and their collections down to the V20 model by
 * way of V23. Each method runs the V30-to-V23 converter and passes its result to the V23-to-V20
 * converter. The V20 types live in the v2 DataObject namespace, separate from the DataObjectV23
 * types used in between.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV20.Address
{
	public class CAbbr
	{
		/// <summary>
		/// コレクション作成
		/// </summary>
		/// <param name="sourceList">変換元リスト</param>
		public static DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection sourceList)
		{
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection list2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList);

			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(list2);
		}


		/// <summary>
		/// リスト移動
		/// </summary>
		/// <param name="sourceList">移動元リスト</param>
		/// <param name="destList">移動先のリスト</param>
		/// <param name="intStartIndex">移動を開始するターゲット番号</param>
		/// <returns>移動完了数</returns>
		public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection destList, int intStartIndex)
		{
			// The full source is converted to a V23 collection first. intStartIndex is applied
			// only by the V23-to-V20 MoveCollection, whose count is returned.
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection list2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList);

			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(list2, ref destList, intStartIndex);
		}





		/// <summary>
		/// アドレスブック
		/// </summary>
		public static DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr dest)
		{
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr source2 = null;
			// source2 is overwritten by the return value, so the V23 entry used next is the one
			// this call returns.
			source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, ref source2);

			// dest goes by ref, so the V23-to-V20 step can assign the caller's variable.
			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(source2, ref dest);
		}


	}
}
