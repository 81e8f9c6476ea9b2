using System;
using DRADEVIO.OpenApiSDKv3.Outer.Struct;

namespace DRADEVIO.OpenApiSDKv3.Outer
{
	/// <summary>
	/// The counter calls (the Inner table SoapCounter maps them).
	/// </summary>
	public class OpenApiSDKv3_Counter : OpenApiSDKv3
	{
		/// <summary>Reads the device's total counters into opData.GetTotalCounterInf.</summary>
		public int Get_Counter_Total(ref cGetCounterTotalOPData opData, ref int err)
		{
			return Call<object, cGetCounterTotalOPData>("Get_Counter_Total", null, ref opData, ref err);
		}

		/// <summary>Reads the device's counters by paper size into opData.GetSizeCounterInf.</summary>
		public int Get_Counter_Size(ref cGetCounterSizeOPData opData, ref int err)
		{
			return Call<object, cGetCounterSizeOPData>("Get_Counter_Size", null, ref opData, ref err);
		}
	}
}
