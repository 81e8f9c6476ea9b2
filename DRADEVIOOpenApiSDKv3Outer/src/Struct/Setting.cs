using System;

namespace DRADEVIO.OpenApiSDKv3.Outer.Struct
{
	/// <summary>a date and time</summary>
	public struct cComTime
	{
		public string Year;
		public string Month;
		public string Day;
		public string Hour;
		public string Minute;
		public string Second;
	}

	/// <summary>summer time</summary>
	public struct cSummerTime
	{
		public string Enable;
	}

	/// <summary>the device's date and time setting</summary>
	public struct cDateTimePermanentInf
	{
		public cComTime DateTime;
		public cSummerTime SummerTime;
	}

	/// <summary>Get_DateTime_Setting output</summary>
	public struct cGetDateTimeSettingOPData
	{
		public cDateTimePermanentInf GetDateTimeInf;
	}

	/// <summary>Set_DateTime_Setting input</summary>
	public struct cSetDateTimeSettingIPData
	{
		public cDateTimePermanentInf SetDateTimeInf;
		public int DateTimeFlag;
	}

	/// <summary>Set_DateTime_Setting output</summary>
	public struct cSetDateTimeSettingOPData
	{
	}
}
