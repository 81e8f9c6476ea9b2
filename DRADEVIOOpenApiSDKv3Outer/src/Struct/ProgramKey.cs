using System;
using System.Xml.Serialization;

namespace DRADEVIO.OpenApiSDKv3.Outer.Struct
{
	/// <summary>which program keys Get_ProgramKey_KM reads (its RequestItem); the callers' names of the stored keys stand together</summary>
	public enum eComProgramKeyType
	{
		[XmlEnum("ProgramKey")]
		ProgramKey,
		ALL = ProgramKey,
		DO_NOT_USE = ProgramKey,
		SPECIFIEDKEY = ProgramKey,
		/// <summary>the send settings kept for one job</summary>
		[XmlEnum("SendTemporary")]
		SendTemporary
	}

	/// <summary>
	/// which send group a list read means (its *ListCondition/SendGroup: the entries that send
	/// scans, or faxes); the callers' names of the first and of the second group stand together
	/// </summary>
	public enum eComSendGroup
	{
		[XmlEnum("Scan")]
		PERSONAL_GROUP,
		Send = PERSONAL_GROUP,
		DEVICESETTING = PERSONAL_GROUP,
		[XmlEnum("Fax")]
		PUBLIC_GROUP,
		NoSend = PUBLIC_GROUP,
		DISPSETTING = PUBLIC_GROUP,
		[XmlEnum("All")]
		AllGroupAbbrs,
		UnSet
	}

	/// <summary>Get_ProgramKey_KM input</summary>
	public struct cGetProgramKeyIPData_KM
	{
		public eComProgramKeyType GetKeyType;
		public cObtainRange Range;
		public eComSendGroup SendGroup;
		public bool GetReferAuth;
		public bool BackUp;
		public string BackUpPassword;
	}

	/// <summary>Get_ProgramKey_KM output: the keys read (KeyList, and the same in KeyParaInf)</summary>
	public struct cGetProgramKeyOPData_KM
	{
		public cProgramKeyList KeyList;
		public cProgramKeyList KeyParaInf;
	}

	/// <summary>list of cProgramKey</summary>
	public struct cProgramKeyList
	{
		public short ArraySize;
		public cProgramKey[] ProgramKey;
	}

	/// <summary>a program key (a stored job: scan, print, send and fax settings)</summary>
	public struct cProgramKey
	{
		public int KeyNo;
		public string ReferAuthority;
		public string Name;
		public string EnableScanSetting;
		public string EnableCommunicationSetting;
		public cJobCommonConfiguration JobCommonConfiguration;
		public cScanConfiguration ScanConfiguration;
		public cPrintConfiguration PrintConfiguration;
		public cSendConfiguration SendConfiguration;
		public cFaxConfiguration FaxConfiguration;
		public cReferLicence ReferLicence;
	}

	/// <summary>the job settings of a program key</summary>
	public struct cJobCommonConfiguration
	{
		public cJobInfo JobInfo;
		public cColorInfo ColorInfo;
		public cImageAdjust ImageAdjust;
	}

	/// <summary>the job name</summary>
	public struct cJobInfo
	{
		public string JobName;
	}

	/// <summary>colour mode</summary>
	public struct cColorInfo
	{
		public string Auto;
		public string Mode;
	}

	/// <summary>image density settings</summary>
	public struct cImageAdjust
	{
		public string AutoExpo;
		public string Brightness;
		public string Density;
		public string MonochromeDensity;
		public string BackGroundDensity;
	}

	/// <summary>the scan settings of a program key</summary>
	public struct cScanConfiguration
	{
		public string DuplexMode;
		public string CoverAndDuplex;
		public string DividedReading;
		public string Thick;
		public string NoImageAreaErase;
		public string FullRangeImage;
		public string DoneStamp;
		public cOriginalOrientation OriginalOrientation;
		public cOriginalImage OriginalImage;
		public cOriginalSize OriginalSize;
		public string SpecialOriginModeType;
		public cResolution Resolution;
		public cZoom Zoom;
		public string FileFormat;
		public string PdfMergeType;
		public string OutputPageMode;
		public cOriginalErase OriginalErase;
		public cBind Bind;
		public cBookCopy BookCopy;
	}

	/// <summary>original direction</summary>
	public struct cOriginalOrientation
	{
		public string Direction;
	}

	/// <summary>original image type</summary>
	public struct cOriginalImage
	{
		public string Type;
	}

	/// <summary>original size</summary>
	public struct cOriginalSize
	{
		public string Auto;
		public string SizeCode;
		public cDimension Dimension;
		public string FeedDirection;
	}

	/// <summary>a size in X and Y</summary>
	public struct cDimension
	{
		public short X;
		public short Y;
	}

	/// <summary>scan resolution</summary>
	public struct cResolution
	{
		public string Type;
	}

	/// <summary>frame and edge erase</summary>
	public struct cOriginalErase
	{
		public string FrameErase;
		public string Center;
		public string Top;
		public string Bottom;
		public string Left;
		public string Right;
	}

	/// <summary>binding position</summary>
	public struct cBind
	{
		public string Auto;
		public string Direction;
	}

	/// <summary>book copy settings</summary>
	public struct cBookCopy
	{
		public string Enable;
		public string BookCopyType;
		public string Bind;
	}

	/// <summary>the print settings of a program key</summary>
	public struct cPrintConfiguration
	{
		public cTextPrintInfo TextPrintInfo;
	}

