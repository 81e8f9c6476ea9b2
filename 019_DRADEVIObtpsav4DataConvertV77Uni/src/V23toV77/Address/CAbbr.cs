/*
 * Takes V23 address abbreviations to V77 in two steps: first the DataConvertV30 V23-to-V30
 * converter, then the V30-to-V77 converter, with each step's output feeding the next.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV77.Address
{
	public class CAbbr
	{
		public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection sourceList)
		{
			return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList));
		}
		public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbrCollection destList, int intStartIndex)
		{
			// The whole source list is first converted with CreateCollection, not moved. The
			// V30-to-V77 MoveCollection then receives that converted list together with destList
			// and intStartIndex.
			return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), ref destList, intStartIndex);
		}
		public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CAbbr dest)
		{
			// The V30 intermediate starts as null and is dropped after the call; only dest, passed
			// on by reference, is shared with the caller.
			psa.v3.DataObjectV30.Device.Address.CAbbr cabbr = null;
			return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, ref cabbr), ref dest);
		}
	}
}
