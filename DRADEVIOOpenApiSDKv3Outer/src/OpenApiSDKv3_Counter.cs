using System;
using DRADEVIO.OpenApiSDKv3.Outer.Struct;

namespace DRADEVIO.OpenApiSDKv3.Outer
{
	/// <summary>
	/// The counter calls (the Inner tables SoapCounter and, for the _KM writes, SoapSpecial map them).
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

		/// <summary>
		/// Reads the counters of the users of ipData's kind and range; opData.GetUserCounterInf
		/// (and UserCounterParaInf) hold them, an empty list when there are none.
		/// </summary>
		public int Get_User_Counter(cGetUserCounterIPData ipData, ref cGetUserCounterOPData opData, ref int err)
		{
			opData.GetUserCounterInf.AuthCounter = new cUserCounterInf[0];
			int result = Call("Get_User_Counter", ipData, ref opData, ref err);
			opData.UserCounterParaInf = opData.GetUserCounterInf;
			return result;
		}

		/// <summary>Sets the counters of the user ipData.SetUserCounterInf names.</summary>
		public int Set_User_Counter_KM(cSetUserCounterIPData_KM ipData, ref cSetUserCounterOPData_KM opData, ref int err)
		{
			return Call("Set_User_Counter_KM", ipData, ref opData, ref err);
		}

		/// <summary>Resets the counters of the user numbered ipData.AuthNo, or of all users (AllItem).</summary>
		public bool Clear_User_Counter(cClearUserCounterIPData ipData, ref int err)
		{
			object none = new object();
			return Call("Clear_User_Counter", ipData, ref none, ref err) == 1;
		}

		/// <summary>
		/// Reads the counters of the tracks of ipData's kind and range; opData.GetTrackCounterInf
		/// (and TrackCounterParaInf) hold them, an empty list when there are none.
		/// </summary>
		public int Get_Track_Counter(cGetTrackCounterIPData ipData, ref cGetTrackCounterOPData opData, ref int err)
		{
			opData.GetTrackCounterInf.TrackCounter = new cTrackCounterInf[0];
			int result = Call("Get_Track_Counter", ipData, ref opData, ref err);
			opData.TrackCounterParaInf = opData.GetTrackCounterInf;
			return result;
		}

		/// <summary>Sets the counters of the track ipData.SetTrackCounterInf names.</summary>
		public int Set_Track_Counter_KM(cSetTrackCounterIPData_KM ipData, ref cSetTrackCounterOPData_KM opData, ref int err)
		{
			return Call("Set_Track_Counter_KM", ipData, ref opData, ref err);
		}

		/// <summary>Resets the counters of the track numbered ipData.TrackID, or of all tracks (AllItem).</summary>
		public bool Clear_Track_Counter(cClearTrackCounterIPData ipData, ref int err)
		{
			object none = new object();
			return Call("Clear_Track_Counter", ipData, ref none, ref err) == 1;
		}

		/// <summary>Reads the counter settings (the paper sizes counted) into opData.GetCounterInf.</summary>
		public int Get_Counter_Setting(ref cGetCounterSettingOPData opData, ref int err)
		{
			return Call<object, cGetCounterSettingOPData>("Get_Counter_Setting", null, ref opData, ref err);
		}
	}
}
