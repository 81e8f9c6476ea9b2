using System;

namespace DRADEVIO.OpenApiSDKv3.Outer.Struct
{
	/// <summary>first and last entry number</summary>
	public struct cIndexRange
	{
		public long Start;
		public long End;
	}

	/// <summary>first entry (1-based) and count</summary>
	public struct cOffsetRange
	{
		public long Start;
		public long Length;
	}

	/// <summary>which entries of a list to obtain</summary>
	public struct cObtainRange
	{
		public eComObtainType Type;
		public long SpecifiedNo;
		public cOffsetRange OffsetRange;
		public cIndexRange IndexRange;
	}

	/// <summary>Get_Abbr_KM input</summary>
	public struct cGetAbbrIPData_KM
	{
		public bool WellUse;
		public int SearchKey;
		public cObtainRange Range;
		public bool BackUp;
		public string BackUpPassword;
	}

	/// <summary>e-mail destination</summary>
	public struct cEmailMode
	{
		public string To;
	}

	/// <summary>FTP server destination</summary>
	public struct cFtpServerMode
	{
		public string User;
		public string Password;
		public string Folder;
		public string Address;
		public string PortNo;
		public string Proxy;
		public string Anonymous;
		public string Passive;
	}

	/// <summary>SMB destination</summary>
	public struct cSmbMode
	{
		public string Host;
		public string User;
		public string Password;
		public string Folder;
	}

	/// <summary>box destination</summary>
	public struct cBoxMode
	{
		public string Name;
		public string BoxID;
	}

	/// <summary>fax destination</summary>
	public struct cFaxMode
	{
		public string PhoneNumber;
	}

	/// <summary>where an address book entry sends to</summary>
	public struct cAddressInfo
	{
		public string SendMode;
		public cEmailMode EmailMode;
		public cFtpServerMode FtpServerMode;
		public cSmbMode SmbMode;
		public cBoxMode BoxMode;
		public cFaxMode FaxMode;
	}

	/// <summary>send settings of an address book entry</summary>
	public struct cSendConfiguration
	{
		public cAddressInfo AddressInfo;
	}

	/// <summary>an address book entry</summary>
	public struct cAbbr
	{
		public int AbbrNo;
		public string Name;
		public string SearchKey;
		public bool WellUse;
		public cSendConfiguration SendConfiguration;
	}

	/// <summary>list of cAbbr</summary>
	public struct cAbbrInfList
	{
		public short ArraySize;
		public cAbbr[] Abbr;
	}

	/// <summary>Get_Abbr_KM output: the entries read (AbbrList, and the same in AbbrParaInf)</summary>
	public struct cGetAbbrOPData_KM
	{
		public cAbbrInfList AbbrList;
		public cAbbrInfList AbbrParaInf;
	}

	/// <summary>how Regist_Abbr places its entry</summary>
	public struct cCreateCondition
	{
		public bool Auto;
		public bool OverWrite;
	}

	/// <summary>Regist_Abbr input</summary>
	public struct cRegistAbbrIPData
	{
		public cCreateCondition CreateCondition;
		public cAbbr Abbr;
		public bool RegistPassword;
	}

	/// <summary>Regist_Abbr output</summary>
	public struct cRegistAbbrOPData
	{
	}

	/// <summary>what a Delete_ call deletes: the entry numbered DeleteNo, or all (DeleteAll)</summary>
	public struct cComDeleteFlg
	{
		public bool DeleteAll;
		public short DeleteNo;
	}
}
