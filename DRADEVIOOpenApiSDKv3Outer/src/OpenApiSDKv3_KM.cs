using System;
using DRADEVIO.OpenApiSDKv3.Outer.Struct;

namespace DRADEVIO.OpenApiSDKv3.Outer
{
	/// <summary>
	/// The calls of the _KM family (the reads of whole lists that the Inner tables map).
	/// </summary>
	public class OpenApiSDKv3_KM : OpenApiSDKv3_Counter
	{
		/// <summary>
		/// Reads the address book entries of ipData's range; opData.AbbrList (and AbbrParaInf) hold
		/// them, an empty list when there are none.
		/// </summary>
		public int Get_Abbr_KM(cGetAbbrIPData_KM ipData, ref cGetAbbrOPData_KM opData, ref int err)
		{
			opData.AbbrList.Abbr = new cAbbr[0];
			int result = Call("Get_Abbr_KM", ipData, ref opData, ref err);
			opData.AbbrParaInf = opData.AbbrList;
			return result;
		}

		/// <summary>
		/// Reads the users of ipData's kind and range; opData.UserAuthSettingList (and
		/// UserAuthParaInf) hold them, an empty list when there are none.
		/// </summary>
		public int Get_UserAuth_Setting_KM(cGetUserAuthSettingIPData_KM ipData, ref cGetUserAuthSettingOPData_KM opData, ref int err)
		{
			opData.UserAuthSettingList.AuthSetting = new cUserAuthSetting[0];
			int result = Call("Get_UserAuth_Setting_KM", ipData, ref opData, ref err);
			opData.UserAuthParaInf = opData.UserAuthSettingList;
			return result;
		}

		/// <summary>
		/// Reads the tracks of ipData's kind and range; opData.TrackSettingList (and TrackParaInf)
		/// hold them, an empty list when there are none.
		/// </summary>
		public int Get_Track_Setting_KM(cGetTrackSettingIPData_KM ipData, ref cGetTrackSettingOPData_KM opData, ref int err)
		{
			opData.TrackSettingList.Track = new cTrackSetting[0];
			int result = Call("Get_Track_Setting_KM", ipData, ref opData, ref err);
			opData.TrackParaInf = opData.TrackSettingList;
			return result;
		}

		/// <summary>
		/// Reads the program keys (or, with GetKeyType SendTemporary, the kept send settings) of
		/// ipData's group and range; opData.KeyList (and KeyParaInf) hold them, an empty list when
		/// there are none.
		/// </summary>
		public int Get_ProgramKey_KM(cGetProgramKeyIPData_KM ipData, ref cGetProgramKeyOPData_KM opData, ref int err)
		{
			opData.KeyList.ProgramKey = new cProgramKey[0];
			int result = Call("Get_ProgramKey_KM_" + WireText(ipData.GetKeyType), ipData, ref opData, ref err);
			opData.KeyParaInf = opData.KeyList;
			return result;
		}
	}
}
