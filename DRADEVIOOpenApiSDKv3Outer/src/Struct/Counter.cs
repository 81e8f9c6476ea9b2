using System;

namespace DRADEVIO.OpenApiSDKv3.Outer.Struct
{
	/// <summary>one counter: its kind and count</summary>
	public struct cCounterInf
	{
		public string Type;
		public string Count;
	}

	/// <summary>list of the total counters</summary>
	public struct cTotalCounterList
	{
		public short ArraySize;
		public cCounterInf[] TotalCounter;
	}

	/// <summary>list of the copy counters</summary>
	public struct cCopyCounterList
	{
		public short ArraySize;
		public cCounterInf[] CopyCounter;
	}

	/// <summary>list of the print counters</summary>
	public struct cPrintCounterList
	{
		public short ArraySize;
		public cCounterInf[] PrintCounter;
	}

	/// <summary>list of the scan and fax counters</summary>
	public struct cScanFaxCounterList
	{
		public short ArraySize;
		public cCounterInf[] ScanFaxCounter;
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
}
