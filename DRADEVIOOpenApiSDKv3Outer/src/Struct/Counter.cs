using System;
using System.Xml.Serialization;

namespace DRADEVIO.OpenApiSDKv3.Outer.Struct
{
	/// <summary>one total counter: its kind and count</summary>
	public struct cVariousTotalCounter
	{
		public string Type;
		public string Count;
	}

	/// <summary>one copy counter: its kind and count</summary>
	public struct cVariousCopyCounter
	{
		public string Type;
		public string Count;
	}

	/// <summary>one print counter: its kind and count</summary>
	public struct cVariousPrintCounter
	{
		public string Type;
		public string Count;
	}

	/// <summary>one scan and fax counter: its kind and count</summary>
	public struct cVariousScanFaxCounter
	{
		public string Type;
		public string Count;
	}

	/// <summary>list of the total counters</summary>
	public struct cTotalCounterList
	{
		public short ArraySize;
		public cVariousTotalCounter[] TotalCounter;
	}

	/// <summary>list of the copy counters</summary>
	public struct cCopyCounterList
	{
		public short ArraySize;
		public cVariousCopyCounter[] CopyCounter;
	}

	/// <summary>list of the print counters</summary>
	public struct cPrintCounterList
	{
		public short ArraySize;
		public cVariousPrintCounter[] PrintCounter;
	}

	/// <summary>list of the scan and fax counters</summary>
	public struct cScanFaxCounterList
	{
		public short ArraySize;
		public cVariousScanFaxCounter[] ScanFaxCounter;
	}

	/// <summary>the device's total counters</summary>
	public struct cTotalCounterInf
	{
		public cTotalCounterList TotalCounterList;
		public cCopyCounterList CopyCounterList;
		public cPrintCounterList PrintCounterList;
		public cScanFaxCounterList ScanFaxCounterList;
	}

	/// <summary>Get_Counter_Total output</summary>
	public struct cGetCounterTotalOPData
	{
		public cTotalCounterInf GetTotalCounterInf;
	}

	/// <summary>the count of one paper size and type</summary>
	public struct cBySizeCounterInfo
	{
		public string Index;
		public string SizeCode;
		public string PaperType;
		public string Count;
	}

	/// <summary>list of cBySizeCounterInfo</summary>
	public struct cBySizeCounterInfList
	{
		public short ArraySize;
		public cBySizeCounterInfo[] BySizeCounterInfo;
	}

	/// <summary>Get_Counter_Size output</summary>
	public struct cGetCounterSizeOPData
	{
		public cBySizeCounterInfList GetSizeCounterInf;
	}

	/// <summary>which users a counter call means (UserType)</summary>
	public enum eCounterUserType
	{
		[XmlEnum("All")]
		COUNTER_USER_ALL,
		[XmlEnum("User")]
		User,
		NameCounter = User,
		MFP_USER = User,
		[XmlEnum("Public")]
		PUBLIC,
		PUBLICUSER = PUBLIC
	}

	/// <summary>the counters of one user</summary>
	public struct cUserCounterInf
	{
		public string AuthNo;
		public string UserType;
		public cTotalCounterList TotalCounterList;
		public cCopyCounterList CopyCounterList;
		public cPrintCounterList PrintCounterList;
		public cScanFaxCounterList ScanFaxCounterList;
	}

	/// <summary>list of cUserCounterInf</summary>
	public struct cUserCounterInfList
	{
		public short ArraySize;
		public cUserCounterInf[] AuthCounter;
	}

	/// <summary>Get_User_Counter input</summary>
	public struct cGetUserCounterIPData
	{
		public eCounterUserType UserType;
		public cObtainRange ObtainCondition;
	}

	/// <summary>Get_User_Counter output: the counters read (GetUserCounterInf, and the same in UserCounterParaInf)</summary>
	public struct cGetUserCounterOPData
	{
		public cUserCounterInfList GetUserCounterInf;
		public cUserCounterInfList UserCounterParaInf;
	}

	/// <summary>Clear_User_Counter input: the user numbered AuthNo, or all users (AllItem)</summary>
	public struct cClearUserCounterIPData
	{
		public bool AllItem;
		public eCounterUserType UserType;
		public short AuthNo;
	}

	/// <summary>Set_User_Counter_KM input</summary>
	public struct cSetUserCounterIPData_KM
	{
		public bool BackUp;
		public string BackUpPassword;
		public cUserCounterInf SetUserCounterInf;
	}

	/// <summary>Set_User_Counter_KM output</summary>
	public struct cSetUserCounterOPData_KM
	{
	}

	/// <summary>the counters of one track</summary>
	public struct cTrackCounterInf
	{
		public string TrackType;
		public string TrackID;
		public cTotalCounterList TotalCounterList;
		public cCopyCounterList CopyCounterList;
		public cPrintCounterList PrintCounterList;
		public cScanFaxCounterList ScanFaxCounterList;
	}

	/// <summary>list of cTrackCounterInf</summary>
	public struct cTrackCounterInfList
	{
		public short ArraySize;
		public cTrackCounterInf[] TrackCounter;
	}

	/// <summary>Get_Track_Counter input</summary>
	public struct cGetTrackCounterIPData
	{
		public eComTrackType TrackType;
		public cObtainRange ObtainCondition;
	}

	/// <summary>Get_Track_Counter output: the counters read (GetTrackCounterInf, and the same in TrackCounterParaInf)</summary>
	public struct cGetTrackCounterOPData
	{
		public cTrackCounterInfList GetTrackCounterInf;
		public cTrackCounterInfList TrackCounterParaInf;
	}

	/// <summary>Clear_Track_Counter input: the track numbered TrackID, or all tracks (AllItem)</summary>
	public struct cClearTrackCounterIPData
	{
		public bool AllItem;
		public eComTrackType TrackType;
		public short TrackID;
	}

	/// <summary>Set_Track_Counter_KM input</summary>
	public struct cSetTrackCounterIPData_KM
	{
		public cTrackCounterInf SetTrackCounterInf;
		public bool BackUp;
		public string BackUpPassword;
	}

	/// <summary>Set_Track_Counter_KM output</summary>
	public struct cSetTrackCounterOPData_KM
	{
	}

	/// <summary>err of Set_User_Counter_KM</summary>
	public enum eSetUserCounterError
	{
		NON = 1
	}

	/// <summary>err of Clear_User_Counter</summary>
	public enum eClearUserCounterError
	{
		NON = 1
	}

	/// <summary>err of Set_Track_Counter_KM</summary>
	public enum eSetTrackCounterError
	{
		NON = 1
	}
}
