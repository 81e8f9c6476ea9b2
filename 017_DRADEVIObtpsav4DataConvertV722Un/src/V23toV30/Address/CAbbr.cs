/*
 * Exposes the V23 to V30 address abbreviation conversions under this assembly's namespace. Each of
 * the three methods passes its arguments unchanged to the same-named method of the DataConvertV30
 * V23toV30 Address CAbbr converter and returns that result. Behaviour on null or empty input is
 * therefore that converter's.
 */
using System;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV30.Address
{
	public class CAbbr
	{
		/// <summary>
		/// CAbbrCollection
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DataObjectV30.Device.Address.CAbbrCollection CreateCollection(DataObjectV23.Device.Address.CAbbrCollection sourceList)
		{
			return DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList);
		}

		/// <summary>
		/// CAbbrCollection(リスト)
		/// </summary>
		/// <param name="sourceList"></param>
		/// <param name="destList"></param>
		/// <param name="intStartIndex"></param>
		/// <returns></returns>
		public static Int32 MoveCollection(DataObjectV23.Device.Address.CAbbrCollection sourceList
										, ref DataObjectV30.Device.Address.CAbbrCollection destList
										, Int32 intStartIndex)
		{
			// The start index and the ref destination list are forwarded as given, and the Int32
			// result is returned without change.
			return DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, ref destList, intStartIndex);
		}

		/// <summary>
		/// CAbbr(単品)
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DataObjectV30.Device.Address.CAbbr ConvertItem(DataObjectV23.Device.Address.CAbbr source, ref DataObjectV30.Device.Address.CAbbr dest)
		{
			// Because dest is passed by ref, the converter may replace the caller's dest variable,
			// so rely on the returned CAbbr.
			return DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, ref dest);
		}
	}
}
