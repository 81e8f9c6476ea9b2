/*
 * Exposes the V23-to-V30 address abbreviation conversion in the V77 package by forwarding each
 * call unchanged to the matching DataConvertV30 method, so behaviour and returned values all come
 * from that layer.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV30.Address
{
	public class CAbbr
	{
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection sourceList)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList);
		}
		/// <summary>
		/// The start index and the returned int are passed straight through without any adjustment.
		/// </summary>
		public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection destList, int intStartIndex)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, ref destList, intStartIndex);
		}
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, ref dest);
		}
	}
}