	/// <summary>the stamps printed on the pages</summary>
	public struct cTextPrintInfo
	{
		public cStamp Stamp;
		public cDateStamp DateStamp;
		public cPageStamp PageStamp;
		public cHeaderFooterStamp HeaderFooterStamp;
	}

	/// <summary>a stamp</summary>
	public struct cStamp
	{
		public string Enable;
		public string Only1stPage;
		public string TypeSelect;
		public string Type;
		public string DownloadFileID;
		public string Position;
		public cPositionAdjust PositionAdjust;
		public string CharacterSize;
		public string Color;
	}

	/// <summary>the shift of a stamp</summary>
	public struct cPositionAdjust
	{
		public cPositionAdjustValue Horizontal;
		public cPositionAdjustValue Vertical;
	}

	/// <summary>a shift in one direction</summary>
	public struct cPositionAdjustValue
	{
		public string Enable;
		public string Direction;
		public string Value;
	}

	/// <summary>the date stamp</summary>
	public struct cDateStamp
	{
		public string Enable;
		public string Only1stPage;
		public string DateType;
		public string TimeType;
		public string CharacterPoint;
		public string Position;
		public cPositionAdjust PositionAdjust;
		public string Color;
	}

	/// <summary>the page number stamp</summary>
	public struct cPageStamp
	{
		public string Enable;
		public string Type;
		public string StartPage;
		public string StartChapter;
		public string Position;
		public cPositionAdjust PositionAdjust;
		public string Color;
		public string CharacterPoint;
	}

	/// <summary>the header or footer stamp</summary>
	public struct cHeaderFooterStamp
	{
		public string Enable;
		public string HeaderFooterID;
	}

	/// <summary>the fax settings of a program key</summary>
	public struct cFaxConfiguration
	{
		public cFaxCommonMode FaxCommonMode;
		public cFaxSendMode FaxSendMode;
		public cNetworkFaxMode NetworkFaxMode;
		public cIfaxMode IfaxMode;
	}

	/// <summary>fax line settings</summary>
	public struct cFaxCommonMode
	{
		public string FaxCapability;
		public cCommLine CommLine;
		public string Overseas;
		public string Ecm;
		public string V34Modem;
		public string Check;
	}

	/// <summary>the fax line</summary>
	public struct cCommLine
	{
		public string Auto;
		public string Line;
	}

	/// <summary>fax send settings</summary>
	public struct cFaxSendMode
	{
		public string PasswordSend;
		public string FCode;
		public cTimer Timer;
		public string TxSUB;
		public string TxPWD;
	}

	/// <summary>timer send</summary>
	public struct cTimer
	{
		public string Enable;
		public cTimeAccessValue TimeAccessValue;
	}

	/// <summary>an hour and minute</summary>
	public struct cTimeAccessValue
	{
		public string Hour;
		public string Minute;
	}

	/// <summary>network fax model</summary>
	public struct cNetworkFaxMode
	{
		public string Model;
	}

	/// <summary>Internet fax settings</summary>
	public struct cIfaxMode
	{
		public cCapability Capability;
	}

	/// <summary>what the Internet fax receiver can take</summary>
	public struct cCapability
	{
		public string IfaxCapability;
		public cResolutionCapability ResolutionCapability;
		public cPaperCapability PaperCapability;
		public cCompression Compression;
	}

	/// <summary>resolutions the receiver takes</summary>
	public struct cResolutionCapability
	{
		public string Resol200_100;
		public string Resol200_200;
		public string Resol400_400;
		public string Resol600_600;
	}

	/// <summary>paper widths the receiver takes</summary>
	public struct cPaperCapability
	{
		public string FaxOriginalWidth1;
		public string FaxOriginalWidth2;
		public string FaxOriginalWidth3;
	}

	/// <summary>compressions the receiver takes</summary>
	public struct cCompression
	{
		public string Mh;
		public string Mr;
		public string Mmr;
		public string Jbig;
	}

	/// <summary>the refer licence of a program key</summary>
	public struct cReferLicence
	{
		public string UseReferLicence;
		public string ReferGroupNo;
		public string ReferPossibleLevel;
	}

	/// <summary>the zoom of a scan</summary>
	public struct cZoom
	{
		public string Auto;
		public cXYZoom XYZoom;
	}

	/// <summary>a zoom in X and Y</summary>
	public struct cXYZoom
	{
		public short X;
		public short Y;
	}

	/// <summary>how a program key names its destination (TargetAddressType)</summary>
	public enum eTargetAddressType { AbbrNo, Abbr = AbbrNo }

	/// <summary>Regist_ProgramKey input</summary>
	public struct cRegistProgramKeyIPData
	{
		public eComProgramKeyType KeyType;
		public cCreateCondition CreateCondition;
		public cProgramKey ProgramKey;
		public bool RegistPassword;
	}

	/// <summary>Regist_ProgramKey output</summary>
	public struct cRegistProgramKeyOPData
	{
	}

	/// <summary>the configuration of the program keys</summary>
	public struct cProgramKeyConfiguration
	{
		public cListConfiguration ProgramKey;
	}

	/// <summary>Get_ProgramKeyConfiguration output</summary>
	public struct cGetProgramKeyConfigurationOPData
	{
		public cProgramKeyConfiguration KeyConfiguration;
	}
}
