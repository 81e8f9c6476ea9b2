/*
 * Converts address book entries from V77 to V23 in two hops. Each method first maps the V77 data
 * to V30 with the V77toV30 converter, then hands that V30 result to the V30toV23 converter and
 * returns what it produces. No field mapping happens here, so any change to the V77-to-V23 result
 * belongs in one of the two hop converters.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;

using DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV23.Address
{
	/// <summary>
	/// アドレス帳機能のクラスをV77からV23へ変換するコンバート処理
	/// </summary>
	public class CAbbr
	{
		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection sourceList)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(
						V77toV30.Address.CAbbr.CreateCollection(sourceList));
		}

		public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection destList, int intStartIndex)
		{
			// The return value comes unchanged from the V30toV23 MoveCollection, which receives
			// the start index exactly as given.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(
						V77toV30.Address.CAbbr.CreateCollection(sourceList), ref destList, intStartIndex);
		}

		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr dest)
		{
			// The V30 intermediate is a local that is passed in as null.
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr DestV30 = null;
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(
					V77toV30.Address.CAbbr.ConvertItem(source, ref DestV30), ref dest);
		}
	}
}
