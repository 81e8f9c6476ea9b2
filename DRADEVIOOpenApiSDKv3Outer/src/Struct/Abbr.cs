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
		public int PortNo;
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
		public long BoxID;
	}

	/// <summary>fax destination</summary>
	public struct cFaxMode
	{
		public string PhoneNumber;
	}

	/// <summary>the notification of a send</summary>
	public struct cNotificationMode
	{
		public string Notification;
		public cEmailMode EmailMode;
	}

	/// <summary>the subject and text of an e-mail</summary>
	public struct cEmailInfo
	{
		public string SubjectNo;
		public string ContentsNo;
	}

	/// <summary>SIP fax destination</summary>
	public struct cSipFaxMode
	{
		public string PhoneNumber;
	}

	/// <summary>IP address fax destination</summary>
	public struct cIPAddressFaxMode
	{
		public string Host;
		public string PortNo;
	}

	/// <summary>WebDAV destination</summary>
	public struct cWebDavMode
	{
		public string User;
		public string Password;
		public string Folder;
		public string Address;
		public string PortNo;
		public string Proxy;
		public string Ssl;
	}

	/// <summary>Internet fax destination</summary>
	public struct cIfaxAddress
	{
		public string To;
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
		public cSipFaxMode SipFaxMode;
		public cIPAddressFaxMode IPAddressFaxMode;
		public cWebDavMode WebDavMode;
		public cIfaxAddress IfaxMode;
		public int AbbrNo;
		public int GroupAbbrNo;
		public string SmimeData;
	}

	/// <summary>send settings of an address book entry</summary>
	public struct cSendConfiguration
	{
		public string SendGroup;
		public eTargetAddressType TargetAddressType;
		public cNotificationMode NotificationMode;
		public cEmailInfo EmailInfo;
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

	/// <summary>what a group of address book entries sends (SendGroup)</summary>
	public enum eAbbrSendGroup { Scan, Fax, Group }

	public enum eModelType { CLR, BW }

	/// <summary>the numbers of the address book entries of a group</summary>
	public struct cAbbrNoList
	{
		public short ArraySize;
		public short[] AbbrNo;
	}

	/// <summary>a group of address book entries</summary>
	public struct cGroupAbbr
	{
		public short GroupAbbrNo;
		public string Name;
		public eAbbrSendGroup SendGroup;
		public cAbbrNoList AbbrNoList;
		public eModelType Model;
		public cReferLicence ReferLicence;
	}

	/// <summary>list of cGroupAbbr</summary>
	public struct cGroupAbbrList
	{
		public short ArraySize;
		public cGroupAbbr[] GroupAbbr;
	}

	/// <summary>Get_GroupAbbr input</summary>
	public struct cGetGroupAbbrIPData
	{
		public cObtainRange Range;
		public eComSendGroup SendGroup;
	}

	/// <summary>Get_GroupAbbr output: the groups read (GroupAbbrList, and the same in GroupAbbrParaInf)</summary>
	public struct cGetGroupAbbrOPData
	{
		public cGroupAbbrList GroupAbbrList;
		public cGroupAbbrList GroupAbbrParaInf;
	}

	/// <summary>Regist_GroupAbbr input</summary>
	public struct cRegistGroupAbbrIPData
	{
		public cCreateCondition CreateCondition;
		public cGroupAbbr GroupAbbr;
	}

	/// <summary>Regist_GroupAbbr output</summary>
	public struct cRegistGroupAbbrOPData
	{
	}

	/// <summary>whether the device has a list, how many entries it takes and whether users may edit it</summary>
	public struct cListConfiguration
	{
		public string Support;
		public string MaxValue;
		public string UserEdit;
	}

	/// <summary>the configuration of the address book and its groups</summary>
	public struct cAbbrConfiguration
	{
		public cListConfiguration Abbr;
		public cListConfiguration GroupAbbr;
	}

	/// <summary>Get_AbbrConfiguration output</summary>
	public struct cGetAbbrConfigurationOPData
	{
		public cAbbrConfiguration AbbrConfiguration;
	}
}
