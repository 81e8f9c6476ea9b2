/*
 * Converts V23 address abbreviations to V722 in two steps. Each method first runs the
 * DataConvertV30 V23 to V30 converter, then hands its result to the V30 to V722 converter. The
 * intermediate V30 objects are not kept by these methods.
 */
using System;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.Address;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV722.Address
{
	public class CAbbr
	{
		/// <summary>
		/// CAbbrCollection
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DataObjectV722.Device.Address.CAbbrCollection CreateCollection(DataObjectV23.Device.Address.CAbbrCollection sourceList)
		{
			// The V30 collection returned by the first step is the only input to the second.
			return DataConvertV722.UnityToUnity.V30toV722.Address.CAbbr.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList));
		}

		/// <summary>
		/// CAbbrCollection(リスト)
		/// </summary>
		/// <param name="sourceList"></param>
		/// <param name="destList"></param>
		/// <param name="intStartIndex"></param>
		/// <returns></returns>
		public static Int32 MoveCollection(DataObjectV23.Device.Address.CAbbrCollection sourceList, ref DataObjectV722.Device.Address.CAbbrCollection destList, Int32 intStartIndex)
		{
			// The source first becomes a whole V30 collection through CreateCollection. That
			// collection, not the V23 list, is then moved into destList from intStartIndex.
			return DataConvertV722.UnityToUnity.V30toV722.Address.CAbbr.MoveCollection(DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), ref destList, intStartIndex);
		}

		/// <summary>
		/// CAbbr(単品)
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DataObjectV722.Device.Address.CAbbr ConvertItem(DataObjectV23.Device.Address.CAbbr source, ref DataObjectV722.Device.Address.CAbbr dest)
		{
			// oV30 starts null, so the first step gets no V30 object to fill; the value that step
			// returns, not this variable, feeds the second step.
			DataObjectV30.Device.Address.CAbbr oV30 = null;
			return DataConvertV722.UnityToUnity.V30toV722.Address.CAbbr.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, ref oV30), ref dest);
		}

	}
}
