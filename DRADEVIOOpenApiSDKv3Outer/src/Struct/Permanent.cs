using System;
using System.Xml.Serialization;

namespace DRADEVIO.OpenApiSDKv3.Outer.Struct
{
	// The device's settings (GetDevicePermanentSetting and SetDevicePermanentSetting by RequestItem)
	// and information (GetDeviceInfo, GetDeviceInfoDetail and the status reads): each struct has the
	// fields of the data object that 160's converters copy it to and from by field name
	// (CDataNameConverter names the exceptions), a nested data object as a nested struct and a
	// collection as a list struct (ArraySize and the array of its entries).

	/// <summary>Get_AdminPermanent_Setting output</summary>
	public struct cGetAdminPermanentSettingOPData
	{
		public cAdminPermanentInf GetAdminInf;
	}

	/// <summary>Set_AdminPermanent_Setting input</summary>
	public struct cSetAdminPermanentSettingIPData
	{
		public cAdminPermanentInf SetAdminInf;
	}

	/// <summary>Set_AdminPermanent_Setting output</summary>
	public struct cSetAdminPermanentSettingOPData
	{
	}

	/// <summary>Get_Alert_Setting output</summary>
	public struct cGetAlertSettingOPData
	{
		public cAlertPermanentInf GetAlertInf;
	}

	/// <summary>Set_Alert_Setting input</summary>
	public struct cSetAlertSettingIPData
	{
		public cAlertPermanentInf SetAlertInf;
	}

	/// <summary>Set_Alert_Setting output</summary>
	public struct cSetAlertSettingOPData
	{
	}

	/// <summary>Get_AuthPermanent_Setting output</summary>
	public struct cGetAuthPermanentSettingOPData
	{
		public cAuthPermanentInf GetAuthInf;
	}

	/// <summary>Set_AuthPermanent_Setting input</summary>
	public struct cSetAuthPermanentSettingIPData
	{
		public cAuthPermanentInf SetAuthInf;
	}

	/// <summary>Set_AuthPermanent_Setting output</summary>
	public struct cSetAuthPermanentSettingOPData
	{
	}

	/// <summary>Get_Fax_Setting output</summary>
	public struct cGetFaxSettingOPData
	{
		public cFaxPermanentInf GetFaxInf;
	}

	/// <summary>Set_Fax_Setting input</summary>
	public struct cSetFaxSettingIPData
	{
		public cFaxPermanentInf SetFaxInf;
	}

	/// <summary>Set_Fax_Setting output</summary>
	public struct cSetFaxSettingOPData
	{
	}

	/// <summary>Get_OperationLevel_Setting output</summary>
	public struct cGetOperationSettingOPData
	{
		public cOperationLevelPermanentInf GetOperationLevelInf;
	}

	/// <summary>Set_OperationLevel_Setting input</summary>
	public struct cSetOperationLevelSettingIPData
	{
		public cOperationLevelPermanentInf SetOperationLevelInf;
	}

	/// <summary>Set_OperationLevel_Setting output</summary>
	public struct cSetOperationLevelSettingOPData
	{
	}

	/// <summary>Get_Panel_Setting output</summary>
	public struct cGetPanelSettingOPData
	{
		public cPanelPermanentInf GetPanelInf;
	}

	/// <summary>Set_Panel_Setting input</summary>
	public struct cSetPanelSettingIPData
	{
		public cPanelPermanentInf SetPanelInf;
	}

	/// <summary>Set_Panel_Setting output</summary>
	public struct cSetPanelSettingOPData
	{
	}

	/// <summary>Get_Power_Setting output</summary>
	public struct cGetPowerSettingOPData
	{
		public cPowerPermanentInf GetPowerInf;
	}

	/// <summary>Set_Power_Setting input</summary>
	public struct cSetPowerSettingIPData
	{
		public cPowerPermanentInf SetPowerInf;
	}

	/// <summary>Set_Power_Setting output</summary>
	public struct cSetPowerSettingOPData
	{
	}

	/// <summary>Get_Scan_Setting output</summary>
	public struct cGetScanSettingOPData
	{
		public cScanPermanentInf GetScanInf;
	}

	/// <summary>Set_Scan_Setting input</summary>
	public struct cSetScanSettingIPData
	{
		public cScanPermanentInf SetScanInf;
	}

	/// <summary>Set_Scan_Setting output</summary>
	public struct cSetScanSettingOPData
	{
	}

	/// <summary>Get_Security_Setting output</summary>
	public struct cGetSecuritySettingOPData
	{
		public cSecurityPermanentInf GetSecurityInf;
	}

	/// <summary>Get_System_Setting output</summary>
	public struct cGetSystemSettingOPData
	{
		public cSystemPermanentInf GetSystemInf;
	}

	/// <summary>Set_System_Setting input</summary>
	public struct cSetSystemSettingIPData
	{
		public cSystemPermanentInf SetSystemInf;
	}

	/// <summary>Set_System_Setting output</summary>
	public struct cSetSystemSettingOPData
	{
	}

	/// <summary>Get_Tsi_Setting output</summary>
	public struct cGetTsiSettingOPData
	{
		public cTsiPermanentInf GetTsiInf;
	}

	/// <summary>Set_Tsi_Setting output</summary>
	public struct cSetTsiSettingOPData
	{
	}

	/// <summary>Get_WeeklyTimer_Setting output</summary>
	public struct cGetWeeklyTimerSettingOPData
	{
		public cWeeklyTimerPermanentInf GetWeeklyTimerInf;
	}

	/// <summary>Set_WeeklyTimer_Setting input: the timer, and whether its password is set</summary>
	public struct cSetWeeklyTimerSettingIPData
	{
		public bool SetPassword;
		public cWeeklyTimerPermanentInf SetWeeklyTimerInf;
	}

	/// <summary>Set_WeeklyTimer_Setting output</summary>
	public struct cSetWeeklyTimerSettingOPData
	{
	}

	/// <summary>Get_SupportFunction output</summary>
	public struct cGetSupportFunctionOPData
	{
		public cSupportFunction SupportFunction;
	}

	/// <summary>Get_LoadingOption output</summary>
	public struct cGetLoadingOptionOPData
	{
		public cLoadingOption LoadingOption;
	}

	/// <summary>Get_Device_General output</summary>
	public struct cGetDeviceGeneralOPData
	{
		public cGeneralInf GetGeneralInf;
	}

	/// <summary>Get_StorageInf output</summary>
	public struct cGetStorageInfOPData
	{
		public cStorageInf StorageInf;
	}

	/// <summary>Get_ConsumableList output</summary>
	public struct cGetConsumableListOPData
	{
		public cConsumableList ConsumableList;
	}

	/// <summary>Get_ControllerInf output</summary>
	public struct cGetControllerInfOPData
	{
		public cControllerInfList ControllerInfList;
	}

	/// <summary>Get_DeviceStatus output</summary>
	public struct cGetDeviceStatusOPData
	{
		public cDeviceStatus DeviceStatus;
	}

	/// <summary>Get_DevicePartsStatus output</summary>
	public struct cGetDevicePartsStatusOPData
	{
		public cDevicePartStatus PartsStatus;
	}

	/// <summary>Get_Box_Configuration output</summary>
	public struct cGetBoxConfigurationOPData
	{
		public cBoxConfigurationInf BoxConfiguration;
	}

	/// <summary>Get_CopyConfiguration output</summary>
	public struct cGetCopyConfigurationOPData
	{
		public cCopyConfiguration CopyConfiguration;
	}

	/// <summary>Set_Device_General input</summary>
	public struct cSetDeviceGeneralIPData
	{
		public cGeneralInf SetGeneralInf;
	}

	/// <summary>Set_Device_General output</summary>
	public struct cSetDeviceGeneralOPData
	{
	}

	/// <summary>as the data object's CAdmin</summary>
	public struct cAdminPermanentInf
	{
		public string Name;
		public string InternalTelephone;
		public string Address;
	}

	/// <summary>as the data object's CAlert</summary>
	public struct cAlertPermanentInf
	{
		public string Enable;
		public string ReportAddress;
		public string ReportTime;
		public cReportItem ReportItem;
	}

	/// <summary>as the data object's CReportItem</summary>
	public struct cReportItem
	{
		public string NoPaper;
		public string Jam;
		public string Maintenance;
		public string NoStaple;
		public string NoToner;
		public string OutputFull;
		public string ServiceCall;
		public string JobDone;
		public string UnCompletedJob;
		public string PunchDustFull;
		public string WasteTonerBoxFull;
		public string ImagingUnitLife;
		public string FuserUnitLife;
		public string TransferRollerUnitLife;
		public string TransferBeltUnitLife;
		public string CleanerOzonFilterLife;
		public string DrumCartridgeLife;
		public string DeveloperCartridgeLife;
		public string DeveloperLife;
		public string OzonFilterLife;
		public string DustPaperCleanerLife;
	}

	/// <summary>as the data object's CAuthSetting</summary>
	public struct cAuthPermanentInf
	{
		public cCommonMode CommonMode;
		public cAuthMode AuthMode;
		public cTrackMode TrackMode;
		public cPublicUserSetting PublicUserSetting;
		public string TrackWithAuthentication;
	}

	/// <summary>as the data object's CCommonMode</summary>
	public struct cCommonMode
	{
		public string LimitAction;
		public string NoAuthPrintOn;
		public string NoAuthPullScanOn;
	}

	/// <summary>the data object's AuthType values (cAuthMode.AuthType)</summary>
	public static class eComAuthType
	{
		public const string NONE = "None";
		public const string NoAuth = "None";
	}

	/// <summary>the AssignedAuthUser a device without authentication takes (cAuthMode.AssignedAuthUser)</summary>
	public static class eFirstAdmin
	{
		public const string NONE = "None";
	}

	/// <summary>as the data object's CAuthMode</summary>
	public struct cAuthMode
	{
		public string AuthType;
		public string ListOn;
		public string AssignedAuthUser;
		public string PublicUser;
		public string BoxAdmin;
		public cServerSetting ServerSetting;
	}

	/// <summary>as the data object's CServerSetting</summary>
	public struct cServerSetting
	{
		public string ServerType;
		public string ActiveDirectoryDomain;
		public string NtlmDomain;
		public string NdsTree;
		public string NdsContext;
		public string AuthenticationWithPassword;
		public cFunctionLimit FunctionLimit;
		public string DefaultActiveDirectoryDomain;
		public cActiveDirectoryDomainInfoList ActiveDirectoryDomainInfoList;
		public string DefaultServer;
		public cAuthenticationServerInfoListInf AuthenticationServerInfoList;
	}

	/// <summary>list of the data object's CActiveDirectoryDomainInfoList</summary>
	public struct cActiveDirectoryDomainInfoList
	{
		public short ArraySize;
		public cActiveDirectoryDomainInfo[] ActiveDirectoryDomainInfo;
	}

	/// <summary>list of the data object's CAuthenticationServerInfoList</summary>
	public struct cAuthenticationServerInfoListInf
	{
		public short ArraySize;
		public cAuthenticationServerInfoInf[] AuthenticationServerInfo;
	}

	/// <summary>as the data object's CActiveDirectoryDomainInfo</summary>
	public struct cActiveDirectoryDomainInfo
	{
		public string Index;
		public string Entry;
		public string ActiveDirectoryDomain;
	}

	/// <summary>as the data object's CAuthenticationServerInfo</summary>
	public struct cAuthenticationServerInfoInf
	{
		public string Index;
		public string Entry;
		public string ServerName;
		public string ServerType;
		public cActiveDirectoryInfo ActiveDirectoryInfo;
		public cNtlmInfo NtlmInfo;
		public cNdsInfo NdsInfo;
		public cLdapServerInfo LdapServerInfo;
		public string IsEntryInfo;
	}

	/// <summary>as the data object's CActiveDirectoryInfo</summary>
	public struct cActiveDirectoryInfo
	{
		public string ActiveDirectoryDomain;
	}

	/// <summary>as the data object's CNtlmInfo</summary>
	public struct cNtlmInfo
	{
		public string NtlmDomain;
	}

	/// <summary>as the data object's CNdsInfo</summary>
	public struct cNdsInfo
	{
		public string NdsTree;
		public string NdsContext;
	}

	/// <summary>as the data object's CLdapServerInfo</summary>
	public struct cLdapServerInfo
	{
		public string ServerAddress;
		public string SslOn;
		public string PortNo;
		public string SslPortNo;
		public string AuthenticationMethod;
		public string TimeOut;
		public string SearchBase;
		public string SearchAttribute;
		public cSearchAttributeAuth SearchAttributeAuth;
	}

	/// <summary>as the data object's CSearchAttributeAuth</summary>
	public struct cSearchAttributeAuth
	{
		public string Enable;
		public string User;
		public string Password;
	}

	/// <summary>as the data object's CTrackMode (whose IsWithUserAuthentication is read from TrackType)</summary>
	public struct cTrackMode
	{
		public string TrackType;
	}

	/// <summary>as the data object's CAuthUserSetting</summary>
	public struct cPublicUserSetting
	{
		public string AuthNo;
		public string UserType;
		public string Address;
		public string UserName;
		public string OverWritePassword;
		public string Password;
		public string TargetTrackType;
		public string TrackID;
		public string TrackName;
		public cFunctionLimit FunctionLimit;
		public cTotalPrint TotalPrint;
		public cBwPrint BwPrint;
		public cColorPrint ColorPrint;
		public cColorSend ColorSend;
		public string CardAuthData;
		public string BiometricAuthData;
		public cBoxNumberLimit BoxNumberLimit;
		public cReferLicence ReferLicence;
		public string ServerName;
	}

	/// <summary>as the data object's CUserColorSend</summary>
	public struct cColorSend
	{
		public string Send;
	}

	/// <summary>as the data object's CUserBoxLimit (whose LimitValue is read from Limit)</summary>
	public struct cBoxNumberLimit
	{
		public string LimitOn;
		public string Limit;
	}

	/// <summary>as the data object's CPermanentFax</summary>
	public struct cFaxPermanentInf
	{
		public cFaxID Fax;
		public cInformation Information;
		public cCircuitParameter CircuitParameter;
		public cSendReceiveMode SendReceiveMode;
		public cPbx Pbx;
		public cReport Report;
		public cFunctionInfo Function;
		public cForwarding Forwarding;
		public cDialIn DialIn;
		public cRemoteOn RemoteOn;
		public cMemoryReceive MemoryReceive;
		public cResend Resend;
		public cCloseReceive CloseReceive;
		public cMultiLinesSetting MultiLinesSetting;
		public cNightTime NightTime;
		public cFaxSender FaxSender;
	}

	/// <summary>as the data object's CFaxID</summary>
	public struct cFaxID
	{
		public string ID;
		public string Name;
	}

	/// <summary>as the data object's CInformation</summary>
	public struct cInformation
	{
		public string Tti;
		public string Rti;
	}

	/// <summary>as the data object's CCircuitParameter</summary>
	public struct cCircuitParameter
	{
		public string DialType;
		public string ReceiveType;
		public string NumberOfReceive;
		public string NumberOfReDial;
		public string IntervalOfReDial;
		public string AutoCircuitChange;
		public cOuterTelephone OuterTelephone;
		public string AnsweringDevice;
		public cCircuitMonitorSound CircuitMonitorSound;
	}

	/// <summary>as the data object's COuterTelephone</summary>
	public struct cOuterTelephone
	{
		public string Sound;
		public string CallTime;
	}

	/// <summary>as the data object's CCircuitMonitorSound</summary>
	public struct cCircuitMonitorSound
	{
		public string Enable;
		public string Volume;
	}

	/// <summary>as the data object's CSendReceiveMode</summary>
	public struct cSendReceiveMode
	{
		public string SendMode;
		public string ReceiveMode;
		public string Receive2in1;
		public string OutputTray;
		public string PowerSave;
		public string InchPaper;
		public cPaperSelect PaperSelect;
		public string MinimumMagnification;
		public string PageSplit;
		public string FeedTray;
		public string DeleteAfterPolling;
		public string Refuse;
		public string Copies;
		public string DuplexPrint;
		public cBoxError BoxError;
		public string AddressCheckDisplay;
		public string ProhibitMultiSend;
		public string ReceivePrintPermission;
		public string IsReceivePrintPermissionAll;
	}

	/// <summary>as the data object's CPaperSelect</summary>
	public struct cPaperSelect
	{
		public string Type;
		public string SizeCode;
	}

	/// <summary>as the data object's CBoxError</summary>
	public struct cBoxError
	{
		public string Over4Digit;
		public string UnregisteredBox;
	}

	/// <summary>as the data object's CPbx</summary>
	public struct cPbx
	{
		public string Enable;
		public string OutlineAccessCode;
	}

	/// <summary>as the data object's CFaxPermanentReport</summary>
	public struct cReport
	{
		public string CommunicationList;
		public string Result;
		public string Sequential;
		public string TimerReserve;
		public string Confidential;
		public string Board;
		public string RelayResult;
		public string RelayAccept;
		public string PcFaxError;
		public string Broadcast;
		public string ShowSendResult;
		public string FeedTray;
		public cOutputTimeSetting OutputTimeSetting;
		public string ReportPrintContents;
	}

	/// <summary>as the data object's COutputTimeSetting</summary>
	public struct cOutputTimeSetting
	{
		public string Hour;
		public string Minute;
	}

	/// <summary>as the data object's CFaxPermanentFunction</summary>
	public struct cFunctionInfo
	{
		public string FCode;
		public string NumberDisplay;
		public string NameDisplay;
		public string Bind;
		public string InputTwiceSend;
		public string InputTwiceRegistration;
		public cSendAuthPassword SendAuthPassword;
		public string Relay;
		public string RelayPrinting;
		public string DisplayDestinationCheck;
		public string CancelStampSetting;
		public string FaxJobLimit;
		public string IsmyRelay;
	}

	/// <summary>as the data object's CSendAuthPassword</summary>
	public struct cSendAuthPassword
	{
		public string Enable;
		public string Password;
	}

	/// <summary>as the data object's CForwarding</summary>
	public struct cForwarding
	{
		public string LineType;
		public string To;
		public string Condition;
		public string Kind;
		public string TargetNo;
		public cForwardingFile ForwardingFile;
		public string AttachmentFileSetting;
	}

	/// <summary>as the data object's CForwardingFile</summary>
	public struct cForwardingFile
	{
		public string FileFormat;
		public string OutputPageMode;
		public string PageUnit;
	}

	/// <summary>as the data object's CDialIn</summary>
	public struct cDialIn
	{
		public string Enable;
		public string FaxNo;
		public string TelNo;
		public string PcFaxNo;
	}

	/// <summary>as the data object's CRemoteOn</summary>
	public struct cRemoteOn
	{
		public string Enable;
		public string No;
	}

	/// <summary>as the data object's CMemoryReceive</summary>
	public struct cMemoryReceive
	{
		public string ReceiveOn;
	}

	/// <summary>as the data object's CResend</summary>
	public struct cResend
	{
		public string Enable;
		public string KeepTime;
	}

	/// <summary>as the data object's CCloseReceive</summary>
	public struct cCloseReceive
	{
		public string CloseOn;
		public string Password;
	}

	/// <summary>as the data object's CMultiLinesSetting</summary>
	public struct cMultiLinesSetting
	{
		public cCircuitParameter CircuitParameter;
		public cMultiLinesFunction Function;
		public cLineSetting LineSetting;
	}

	/// <summary>as the data object's CMultiLinesFunction</summary>
	public struct cMultiLinesFunction
	{
		public string PcFaxSetting;
		public string NumberDisplay;
		public string NameDisplay;
	}

	/// <summary>as the data object's CMultiLinesLineSetting</summary>
	public struct cLineSetting
	{
		public string Line2Setting;
	}

	/// <summary>as the data object's CNightTime</summary>
	public struct cNightTime
	{
		public string PrintOn;
		public cStartTime StartTime;
		public cEndTime EndTime;
	}

	/// <summary>as the data object's CCommonTimeAccessValue</summary>
	public struct cStartTime
	{
		public string Enable;
		public string GmtDirection;
		public string Hour;
		public string Minute;
		public string HourValue;
		public string MinuteValue;
	}

	/// <summary>as the data object's CCommonTimeAccessValue</summary>
	public struct cEndTime
	{
		public string Enable;
		public string GmtDirection;
		public string Hour;
		public string Minute;
		public string HourValue;
		public string MinuteValue;
	}

	/// <summary>as the data object's CFaxSender</summary>
	public struct cFaxSender
	{
		public cFaxSenderInfoList FaxSenderInfoList;
		public string DefaultVal;
		public short Default;
	}

	/// <summary>list of the data object's CFaxSenderInfoList</summary>
	public struct cFaxSenderInfoList
	{
		public short ArraySize;
		public cFaxSenderInfo[] FaxSenderInfo;
	}

	/// <summary>as the data object's CFaxSenderInfo</summary>
	public struct cFaxSenderInfo
	{
		public string Entry;
		public string Index;
		public string Name;
	}

	/// <summary>as the data object's COperationLevel</summary>
	public struct cOperationLevelPermanentInf
	{
		public cProtectCopyProgramList ProtectCopyProgramList;
		public string MagnificationLock;
		public string OverlayLock;
		public string AddressLock;
		public string DeleteJobLock;
		public string PriorityJobChangeLock;
		public string DirectEditAddressLock;
		public string FromAddressLock;
	}

	/// <summary>list of the data object's CProtectCopyProgramCollection</summary>
	public struct cProtectCopyProgramList
	{
		public short ArraySize;
		public cProtectCopyProgram[] ProtectCopyProgram;
	}

	/// <summary>as the data object's CProtectCopyProgram</summary>
	public struct cProtectCopyProgram
	{
		public string KeyNo;
		public string Lock;
	}

	/// <summary>as the data object's CPanel</summary>
	public struct cPanelPermanentInf
	{
		public cSystemAutoReset SystemAutoReset;
		public cAutoReset AutoReset;
		public string AdfReset;
		public cNextJobReset NextJobReset;
		public string AutoClearByUser;
		public cInitialMode InitialMode;
		public cScanDisplay ScanDisplay;
		public cFaxDisplay FaxDisplay;
		public string JobDisplay;
		public string CopyDisplay;
		public string Language;
		public string Unit;
	}

	/// <summary>as the data object's CSystemAutoReset</summary>
	public struct cSystemAutoReset
	{
		public string Enable;
		public string Default;
		public string Time;
	}

	/// <summary>as the data object's CAutoReset</summary>
	public struct cAutoReset
	{
		public cCopyInfo Copy;
		public cScanInf Scan;
		public cFax Fax;
		public cBox Box;
	}

	/// <summary>as the data object's CReset</summary>
	public struct cCopyInfo
	{
		public string Enable;
		public string Time;
	}

	/// <summary>as the data object's CReset</summary>
	public struct cScanInf
	{
		public string Enable;
		public string Time;
	}

	/// <summary>as the data object's CReset</summary>
	public struct cFax
	{
		public string Enable;
		public string Time;
	}

	/// <summary>as the data object's CReset</summary>
	public struct cBox
	{
		public string Enable;
		public string Time;
	}

	/// <summary>as the data object's CNextJobReset</summary>
	public struct cNextJobReset
	{
		public string Staple;
		public string Direction;
		public string Send;
	}

	/// <summary>as the data object's CInitialMode</summary>
	public struct cInitialMode
	{
		public string Copy;
		public string Scan;
		public string Fax;
	}

	/// <summary>as the data object's CScanDisplay</summary>
	public struct cScanDisplay
	{
		public string Display;
		public string SearchKey;
		public string WellUse;
		public string Page;
		public string AddressTypeDisplay;
	}

	/// <summary>as the data object's CFaxDisplay</summary>
	public struct cFaxDisplay
	{
		public string Display;
		public string SearchKey;
		public string WellUse;
		public string Page;
		public string AddressType;
		public string AutoChangeReceiveDisplay;
		public string AutoChangeSendDisplay;
	}

	/// <summary>as the data object's CPower</summary>
	public struct cPowerPermanentInf
	{
		public cLowPower LowPower;
		public cSleepMode SleepMode;
		public string SavePowerKey;
	}

	/// <summary>as the data object's CLowPower</summary>
	public struct cLowPower
	{
		public string Value;
	}

	/// <summary>as the data object's CSleepMode</summary>
	public struct cSleepMode
	{
		public string Enable;
		public string Value;
	}

	/// <summary>as the data object's CScan</summary>
	public struct cScanPermanentInf
	{
		public cContentSettingList ContentInfoList;
		public cSubjectSettingList SubjectInfoList;
		public cPrefixSettingList PrefixInfoList;
		public cSuffixSettingList SuffixInfoList;
		public cPrintInSending PrintInSending;
		public cScanFunction Function;
		public cScanDefault ScanDefault;
		public string CompressMono;
		public string CompressJpeg;
	}

	/// <summary>list of the data object's CContentSettingCollection</summary>
	public struct cContentSettingList
	{
		public short ArraySize;
		public cContentSettingInf[] ContentSetting;
	}

	/// <summary>list of the data object's CSubjectSettingCollection</summary>
	public struct cSubjectSettingList
	{
		public short ArraySize;
		public cSubjectSettingInf[] SubjectSetting;
	}

	/// <summary>list of the data object's CPrefixSettingCollection</summary>
	public struct cPrefixSettingList
	{
		public short ArraySize;
		public cPrefixSettingInf[] PrefixSetting;
	}

	/// <summary>list of the data object's CSuffixSettingCollection</summary>
	public struct cSuffixSettingList
	{
		public short ArraySize;
		public cSuffixSettingInf[] SuffixSetting;
	}

	/// <summary>as the data object's CContentSetting</summary>
	public struct cContentSettingInf
	{
		public string ContentNo;
		public string Entry;
		public string Content;
	}

	/// <summary>as the data object's CSubjectSetting</summary>
	public struct cSubjectSettingInf
	{
		public string SubjectNo;
		public string Entry;
		public string SubjectTitle;
	}

	/// <summary>as the data object's CPrefixSetting</summary>
	public struct cPrefixSettingInf
	{
		public string Index;
		public string Prefix;
	}

	/// <summary>as the data object's CSuffixSetting</summary>
	public struct cSuffixSettingInf
	{
		public string Index;
		public string Suffix;
	}

	/// <summary>as the data object's CPrintInSending</summary>
	public struct cPrintInSending
	{
		public cForcedPrintInSending ForcedPrintInSending;
		public string LongPaperSend;
		public string PdfMargeType;
		public string PrintInFaxSending;
	}

	/// <summary>as the data object's CForcedPrintInSending</summary>
	public struct cForcedPrintInSending
	{
		public cTextPrintInfo TextPrintInfo;
	}

	/// <summary>as the data object's CScanPermanentFunction</summary>
	public struct cScanFunction
	{
		public cRealTwainDefault RealTwainDefault;
	}

	/// <summary>as the data object's CRealTwainDefault</summary>
	public struct cRealTwainDefault
	{
		public int PanelLockTimeOut;
	}

	/// <summary>as the data object's CScanDefault</summary>
	public struct cScanDefault
	{
		public cSendDetailMode SendDetailMode;
	}

	/// <summary>as the data object's CSendDetailModeDefault</summary>
	public struct cSendDetailMode
	{
		public cEmail Email;
	}

	/// <summary>as the data object's CEMailDefault</summary>
	public struct cEmail
	{
		public string SubjectNo;
		public string ContentNo;
	}

	/// <summary>as the data object's CSecurity</summary>
	public struct cSecurityPermanentInf
	{
		public string SecurityLevel;
		public string HddPassword;
		public string HddOverwriteErase;
		public cHddTemporaryOverwrite HddTemporaryOverwrite;
		public string AdminSettingLevel;
		public string PasswordAgreement;
		public string HddEncipher;
		public string PrivateInfoDisplay;
		public string CommunicationHistoryDisplay;
		public cInspectLog InspectLog;
		public cHoldBoxJob HoldBoxJob;
	}

	/// <summary>as the data object's CHddTemporaryOverwrite</summary>
	public struct cHddTemporaryOverwrite
	{
		public string Enable;
		public string Mode;
	}

	/// <summary>as the data object's CInspectLog</summary>
	public struct cInspectLog
	{
		public string Enable;
		public string OverWrite;
	}

	/// <summary>as the data object's CHoldBoxJob</summary>
	public struct cHoldBoxJob
	{
		public string Enable;
		public string PrintAndDelete;
	}

	/// <summary>as the data object's CSystemPermanentSetting</summary>
	public struct cSystemPermanentInf
	{
		public cDeviceNameAddrSetting DeviceNameAddrSetting;
		public string KeyMode;
	}

	/// <summary>as the data object's CDeviceNameAddrSetting</summary>
	public struct cDeviceNameAddrSetting
	{
		public string Name;
		public string Address;
	}

	/// <summary>as the data object's CTsi</summary>
	public struct cTsiPermanentInf
	{
		public string Enable;
		public string NotExistSpecifiedBox;
		public cTsiList TsiList;
	}

	/// <summary>list of the data object's CTsiCollection</summary>
	public struct cTsiList
	{
		public short ArraySize;
		public cTsiSetting[] TsiSetting;
	}

	/// <summary>as the data object's CTsiSetting</summary>
	public struct cTsiSetting
	{
		public string Index;
		public string Destination;
		public string TsiInfo;
		public string BoxNo;
		public string Email;
		public string AbbrNo;
		public string GroupAbbrNo;
	}

	/// <summary>Set_Tsi_Setting input: as the data object's CTsi (the setting itself)</summary>
	public struct cSetTsiSettingIPData
	{
		public string Enable;
		public string NotExistSpecifiedBox;
		public cTsiList TsiList;
	}

	/// <summary>as the data object's CWeeklyTimer</summary>
	public struct cWeeklyTimerPermanentInf
	{
		public string Enable;
		public cWeeklyTimerSettingList WeeklyTimerSettingList;
		public cLunchTime LunchTime;
		public cOverTime OverTime;
		public cPermission Permission;
	}

	/// <summary>list of the data object's CWeeklyTimerSettingCollection</summary>
	public struct cWeeklyTimerSettingList
	{
		public short ArraySize;
		public cWeeklyTimerSetting[] WeeklyTimerSetting;
	}

	/// <summary>as the data object's CWeeklyTimerSetting</summary>
	public struct cWeeklyTimerSetting
	{
		public string Enable;
		public string Week;
		public cOnTime OnTime;
		public cOffTime OffTime;
	}

	/// <summary>as the data object's CCommonTimeAccessValue</summary>
	public struct cOnTime
	{
		public string Enable;
		public string GmtDirection;
		public string Hour;
		public string Minute;
		public string HourValue;
		public string MinuteValue;
	}

	/// <summary>as the data object's CCommonTimeAccessValue</summary>
	public struct cOffTime
	{
		public string Enable;
		public string GmtDirection;
		public string Hour;
		public string Minute;
		public string HourValue;
		public string MinuteValue;
	}

	/// <summary>as the data object's CLunchTime</summary>
	public struct cLunchTime
	{
		public string Enable;
		public cOnTime OnTime;
		public cOffTime OffTime;
	}

	/// <summary>as the data object's COverTime</summary>
	public struct cOverTime
	{
		public string Enable;
		public string Password;
		public string PasswordEnable;
	}

	/// <summary>as the data object's CPermission</summary>
	public struct cPermission
	{
		public string FaxPrint;
		public string PcPrint;
	}

	/// <summary>as the data object's CSupportFunction</summary>
	public struct cSupportFunction
	{
		public string Copy;
		public string Print;
		public string Scan;
		public string Fax;
		public string Fax2;
		public string SipAdapter;
		public string Ifax;
		public string IpAddressFax;
		public string IsSupportCopy;
		public string IsSupportPrint;
		public string IsSupportScan;
		public string IsSupportFax;
		public string IsSupportFax2nd;
		public string IsSupportSipAdapter;
		public string IsSupportIfax;
		public string IsSupportIpAddressFax;
	}

	/// <summary>as the data object's CLoadingOption</summary>
	public struct cLoadingOption
	{
		public cHdd Hdd;
		public cMemory Memory;
		public cDuplex Duplex;
		public cAdf Adf;
		public cInputUnit Input;
		public cOutputUnit Output;
		public string Kmrds;
		public string ExternalTrackManagementDevice;
		public string KeyCounter;
		public string CardAuthenticationDevice;
		public string BiometricAuthenticationDevice;
	}

	/// <summary>as the data object's CHdd</summary>
	public struct cHdd
	{
		public string Exist;
		public string Status;
		public string TemporaryRescue;
		public string Installed;
		public string Capacity;
	}

	/// <summary>as the data object's CMemory</summary>
	public struct cMemory
	{
		public string Installed;
		public string Capacity;
	}

	/// <summary>as the data object's CDuplex</summary>
	public struct cDuplex
	{
		public string Installed;
		public string Type;
	}

	/// <summary>as the data object's CAdf</summary>
	public struct cAdf
	{
		public string Installed;
		public string Type;
		public string PaperExist;
		public string Open;
		public string TemporaryRescue;
	}

	/// <summary>as the data object's CInputUnit</summary>
	public struct cInputUnit
	{
		public cTrayList TrayList;
	}

	/// <summary>list of the data object's CTrayCollection</summary>
	public struct cTrayList
	{
		public short ArraySize;
		public cTray[] Tray;
	}

	/// <summary>as the data object's CTray</summary>
	public struct cTray
	{
		public string TrayID;
		public string Type;
		public string Name;
		public cPaperSize PaperSize;
		public string Wide;
		public string MediaType;
		public cCurrentLevel CurrentLevel;
	}

	/// <summary>as the data object's CTrayUnitPaperSize</summary>
	public struct cPaperSize
	{
		public string SizeCode;
		public cDimension Dimension;
		public string FeedDirection;
	}

	/// <summary>as the data object's CCommonPaperCurrentLevel</summary>
	public struct cCurrentLevel
	{
		public string LevelPer;
		public string LevelState;
	}

	/// <summary>as the data object's COutputUnit</summary>
	public struct cOutputUnit
	{
		public string Name;
		public cOutputFunction Function;
	}

	/// <summary>as the data object's COutputFunction</summary>
	public struct cOutputFunction
	{
		public string Shift;
		public string MailBin;
		public string CornerStaple;
		public string SideStaple;
		public string CenterStaple;
		public string Punch2Point;
		public string Punch3Point;
		public string Punch4Point;
		public string CenterFold;
		public string MultiCenterFold;
		public string ZFold;
		public string ZigzagFold;
		public string LetterFold;
		public string MultiLetterFold;
		public string DoubleParallelFold;
		public string MagazineFolding;
		public string GateFold;
		public string SaddleStich;
		public string PerfectBinding;
		public string CoverInsert;
		public string Trimming;
	}

	/// <summary>as the data object's CDeviceGeneralInfo</summary>
	public struct cGeneralInf
	{
		public string Company;
		public string Oem;
		public string ProductName;
		public string ProductID;
		public string SerialNumber;
		public string ExternalIfMode;
		public cGeneralContact GeneralContact;
		public cUserContanct UserContanct;
		public cTime Time;
		public string GreekEnable;
		public string HebrewEnable;
		public string MarketArea;
		public string Fls;
		public string Type8K;
		public string Type16K;
		public cVersionList VersionInf;
	}

	/// <summary>list of the data object's CVersionCollection</summary>
	public struct cVersionList
	{
		public short ArraySize;
		public cVersionEntry[] Version;
	}

	/// <summary>as the data object's CGeneralContact</summary>
	public struct cGeneralContact
	{
		public string SiteName;
		public string Info;
		public string ProductHelpUrl;
		public string CorpUrl;
		public string SupplyInfo;
		public string PhoneNumber;
		public string EmailAddress;
		public string UtilityLink;
		public string OnlineHelpUrl;
		public string DriverUrl;
	}

	/// <summary>as the data object's CUserContanct</summary>
	public struct cUserContanct
	{
		public string Contact;
		public string Name;
		public string Location;
		public string InternalNumber;
	}

	/// <summary>as the data object's CCommonTime</summary>
	public struct cTime
	{
		public string Year;
		public string Month;
		public string Day;
		public string Hour;
		public string Minute;
		public string Second;
		public cTimeZone2 TimeZone2;
	}

	/// <summary>as the data object's CCommonTimeAccessValue</summary>
	public struct cTimeZone2
	{
		public string Enable;
		public string GmtDirection;
		public string Hour;
		public string Minute;
		public string HourValue;
		public string MinuteValue;
	}

	/// <summary>as the data object's CStorageInf</summary>
	public struct cStorageInf
	{
		public cStorage Storage;
		public cHardDiskList HardDiskList;
	}

	/// <summary>list of the data object's CHardDiskList</summary>
	public struct cHardDiskList
	{
		public short ArraySize;
		public cHardDisk[] HardDisk;
	}

	/// <summary>as the data object's CStorage</summary>
	public struct cStorage
	{
		public cRamList RamList;
	}

	/// <summary>list of the data object's CRamList</summary>
	public struct cRamList
	{
		public short ArraySize;
		public cRam[] Ram;
	}

	/// <summary>as the data object's CRam</summary>
	public struct cRam
	{
		public string StorageType;
		public string Size;
		public string Used;
	}

	/// <summary>as the data object's CHardDisk</summary>
	public struct cHardDisk
	{
		public string Name;
		public string Size;
		public string Used;
	}

	/// <summary>as the data object's CConsumableList</summary>
	public struct cConsumableList
	{
	}

	/// <summary>as the data object's CControllerInfList</summary>
	public struct cControllerInfList
	{
		public cControllerDetailList ControllerDetailList;
		public cReportPrintList ReportPrintList;
		public cPdlInfoList PdlInfoList;
	}

	/// <summary>list of the data object's CControllerDetailCollection</summary>
	public struct cControllerDetailList
	{
		public short ArraySize;
		public cControllerInfo[] ControllerInfo;
	}

	/// <summary>list of the data object's CReportPrintCollection</summary>
	public struct cReportPrintList
	{
		public short ArraySize;
		public string[] String;
	}

	/// <summary>list of the data object's CPdlInfoCollection</summary>
	public struct cPdlInfoList
	{
		public short ArraySize;
		public cPdlInfo[] PdlInfo;
	}

	/// <summary>as the data object's CControllerInfo</summary>
	public struct cControllerInfo
	{
		public string Type;
		public string Name;
		public string Version;
	}

	/// <summary>as the data object's CPdlInfo</summary>
	public struct cPdlInfo
	{
		public string PdlType;
		public string Version;
		public string ControllerInfo;
	}

	/// <summary>as the data object's CDeviceStatusInfo</summary>
	public struct cDeviceStatus
	{
		public cPrinterStatus PrinterStatus;
		public cScannerStatus ScannerStatus;
		public cSystemStatus SystemStatus;
		public cPowerStatus PowerStatus;
		public cTemporaryRescue TemporaryRescue;
	}

	/// <summary>as the data object's CPrinterStatus</summary>
	public struct cPrinterStatus
	{
		public string State;
		public string Detail;
		public string ErrorCode;
		public string Description;
	}

	/// <summary>as the data object's CScannerStatus</summary>
	public struct cScannerStatus
	{
		public string State;
		public string Detail;
		public string ErrorCode;
		public string Description;
	}

	/// <summary>as the data object's CSystemStatus</summary>
	public struct cSystemStatus
	{
		public string ServiceMode;
		public string AdminMode;
		public string DeviceLock;
		public string TwainLock;
		public string ProgramUpdate;
		public string Interrupt;
	}

	/// <summary>as the data object's CPowerStatus</summary>
	public struct cPowerStatus
	{
		public string SubPower;
		public string Sleep;
		public string LowPower;
	}

	/// <summary>as the data object's CTemporaryRescue</summary>
	public struct cTemporaryRescue
	{
		public string Tray1;
		public string Tray2;
		public string Tray3;
		public string Tray4;
		public string Lct;
		public string IrEdh;
		public string ManualTray;
		public string YMCUnit;
		public string Adf;
		public string Hdd;
		public string PaperInputTray;
		public string Punch;
		public string PZFolder;
		public string Folder;
		public string Fax;
		public string Network;
		public string Parallel;
		public string Usb;
	}

	/// <summary>as the data object's CDevicePartStatus</summary>
	public struct cDevicePartStatus
	{
		public cFeedTrayStatusList FeedTrayStatusList;
		public cOutputTrayStatusList OutputTrayStatusList;
		public cAdf Adf;
		public cPlaten Platen;
		public cKeyDevice KeyDevice;
		public cHdd Hdd;
		public cTonerStatusList TonerStatusList;
		public cRds Rds;
	}

	/// <summary>list of the data object's CFeedTrayStatusList</summary>
	public struct cFeedTrayStatusList
	{
		public short ArraySize;
		public cFeedTrayStatus[] FeedTrayStatus;
	}

	/// <summary>list of the data object's COutputTrayStatusList</summary>
	public struct cOutputTrayStatusList
	{
		public short ArraySize;
		public cOutputTray[] OutputTray;
	}

	/// <summary>list of the data object's CTonerStatusList</summary>
	public struct cTonerStatusList
	{
		public short ArraySize;
		public cTonerStatus[] TonerStatus;
	}

	/// <summary>as the data object's CFeedTrayStatus</summary>
	public struct cFeedTrayStatus
	{
		public string Type;
		public string Name;
		public string PaperStatus;
		public cPaperSize PaperSize;
		public string PaperType;
		public string Remain;
		public string TemporaryRescue;
	}

	/// <summary>as the data object's COutputTray</summary>
	public struct cOutputTray
	{
		public string Type;
		public string Status;
	}

	/// <summary>as the data object's CPlaten</summary>
	public struct cPlaten
	{
		public string PaperExist;
		public string Open;
		public string TemporaryRescue;
	}

	/// <summary>as the data object's CKeyDevice</summary>
	public struct cKeyDevice
	{
		public string Type;
		public string Status;
		public string Installed;
	}

	/// <summary>as the data object's CTonerStatus</summary>
	public struct cTonerStatus
	{
		public string Color;
		public string Exist;
		public string Status;
		public string TemporaryRescue;
		public string LevelPer;
	}

	/// <summary>as the data object's CRds</summary>
	public struct cRds
	{
		public string Modem;
		public string Controller;
	}

	/// <summary>as the data object's CBoxConfigurationInfo</summary>
	public struct cBoxConfigurationInf
	{
		public cSystemBoxConfiguration SystemBoxConfiguration;
		public cBoxConfiguration BoxConfiguration;
	}

	/// <summary>as the data object's CSystemBoxConfiguration</summary>
	public struct cSystemBoxConfiguration
	{
		public cRevival Revival;
		public cPollingSend PollingSend;
		public cConfirmationPrint ConfirmationPrint;
		public cSecretDocument SecretDocument;
		public cForceMemoryReceive ForceMemoryReceive;
	}

	/// <summary>as the data object's CSystemBoxConfigurationSetting</summary>
	public struct cRevival
	{
		public string Enable;
		public string NumberOfDocument;
		public string MaxNumberOfDocument;
	}

	/// <summary>as the data object's CSystemBoxConfigurationSetting</summary>
	public struct cPollingSend
	{
		public string Enable;
		public string NumberOfDocument;
		public string MaxNumberOfDocument;
	}

	/// <summary>as the data object's CSystemBoxConfigurationSetting</summary>
	public struct cConfirmationPrint
	{
		public string Enable;
		public string NumberOfDocument;
		public string MaxNumberOfDocument;
	}

	/// <summary>as the data object's CSystemBoxConfigurationSetting</summary>
	public struct cSecretDocument
	{
		public string Enable;
		public string NumberOfDocument;
		public string MaxNumberOfDocument;
	}

	/// <summary>as the data object's CSystemBoxConfigurationSetting</summary>
	public struct cForceMemoryReceive
	{
		public string Enable;
		public string NumberOfDocument;
		public string MaxNumberOfDocument;
	}

	/// <summary>as the data object's CBoxConfiguration</summary>
	public struct cBoxConfiguration
	{
		public cRelay Relay;
		public cUser User;
		public cBulletinBoard BulletinBoard;
	}

	/// <summary>as the data object's CBoxConfigurationSetting</summary>
	public struct cRelay
	{
		public string NumberOfBox;
		public string MaxNumberOfBox;
	}

	/// <summary>as the data object's CBoxConfigurationSetting</summary>
	public struct cUser
	{
		public string NumberOfBox;
		public string MaxNumberOfBox;
	}

	/// <summary>as the data object's CBoxConfigurationSetting</summary>
	public struct cBulletinBoard
	{
		public string NumberOfBox;
		public string MaxNumberOfBox;
	}

	/// <summary>as the data object's CCopyConfiguration</summary>
	public struct cCopyConfiguration
	{
		public string Support;
		public string MaxValue;
	}

	/// <summary>as the data object's CVersion (an entry of the version list)</summary>
	public struct cVersionEntry
	{
		public string Name;
		public string Code;
	}

	/// <summary>a network item (the RequestItem of a network setting); the callers' names of one item stand together</summary>
	public enum eNetworkInfFlag
	{
		[XmlEnum("AppleTalk")]
		AppleTalk,
		[XmlEnum("Bonjour")]
		Bonjour,
		[XmlEnum("Filtering")]
		Filtering,
		TCPIP_FILTERING = Filtering,
		[XmlEnum("FtpClient")]
		FtpClient,
		[XmlEnum("Ftpd")]
		Ftpd,
		DoSetFtpd = Ftpd,
		[XmlEnum("Http")]
		Http,
		[XmlEnum("Ipp")]
		Ipp,
		DoSetIpp = Ipp,
		[XmlEnum("Ldap")]
		Ldap,
		[XmlEnum("Lpr")]
		Lpr,
		DoSetLpr = Lpr,
		[XmlEnum("MailReceive")]
		MailReceive,
		MAIL_RECEIVE = MailReceive,
		[XmlEnum("MailReceiveSmtp")]
		MailReceiveSmtp,
		[XmlEnum("MailSend")]
		MailSend,
		MAIL_SEND = MailSend,
		[XmlEnum("NetWare")]
		NetWare,
		[XmlEnum("Ntp")]
		Ntp,
		[XmlEnum("OpenApi")]
		OpenApi,
		[XmlEnum("RawPort")]
		RawPort,
		DoSetRawPort = RawPort,
		[XmlEnum("Slp")]
		Slp,
		[XmlEnum("Smime")]
		Smime,
		[XmlEnum("Snmp")]
		Snmp,
		DoSetSnmp = Snmp,
		[XmlEnum("TcpSocket")]
		TcpSocket,
		TCP_SOCKET = TcpSocket,
		[XmlEnum("WindowsNetwork")]
		WindowsNetwork,
		WINDOWS_NETWORK = WindowsNetwork,
		[XmlEnum("TcpipGeneral")]
		TcpipGeneral,
		Tcpip_General = TcpipGeneral,
		DoSetTcpipGeneral = TcpipGeneral
	}

	/// <summary>Get_Network_Setting output</summary>
	public struct cGetNetworkSettingOPData
	{
		public cNetworkInf GetNetworkInf;
	}

	/// <summary>Set_Network_Setting input: the item SetNetworkInfFlag of SetNetworkInf is written, with SetPassword</summary>
	public struct cSetNetworkSettingIPData
	{
		public cNetworkInf SetNetworkInf;
		public eNetworkInfFlag SetNetworkInfFlag;
		public bool SetPassword;
	}

	/// <summary>Set_Network_Setting output</summary>
	public struct cSetNetworkSettingOPData
	{
		public cNetworkInf NetworkParaInf;
	}

	/// <summary>Get_DevSSLCertificate output</summary>
	public struct cGetDevSSLCertificateOPData
	{
		public cTbsCertificateInf tbsCertificateInf;
	}

	/// <summary>as the data object's CDeviceNetworkSetting</summary>
	public struct cNetworkInf
	{
		public cSnmpData Snmp;
		public cTcpipGeneral TcpipGeneral;
		public cLpr Lpr;
		public cRawPort RawPort;
		public cIpp Ipp;
		public cFtpClient FtpClient;
		public cHttp Http;
		public cMailSend MailSend;
		public cMailReceive MailReceive;
		public cSlp Slp;
		public cLdap Ldap;
		public cSsl Ssl;
		public cNetWare NetWare;
		public cAppleTalk AppleTalk;
		public cWindowsNetwork WindowsNetwork;
		public cFtpd Ftpd;
		public cOpenAPIInf OpenApi;
		public cFiltering Filtering;
		public cNtp Ntp;
		public cTcpSocket TcpSocket;
		public cBonjour Bonjour;
		public cNetworkFax NetworkFax;
		public cMailReceiveSmtp MailReceiveSmtp;
		public cSmimeSetting Smime;
	}

	/// <summary>as the data object's CSnmp</summary>
	public struct cSnmpData
	{
		public string Enable;
		public string EnableSnmpV1V2;
		public string EnableSnmpV3;
		public string EnableSnmpV1;
		public string WriteCommunityPermission;
		public string EnableDiscoveryUser;
		public string ReadUserSecurityLevel;
		public string WriteUserSecurityLevel;
		public string UdpPortNo;
		public string ContextName;
		public cCommunityList CommunityList;
		public cUserList UserList;
		public cSnmpTrap SnmpTrap;
	}

	/// <summary>list of the data object's CCommunityList</summary>
	public struct cCommunityList
	{
		public short ArraySize;
		public cCommunityInf[] Community;
	}

	/// <summary>list of the data object's CUserList</summary>
	public struct cUserList
	{
		public short ArraySize;
		public cSnmpUser[] SnmpUser;
	}

	/// <summary>as the data object's CCommunity</summary>
	public struct cCommunityInf
	{
		public string Index;
		public string CommunityName;
		public string AccessRight;
	}

	/// <summary>as the data object's CSnmpUser</summary>
	public struct cSnmpUser
	{
		public string Index;
		public string UserName;
		public string AuthPassword;
		public string PrivacyPassword;
		public string AccessType;
		public string EnableAuthPassword;
		public string EnablePrivacyPassword;
	}

	/// <summary>as the data object's CSnmpTrap</summary>
	public struct cSnmpTrap
	{
		public string Enable;
		public string AuthTrapEnable;
		public cTargetIpList TargetIpList;
		public cTargetIpx TargetIpx;
	}

	/// <summary>list of the data object's CTargetIpList</summary>
	public struct cTargetIpList
	{
		public short ArraySize;
		public cTargetIp[] TargetIp;
	}

	/// <summary>as the data object's CTargetIp</summary>
	public struct cTargetIp
	{
		public string HostNetwork;
		public string HostNode;
		public string CommunityName;
		public cNotifySetting NotifySetting;
	}

	/// <summary>as the data object's CTargetIpxNotifySetting</summary>
	public struct cNotifySetting
	{
		public string ServiceCall;
		public string Jam;
		public string SupplyPaper;
		public string SupplyToner;
		public string PmCall;
		public string JobEnd;
		public string SupplyStaple;
		public string FinisherOver;
		public string PunchDustRemove;
		public string ColdStart;
		public string Authenticationfailuer;
	}

	/// <summary>as the data object's CTargetIpx</summary>
	public struct cTargetIpx
	{
		public string HostNetwork;
		public string HostNode;
		public string CommunityName;
		public cNotifySetting NotifySetting;
	}

	/// <summary>as the data object's CTcpipGeneral</summary>
	public struct cTcpipGeneral
	{
		public string Enable;
		public cAddressInf Address;
		public cDns Dns;
		public string Ipv6Enable;
		public cIpv6Address Ipv6Address;
		public cIpsec Ipsec;
	}

	/// <summary>as the data object's CTCPAddress</summary>
	public struct cAddressInf
	{
		public string IpDefinitionMethod;
		public cAutoConfigList AutoConfigList;
		public string IpAddress;
		public string Subnetmask;
		public string Gateway;
	}

	/// <summary>list of the data object's CAutoConfigList</summary>
	public struct cAutoConfigList
	{
		public short ArraySize;
		public cAutoConfig[] AutoConfig;
	}

	/// <summary>as the data object's CAutoConfig</summary>
	public struct cAutoConfig
	{
		public string Index;
		public string Name;
		public string Enable;
	}

	/// <summary>as the data object's CDns</summary>
	public struct cDns
	{
		public string Enable;
		public string HostName;
		public string DomainName;
		public string DnsDomainAutoObtain;
		public string DnsSearchDomainAutoObtain;
		public string DnsServerAutoObtain;
		public string Ipv6DnsServerAutoObtain;
		public string DynamicDnsSetting;
		public string Llmnr;
		public cDnsSearchDomainList DnsSearchDomainList;
		public cDNSServerList ServerList;
		public cDNSIpv6ServerList DNSIpv6ServerList;
	}

	/// <summary>list of the data object's CDnsSearchDomainList</summary>
	public struct cDnsSearchDomainList
	{
		public short ArraySize;
		public cDnsSearchDomain[] DnsSearchDomain;
	}

	/// <summary>list of the data object's CDNSServerList</summary>
	public struct cDNSServerList
	{
		public short ArraySize;
		public cDnsServer[] DnsServer;
	}

	/// <summary>list of the data object's CDNSIpv6ServerList</summary>
	public struct cDNSIpv6ServerList
	{
		public short ArraySize;
		public cDnsServer[] DnsServer;
	}

	/// <summary>as the data object's CDnsSearchDomain</summary>
	public struct cDnsSearchDomain
	{
		public string Index;
		public string DomainName;
	}

	/// <summary>as the data object's CDnsServer</summary>
	public struct cDnsServer
	{
		public string Index;
		public string Priority;
		public string IpAddress;
	}

	/// <summary>as the data object's CIpv6Address</summary>
	public struct cIpv6Address
	{
		public string AutoInfo;
		public string GlobalAddress;
		public string PrefixLength;
		public string LinkLocalAddress;
		public string GatewayAddress;
		public string IsAuto;
	}

	/// <summary>as the data object's CIpsec</summary>
	public struct cIpsec
	{
		public string Enable;
		public cIke Ike;
		public cIke1 Ike1;
		public cIke2 Ike2;
		public cIpsecSa IpsecSa;
		public cCorrespondencePartAddress CorrespondencePartAddress;
		public cProtocolAssign ProtocolAssign;
		public cIpsecPolicy IpsecPolicy;
		public cIpsecError IpsecError;
	}

	/// <summary>as the data object's CIke</summary>
	public struct cIke
	{
		public cIkeInfoList IkeInfoList;
		public string EffectiveTime;
		public string DiffieHellmanGroup;
	}

	/// <summary>list of the data object's CIkeInfoList</summary>
	public struct cIkeInfoList
	{
		public short ArraySize;
		public cIkeInfo[] IkeInfo;
	}

	/// <summary>as the data object's CIkeInfo</summary>
	public struct cIkeInfo
	{
		public string Index;
		public string Entry;
		public string EncryptionAlgorithm;
		public string AuthenticationAlgorithm;
	}

	/// <summary>as the data object's CIke1</summary>
	public struct cIke1
	{
		public string Entry;
		public cEncryptionAlgorithmInfo EncryptionAlgorithmInfo;
		public cEspAuthAlgorithmInfo EspAuthAlgorithmInfo;
		public string EffectiveTime;
		public string DiffieHellmanGroup;
		public string NegotiationMode;
	}

	/// <summary>as the data object's CEncryptionAlgorithmInfo</summary>
	public struct cEncryptionAlgorithmInfo
	{
		public string DesCbc;
		public string Des3Cbc;
		public string AesCbc;
		public string AesCbcKey;
		public string EspEncryptionAlgorithm;
		public string AesManualKey;
	}

	/// <summary>as the data object's CEspAuthAlgorithmInfo</summary>
	public struct cEspAuthAlgorithmInfo
	{
		public string Md5;
		public string Sha1;
		public string Sha2;
		public string Sha2Key;
		public string AesXcbc;
		public string EspAuthAlgorithmXcbc;
	}

	/// <summary>as the data object's CIke2</summary>
	public struct cIke2
	{
		public string Entry;
		public cEncryptionAlgorithmInfo EncryptionAlgorithmInfo;
		public cEspAuthAlgorithmInfo EspAuthAlgorithmInfo;
		public string EffectiveTime;
		public cDiffieHellman DiffieHellman;
	}

	/// <summary>as the data object's CDiffieHellman</summary>
	public struct cDiffieHellman
	{
		public cDiffieHellmanList DiffieHellmanList;
	}

	/// <summary>list of the data object's CDiffieHellmanList</summary>
	public struct cDiffieHellmanList
	{
		public short ArraySize;
		public cDiffieHellmanInfo[] DiffieHellmanInfo;
	}

	/// <summary>as the data object's CDiffieHellmanInfo</summary>
	public struct cDiffieHellmanInfo
	{
		public string Index;
		public string DiffieHellmanGroup;
	}

	/// <summary>as the data object's CIpsecSa</summary>
	public struct cIpsecSa
	{
		public cIpsecSaInfoList IpsecSaInfoList;
		public string ScrapTime;
	}

	/// <summary>list of the data object's CIpsecSaInfoList</summary>
	public struct cIpsecSaInfoList
	{
		public short ArraySize;
		public cIpsecSaInfo[] IpsecSaInfo;
	}

	/// <summary>as the data object's CIpsecSaInfo</summary>
	public struct cIpsecSaInfo
	{
		public string Index;
		public string Entry;
		public string Name;
		public string CapsuleMode;
		public string SecurityProtocol;
		public string KeyExchange;
		public string KeyExchangeAuth;
		public string KeyExchangeAuthPeer;
		public string Esn;
		public string ReplayDetection;
		public string EspEncryptionAlgorithm;
		public cEspEncryptionAlgorithmInfo EspEncryptionAlgorithmInfo;
		public string EspAuthAlgorithm;
		public cEspAuthAlgorithmInfo EspAuthAlgorithmInfo;
		public string AhAuthAlgorithm;
		public cAhAuthAlgorithmInfo AhAuthAlgorithmInfo;
		public string TunnelEndPoint;
		public string ScrapTime;
		public string PerfectForwardSecrecy;
		public string DiffieHellman1;
		public cDiffieHellman2 DiffieHellman2;
		public cIpsecManual IpsecManual;
	}

	/// <summary>as the data object's CEspEncryptionAlgorithmInfo</summary>
	public struct cEspEncryptionAlgorithmInfo
	{
		public string DesCbc;
		public string Des3Cbc;
		public string AesCbc;
		public string AesCbcKey;
		public string AesCtr;
		public string AesCtrKey;
		public string AesGcm;
		public string AesGcmKey;
		public string AesGcm64;
		public string AesGcm64Key;
		public string AesGmac;
		public string AesGmacKey;
		public string AesNull;
	}

	/// <summary>as the data object's CAhAuthAlgorithmInfo</summary>
	public struct cAhAuthAlgorithmInfo
	{
		public string Md5;
		public string Sha1;
		public string Sha2;
		public string Sha2Key;
		public string AesXcbc;
		public string AesGmac;
		public string AesGmacKey;
		public string AhAuthAlgorithm;
		public string Sha2ManualKey;
	}

	/// <summary>as the data object's CDiffieHellman</summary>
	public struct cDiffieHellman2
	{
		public cDiffieHellmanList DiffieHellmanList;
	}

	/// <summary>as the data object's CIpsecManual</summary>
	public struct cIpsecManual
	{
		public cEncryptionAlgorithmInfo EncryptionAlgorithmInfo;
		public cAhAuthAlgorithmInfo AhAuthAlgorithmInfo;
		public string SaManualRcvSaIndex;
		public string SaManualSendSaIndex;
		public string ManualRcvEncKey;
		public string ManualSendEncKey;
		public string ManualRcvAuthKey;
		public string ManualSendAuthKey;
	}

	/// <summary>as the data object's CCorrespondencePartAddress</summary>
	public struct cCorrespondencePartAddress
	{
		public cPfsInfoList PfsInfoList;
	}

	/// <summary>list of the data object's CPfsInfoList</summary>
	public struct cPfsInfoList
	{
		public short ArraySize;
		public cPfsInfo[] PfsInfo;
	}

	/// <summary>as the data object's CPfsInfo</summary>
	public struct cPfsInfo
	{
		public string Index;
		public string Entry;
		public string Name;
		public string PerfectForwardSecrecy;
		public string Address;
		public string IpsecAddrType;
		public string IpAddress;
		public string IpAddressRange;
		public string PreSharedKeyString;
		public string PreSharedKey;
		public string PreSharedKeyHex;
		public string KeyId;
		public string CapsuleMode;
	}

	/// <summary>as the data object's CProtocolAssign</summary>
	public struct cProtocolAssign
	{
		public cProtocolAssignList ProtocolAssignList;
	}

	/// <summary>list of the data object's CProtocolAssignList</summary>
	public struct cProtocolAssignList
	{
		public short ArraySize;
		public cProtocolAssignInfo[] ProtocolAssignInfo;
	}

	/// <summary>as the data object's CProtocolAssignInfo</summary>
	public struct cProtocolAssignInfo
	{
		public string Index;
		public string Entry;
		public string Name;
		public string ProtocolDiscrimination;
		public string PortAssign;
		public string SrcPortFrom;
		public string SrcPortTo;
		public string DstPortFrom;
		public string DstPortTo;
		public string IcmpMsgType;
		public string Icmpv6MsgType;
	}

	/// <summary>as the data object's CIpsecPolicy</summary>
	public struct cIpsecPolicy
	{
		public cIpsecPolicyList IpsecPolicyList;
		public string DeadPeerDetection;
		public string Cookie;
		public string IpsecSettingPassedIcmp;
		public string IpsecSettingPassedIcmpV6;
		public string DefaultAction;
		public cVerificationStrength VerificationStrength;
	}

	/// <summary>list of the data object's CIpsecPolicyList</summary>
	public struct cIpsecPolicyList
	{
		public short ArraySize;
		public cIpsecPolicyInfo[] IpsecPolicyInfo;
	}

	/// <summary>as the data object's CIpsecPolicyInfo</summary>
	public struct cIpsecPolicyInfo
	{
		public string Index;
		public string Entry;
		public string Name;
		public string CorrespondencePartAddressNo;
		public string ProtocolAssignNo;
		public string IpsecSaNo;
		public string Detection;
		public string Action;
	}

	/// <summary>as the data object's CVerificationStrengthOffCN</summary>
	public struct cVerificationStrength
	{
		public string ExpirationDate;
		public string KeyDirections;
		public string Chain;
		public string LapseConfirmation;
		public string CN;
	}

	/// <summary>as the data object's CIpsecError</summary>
	public struct cIpsecError
	{
		public cIpsecErrorList IpsecErrorList;
	}

	/// <summary>list of the data object's CIpsecErrorList</summary>
	public struct cIpsecErrorList
	{
		public short ArraySize;
		public cIpsecErrorInfo[] IpsecErrorInfo;
	}

	/// <summary>as the data object's CIpsecErrorInfo</summary>
	public struct cIpsecErrorInfo
	{
		public string Index;
		public string InitiatorError;
		public string SaErrorType;
		public string RemoteIpAddr;
		public string ErrorStatus;
		public string ErrorDetail;
		public string ErrorTime;
	}

	/// <summary>as the data object's CLpr</summary>
	public struct cLpr
	{
		public string Enable;
		public string PortNo;
		public cQueueList QueueList;
	}

	/// <summary>list of the data object's CLprQueueList</summary>
	public struct cQueueList
	{
		public short ArraySize;
		public cLprQueue[] LprQueue;
	}

	/// <summary>as the data object's CLprQueue</summary>
	public struct cLprQueue
	{
		public string Index;
		public string Enable;
		public string Name;
	}

	/// <summary>as the data object's CRawPort</summary>
	public struct cRawPort
	{
		public cPortSettingList PortInfoList;
	}

	/// <summary>list of the data object's CPortSettingList</summary>
	public struct cPortSettingList
	{
		public short ArraySize;
		public cPortSetting[] PortInfo;
	}

	/// <summary>as the data object's CPortSetting</summary>
	public struct cPortSetting
	{
		public string Index;
		public string Enable;
		public string PortNo;
		public cPrintSetting PrintSetting;
	}

	/// <summary>as the data object's CPortInfoPrintSetting</summary>
	public struct cPrintSetting
	{
		public string Enable;
		public string PrintNumber;
		public string Duplex;
		public string Staple;
		public string Punch;
		public string Binding;
	}

	/// <summary>as the data object's CIpp</summary>
	public struct cIpp
	{
		public string Enable;
		public string PrinterName;
		public string Location;
		public string Info;
		public string AcceptingJob;
		public cIppAuthentication IppAuthentication;
		public cPrinterUriList PrinterUriList;
		public cOperationList OperationList;
	}

	/// <summary>list of the data object's CPrinterUriList</summary>
	public struct cPrinterUriList
	{
		public short ArraySize;
		public cPrinterUri[] PrinterUri;
	}

	/// <summary>list of the data object's COperationList</summary>
	public struct cOperationList
	{
		public short ArraySize;
		public cOperation[] Operation;
	}

	/// <summary>as the data object's CIppAuthentication</summary>
	public struct cIppAuthentication
	{
		public string Enable;
		public string AuthenticationType;
		public string UserName;
		public string Password;
		public string Realm;
		public string PasswordEnable;
	}

	/// <summary>as the data object's CPrinterUri</summary>
	public struct cPrinterUri
	{
		public string Index;
		public string Uri;
	}

	/// <summary>as the data object's COperation</summary>
	public struct cOperation
	{
		public string Index;
		public string Type;
		public string Enable;
	}

	/// <summary>as the data object's CFtpClient</summary>
	public struct cFtpClient
	{
		public string Enable;
		public cProxy Proxy;
		public string TimeOut;
		public string PassiveMode;
		public string PortNo;
	}

	/// <summary>as the data object's CFtpClientProxy</summary>
	public struct cProxy
	{
		public string ServerAddress;
		public string PortNo;
	}

	/// <summary>as the data object's CHttp</summary>
	public struct cHttp
	{
		public string Enable;
		public cPortList PortList;
	}

	/// <summary>list of the data object's CPortList</summary>
	public struct cPortList
	{
		public short ArraySize;
		public cPort[] Port;
	}

	/// <summary>as the data object's CPort</summary>
	public struct cPort
	{
		public string Index;
		public string PortNo;
	}

	/// <summary>as the data object's CMailSend</summary>
	public struct cMailSend
	{
		public string Enable;
		public string ScanSending;
		public string ServerAddress;
		public string PortNo;
		public string From;
		public string ReplyTo;
		public string UserSslTsl;
		public string SslTslPortNo;
		public string StatusNotify;
		public string TotalCounterNotify;
		public cMdn Mdn;
		public cAuthenticationInf Authentication;
		public string TimeOut;
		public cServerLimit ServerLimit;
		public cBinaryDivision BinaryDivision;
	}

	/// <summary>as the data object's CMdn</summary>
	public struct cMdn
	{
		public string Enable;
		public string MdnTo;
	}

	/// <summary>as the data object's CMailSendAuthentication</summary>
	public struct cAuthenticationInf
	{
		public string Type;
		public string PopBeforeSmtpSetting;
		public cSmtpAuthSetting SmtpAuthSetting;
	}

	/// <summary>as the data object's CSmtpAuthSetting</summary>
	public struct cSmtpAuthSetting
	{
		public string User;
		public string Password;
		public string Realm;
		public string PasswordEnable;
		public string UseUserAuthentication;
	}

	/// <summary>as the data object's CServerLimit</summary>
	public struct cServerLimit
	{
		public string Enable;
		public string LimitSize;
	}

	/// <summary>as the data object's CBinaryDivision</summary>
	public struct cBinaryDivision
	{
		public string Enable;
		public string DivisionSize;
		public string DispDivisionSize;
	}

	/// <summary>as the data object's CMailReceive</summary>
	public struct cMailReceive
	{
		public string Enable;
		public string ServerType;
		public string ServerAddress;
		public string PortNo;
		public string User;
		public string Password;
		public string AutoReceive;
		public string PollingInterval;
		public string ReplayMdn;
		public string TimeOut;
		public string Apop;
		public string UserSslTsl;
		public string SslTslPortNo;
		public string PasswordEnable;
		public string MdnResult;
		public cAutoReceiveCheck AutoReceiveCheck;
	}

	/// <summary>as the data object's CAutoReceiveCheck</summary>
	public struct cAutoReceiveCheck
	{
		public string Enable;
		public string PollingInterval;
	}

	/// <summary>as the data object's CSlp</summary>
	public struct cSlp
	{
		public string Enable;
		public string PortNo;
		public string Mtu;
		public string Ttl;
		public string Broadcast;
		public string Multicast;
	}

	/// <summary>as the data object's CLdap</summary>
	public struct cLdap
	{
		public string Enable;
		public string DefaultServer;
		public cServerList ServerList;
	}

	/// <summary>list of the data object's CLDAPServerList</summary>
	public struct cServerList
	{
		public short ArraySize;
		public cLdapServer[] LdapServer;
	}

	/// <summary>as the data object's CLdapServer</summary>
	public struct cLdapServer
	{
		public string Index;
		public string ServerName;
		public string ServerAddress;
		public string SslOn;
		public cVerificationStrength VerificationStrength;
		public string PortNo;
		public string SslPortNo;
		public string AuthenticationMethod;
		public string ServerAuthenticationMethod;
		public string Referral;
		public string TimeOut;
		public string LdapSearch;
		public cDefaultSearchCondition DefaultSearchCondition;
		public cAuthenticationUserList AuthenticationUserList;
		public string SearchBase;
		public string MaxResult;
		public cSearchAttributeAuth SearchAttributeAuth;
		public cAutoLdapSearch AutoLdapSearch;
	}

	/// <summary>list of the data object's CAuthenticationUserList</summary>
	public struct cAuthenticationUserList
	{
		public short ArraySize;
		public cAuthenticationUser[] AuthenticationUser;
	}

	/// <summary>as the data object's CDefaultSearchCondition</summary>
	public struct cDefaultSearchCondition
	{
		public string Name;
		public string MailAddress;
		public string FaxNo;
		public string LastName;
		public string FirstName;
		public string CityName;
		public string Organization;
		public string OrganizationUnit;
	}

	/// <summary>as the data object's CAuthenticationUser</summary>
	public struct cAuthenticationUser
	{
		public string Index;
		public string User;
		public string Password;
		public string DomainName;
		public string PasswordEnable;
	}

	/// <summary>as the data object's CAutoLdapSearch</summary>
	public struct cAutoLdapSearch
	{
		public string Enable;
	}

	/// <summary>as the data object's CSsl</summary>
	public struct cSsl
	{
		public string Enable;
		public string Organization;
		public string Post;
		public string Locality;
		public string State;
		public string Country;
		public cValidity Validity;
		public string EncryptionStrength;
		public string RequestString;
	}

	/// <summary>as the data object's CValidity</summary>
	public struct cValidity
	{
		public cStartDateTime Start;
		public cEndDateTime End;
		public string Period;
		public string notBefore;
		public string notAfter;
	}

	/// <summary>as the data object's CCommonTime</summary>
	public struct cStartDateTime
	{
		public string Year;
		public string Month;
		public string Day;
		public string Hour;
		public string Minute;
		public string Second;
		public cTimeZone2 TimeZone2;
	}

	/// <summary>as the data object's CCommonTime</summary>
	public struct cEndDateTime
	{
		public string Year;
		public string Month;
		public string Day;
		public string Hour;
		public string Minute;
		public string Second;
		public cTimeZone2 TimeZone2;
	}

	/// <summary>as the data object's CNetWare</summary>
	public struct cNetWare
	{
		public string Enable;
		public string FrameType;
		public string PrintMode;
		public string EnableAuthenticationSystem;
		public string EnableIpx;
		public cPServerList PServerList;
		public cNPrinterList NPrinterList;
	}

	/// <summary>list of the data object's CPServerList</summary>
	public struct cPServerList
	{
		public short ArraySize;
		public cPServer[] PServer;
	}

	/// <summary>list of the data object's CNPrinterList</summary>
	public struct cNPrinterList
	{
		public short ArraySize;
		public cNPrinter[] NPrinter;
	}

	/// <summary>as the data object's CPServer</summary>
	public struct cPServer
	{
		public string Index;
		public string Mode;
		public string Name;
		public string Password;
		public string FileServer;
		public string Tree;
		public string Context;
		public string QueueScanRate;
		public cQueueList QueueList;
		public string PasswordEnable;
	}

	/// <summary>as the data object's CPServerQueue</summary>
	public struct cPServerQueue
	{
		public string Index;
		public string FileServer;
		public string QueueName;
		public string Status;
	}

	/// <summary>as the data object's CNPrinter</summary>
	public struct cNPrinter
	{
		public string Index;
		public string Name;
		public string Number;
		public string NumberValue;
	}

	/// <summary>as the data object's CAppleTalk</summary>
	public struct cAppleTalk
	{
		public string Enable;
		public string PrinterName;
		public cZone Zone;
	}

	/// <summary>as the data object's CZone</summary>
	public struct cZone
	{
		public string Desired;
		public string Current;
	}

	/// <summary>as the data object's CWindowsNetwork</summary>
	public struct cWindowsNetwork
	{
		public string WorkGroup;
		public string Host;
		public string Comment;
		public cScanFunction ScanFunction;
		public cPrintFunction PrintFunction;
		public cWins Wins;
		public string IsEnable;
	}

	/// <summary>as the data object's CPrintFunction</summary>
	public struct cPrintFunction
	{
		public string Enable;
		public cSmbPrinterList SmbPrinterList;
	}

	/// <summary>list of the data object's CSmbPrinterList</summary>
	public struct cSmbPrinterList
	{
		public short ArraySize;
		public cSmbPrinter[] SmbPrinter;
	}

	/// <summary>as the data object's CSmbPrinter</summary>
	public struct cSmbPrinter
	{
		public string Index;
		public string Name;
	}

	/// <summary>as the data object's CWins</summary>
	public struct cWins
	{
		public string Enable;
		public string AutoObtainSetting;
		public cWinsServerList ServerList;
	}

	/// <summary>list of the data object's CWinsServerList</summary>
	public struct cWinsServerList
	{
		public short ArraySize;
		public cWinsServer[] WinsServer;
	}

	/// <summary>as the data object's CWinsServer</summary>
	public struct cWinsServer
	{
		public string Index;
		public string Priority;
		public string IpAddress;
	}

	/// <summary>as the data object's CFtpd</summary>
	public struct cFtpd
	{
		public string Enable;
	}

	/// <summary>as the data object's COpenAPISetting</summary>
	public struct cOpenAPIInf
	{
		public string OpenApiEnable;
		public string PortNo;
		public string UserName;
		public string Password;
		public string Ssl;
		public string SslPortNo;
	}

	/// <summary>as the data object's CIPFiltering</summary>
	public struct cFiltering
	{
		public cAdmission Admission;
		public cRejection Rejection;
	}

	/// <summary>as the data object's CAdmission</summary>
	public struct cAdmission
	{
		public string Enable;
		public cAddressRangeList AddressRangeList;
	}

	/// <summary>list of the data object's CFilteringAddressRangeList</summary>
	public struct cAddressRangeList
	{
		public short ArraySize;
		public cFilteringAddressRange[] FilteringAddressRange;
	}

	/// <summary>as the data object's CFilteringAddressRange</summary>
	public struct cFilteringAddressRange
	{
		public string Index;
		public string StartAddress;
		public string EndAddress;
	}

	/// <summary>as the data object's CRejection</summary>
	public struct cRejection
	{
		public string Enable;
		public cAddressRangeList AddressRangeList;
	}

	/// <summary>as the data object's CNtp</summary>
	public struct cNtp
	{
		public string Enable;
		public string ServerAddress;
		public string PortNo;
	}

	/// <summary>as the data object's CTcpSocket</summary>
	public struct cTcpSocket
	{
		public string Enable;
		public string PortNo;
		public string UserSslTsl;
		public string SslPortNo;
		public string AsciiMode;
		public string AsciiModePortNo;
	}

	/// <summary>as the data object's CBonjour</summary>
	public struct cBonjour
	{
		public string Enable;
		public string BonjourName;
	}

	/// <summary>as the data object's CNetworkFax</summary>
	public struct cNetworkFax
	{
		public cSmtpSend SmtpSend;
		public cSmtpReceive SmtpReceive;
	}

	/// <summary>as the data object's CSmtpSend</summary>
	public struct cSmtpSend
	{
		public string PortNo;
		public string Timeout;
	}

	/// <summary>as the data object's CSmtpReceive</summary>
	public struct cSmtpReceive
	{
		public string Enable;
		public string PortNo;
		public string Timeout;
	}

	/// <summary>as the data object's CMailReceiveSmtp</summary>
	public struct cMailReceiveSmtp
	{
		public string Enable;
		public string SslType;
		public string PortNo;
		public string SslPortNo;
		public string TimeOut;
		public cMailReceiveSmtpAuthentication Authentication;
		public cDomainFilter DomainFilter;
		public string DsnResult;
		public string MaxConnectCount;
	}

	/// <summary>as the data object's CMailReceiveSmtpAuthentication</summary>
	public struct cMailReceiveSmtpAuthentication
	{
		public string Type;
		public cAuthenticationMethod AuthenticationMethod;
		public cSmtpAuthSettingList SmtpAuthSettingList;
	}

	/// <summary>list of the data object's CMailReceiveSmtpAuthSettingList</summary>
	public struct cSmtpAuthSettingList
	{
		public short ArraySize;
		public cMailReceiveSmtpAuthSetting[] MailReceiveSmtpAuthSetting;
	}

	/// <summary>as the data object's CMailReceiveSmtpAuthenticationMethod</summary>
	public struct cAuthenticationMethod
	{
		public string LoginUse;
		public string PlainUse;
		public string CramMd5Use;
		public string DigestMd5Use;
	}

	/// <summary>as the data object's CMailReceiveSmtpAuthSetting</summary>
	public struct cMailReceiveSmtpAuthSetting
	{
		public string Index;
		public string Entry;
		public string User;
		public string Password;
		public string PasswordEnable;
	}

	/// <summary>as the data object's CMailReceiveSmtpDomainFilter</summary>
	public struct cDomainFilter
	{
		public cAdmissionDomain AdmissionDomain;
		public cRejectionDomain RejectionDomain;
	}

	/// <summary>as the data object's CMailReceiveSmtpDomain</summary>
	public struct cAdmissionDomain
	{
		public string Enable;
		public cDomainInfoList DomainInfoList;
	}

	/// <summary>list of the data object's CMailReceiveSmtpDomainInfoList</summary>
	public struct cDomainInfoList
	{
		public short ArraySize;
		public cMailReceiveSmtpDomainInfo[] MailReceiveSmtpDomainInfo;
	}

	/// <summary>as the data object's CMailReceiveSmtpDomainInfo</summary>
	public struct cMailReceiveSmtpDomainInfo
	{
		public string Index;
		public string Entry;
		public string Domain;
	}

	/// <summary>as the data object's CMailReceiveSmtpDomain</summary>
	public struct cRejectionDomain
	{
		public string Enable;
		public cDomainInfoList DomainInfoList;
	}

	/// <summary>as the data object's CSmimeSetting</summary>
	public struct cSmime
	{
		public string Condition;
		public string Enable;
		public string Signature;
		public string Encryption;
		public string UntrustedMail;
		public string AutomaticObtain;
		public string PrintInfomation;
	}

	/// <summary>as the data object's CTbsCertificateInf</summary>
	public struct cTbsCertificateInf
	{
		public string Version;
		public string SerialNumber;
		public string Signature;
		public string Issuer;
		public cValidity Validity;
		public string Subject;
		public cSubjectPublicKeyInfo SubjectPublicKeyInfo;
		public string SignatureAlgorithm;
		public string SignatureValue;
	}

	/// <summary>as the data object's CSubjectPublicKeyInfo</summary>
	public struct cSubjectPublicKeyInfo
	{
		public string Algorithm;
		public string SubjectPublicKey;
		public string IssuerUniqueID;
		public string SubjectUniqueID;
		public string Extension;
	}

	/// <summary>Get_Default_Scan output</summary>
	public struct cGetDefaultScanOPData
	{
		public cScanJobInf GetScanDefaultInf;
	}

	/// <summary>Get_Default_Fax output</summary>
	public struct cGetDefaultFaxOPData
	{
		public cFaxJobInf GetFaxDefaultInf;
	}

	/// <summary>the default settings of a scan job</summary>
	public struct cScanJobInf
	{
		public cJobCommonConfiguration JobCommonConfiguration;
		public cScanConfiguration ScanConfiguration;
		public cSendConfiguration SendConfiguration;
	}

	/// <summary>the default settings of a fax job</summary>
	public struct cFaxJobInf
	{
		public cJobCommonConfiguration JobCommonConfiguration;
		public cScanConfiguration ScanConfiguration;
		public cSendConfiguration SendConfiguration;
		public cFaxConfiguration FaxConfiguration;
	}

	/// <summary>whether a day of the month is a working day</summary>
	public struct cWorkingDay
	{
		public short Day;
		public bool Enable;
	}

	/// <summary>list of cWorkingDay</summary>
	public struct cWorkingDayList
	{
		public short ArraySize;
		public cWorkingDay[] WorkingDay;
	}

	/// <summary>the working days of one month</summary>
	public struct cWorkingDayInf
	{
		public short Year;
		public short Month;
		public cWorkingDayList WorkingDayList;
	}

	/// <summary>Get_WorkingDay_Setting input: the month asked</summary>
	public struct cGetWorkingDaySettingIPData
	{
		public short Year;
		public short Month;
	}

	/// <summary>Get_WorkingDay_Setting output: the month read (GetWorkingDayInf, and the same in WorkingDayParaInf)</summary>
	public struct cGetWorkingDaySettingOPData
	{
		public cWorkingDayInf GetWorkingDayInf;
		public cWorkingDayInf WorkingDayParaInf;
	}

	/// <summary>Set_WorkingDay_Setting input</summary>
	public struct cSetWorkingDaySettingIPData
	{
		public cWorkingDayInf SetWorkingDayInf;
	}

	/// <summary>Set_WorkingDay_Setting output</summary>
	public struct cSetWorkingDaySettingOPData
	{
	}

	/// <summary>the counting of one paper size</summary>
	public struct cSizeCounterSetting
	{
		public string Index;
		public string SizeCode;
		public string Media;
	}

	/// <summary>list of cSizeCounterSetting</summary>
	public struct cSizeCounterSettingList
	{
		public short ArraySize;
		public cSizeCounterSetting[] SizeCounterSetting;
	}

	/// <summary>the counter settings (the paper sizes counted)</summary>
	public struct cCounterPermanentInf
	{
		public cSizeCounterSettingList SizeCounterSettingList;
	}

	/// <summary>Get_Counter_Setting output</summary>
	public struct cGetCounterSettingOPData
	{
		public cCounterPermanentInf GetCounterInf;
	}

	/// <summary>a paper tray (the fax report's FeedTray)</summary>
	public enum eComTrayType
	{
		NOT_USE_TRAY,
		MANUAL_TRAY,
		MANUAL_FIRST_PAGE,
		INTERNAL_TRAY_1,
		INTERNAL_TRAY_2,
		TRAY_TYPE_NORMAL,
		TRAY_TYPE_ADF,
		TRAY_TYPE_OPTION1,
		TRAY_TYPE_MANU,
		TRAY_TYPE_BODY
	}

	/// <summary>Get_Ifax_Setting output</summary>
	public struct cGetIfaxSettingOPData
	{
		public cIfaxPermanentInf GetIfaxInf;
	}

	/// <summary>Get_NetworkFax_Setting output</summary>
	public struct cGetNetworkFaxSettingOPData
	{
		public cNetworkFaxPermanentInf GetNetworkFaxInf;
	}

	/// <summary>Get_OpenApi_Version output: the OpenAPI versions the device supports</summary>
	public struct cGetOpenApiVersionOPData
	{
		public cOpenAPIVersionInf OpenApiVersionInf;
	}

	/// <summary>as the data object's CPermanentIfax</summary>
	public struct cIfaxPermanentInf
	{
		public string Enable;
		public string CharSet;
		public string MaxResolutionSetting;
		public cMdnDsn MdnDsn;
		public string FileSize;
		public cReport Report;
		public cMachineReceptionAbility MachineReceptionAbility;
		public cSmtp Smtp;
		public cPop Pop;
		public cIfaxAuthentication Authentication;
		public cDateTime DateTime;
		public string MailAddress;
		public cSplitFile SplitFile;
	}

	/// <summary>as the data object's CMdnDsn</summary>
	public struct cMdnDsn
	{
		public string MdnRequest;
		public string DsnRequest;
		public string MdnResponse;
		public string ResponseCheck;
		public string ResponseTime;
	}

	/// <summary>as the data object's CIfaxModeCapability</summary>
	public struct cMachineReceptionAbility
	{
		public string IfaxCapability;
		public cResolutionCapability ResolutionCapability;
		public cPaperCapability PaperCapability;
		public cCompression Compression;
	}

	/// <summary>as the data object's CSmtp</summary>
	public struct cSmtp
	{
		public string Address;
		public string Port;
		public string Timeout;
	}

	/// <summary>as the data object's CPop</summary>
	public struct cPop
	{
		public string Address;
		public string ServerType;
		public string Port;
		public string Name;
		public string Password;
		public string AutoInfo;
		public string Interval;
		public string Timeout;
	}

	/// <summary>as the data object's CIfaxAuthentication</summary>
	public struct cIfaxAuthentication
	{
		public string Type;
		public string Interval;
		public string Name;
		public string Password;
		public string Realm;
	}

	/// <summary>as the data object's CDateTime</summary>
	public struct cDateTime
	{
		public string Enable;
		public string DateInfo;
		public string Time;
		public string TimeZone;
	}

	/// <summary>as the data object's CSplitFile</summary>
	public struct cSplitFile
	{
		public string Binary;
		public string Page;
		public string MaxSize;
	}

	/// <summary>as the data object's CNetworkFaxPermanentInf</summary>
	public struct cNetworkFaxPermanentInf
	{
		public cReport Report;
		public cNetworkFaxSetting NetworkFaxSetting;
	}

	/// <summary>as the data object's CNetworkFaxSetting</summary>
	public struct cNetworkFaxSetting
	{
		public string Type;
		public cSipFax SipFax;
		public string CompressMono;
	}

	/// <summary>as the data object's CSipFax</summary>
	public struct cSipFax
	{
		public string AdapterIPAddress;
		public string AdapterPortNo;
	}

	/// <summary>the default settings of a send job</summary>
	public struct cSendJobInf
	{
		public cJobCommonConfiguration JobCommonConfiguration;
		public cScanConfiguration ScanConfiguration;
		public cSendConfiguration SendConfiguration;
	}

	/// <summary>as the data object's CReferLicenceSetting</summary>
	public struct cReferLicenceInf
	{
		public cReferLicenceGroupListInf ReferLicenceGroupList;
	}

	/// <summary>list of the data object's CReferLicenceGroupList</summary>
	public struct cReferLicenceGroupListInf
	{
		public short ArraySize;
		public cReferLicenceGroup[] ReferLicenceGroup;
	}

	/// <summary>as the data object's CReferLicenceGroup</summary>
	public struct cReferLicenceGroup
	{
		public string ReferGroupNo;
		public string ReferGroupName;
		public string ReferPossibleLevel;
	}

	/// <summary>as the data object's CAuthDeviceSetting</summary>
	public struct cAuthDeviceSetting
	{
		public string DeviceAuthMethod;
		public cCardAuthSetting CardAuthSetting;
		public cBiometricAuthSetting BiometricAuthSetting;
		public string PrinterJobStoreMode;
	}

	/// <summary>as the data object's CCardAuthSetting</summary>
	public struct cCardAuthSetting
	{
		public string CardActionSetting;
		public string CardType;
	}

	/// <summary>as the data object's CBiometricAuthSetting</summary>
	public struct cBiometricAuthSetting
	{
		public string BioActionSetting;
		public string AlarmSound;
		public string SecurityLevel;
	}

	/// <summary>as the data object's CSmimeSetting</summary>
	public struct cSmimeSetting
	{
		public string Condition;
		public string Enable;
		public string Signature;
		public string Encryption;
		public string UntrustedMail;
		public string AutomaticObtain;
		public string PrintInfomation;
	}

	/// <summary>as the data object's CFileListStamp</summary>
	public struct cFileList_Stamp
	{
		public short ArraySize;
		public cRegistFileStampInf[] FileInfo;
	}

	/// <summary>list of the data object's CRegistFileStampList</summary>
	public struct cRegistFileStampList
	{
		public short ArraySize;
		public cRegistFileStampInf[] RegistFileStamp;
	}

	/// <summary>as the data object's CRegistFileStamp</summary>
	public struct cRegistFileStampInf
	{
		public string DownloadFileID;
		public string Entry;
		public string Name;
		public cImageSize ImageSize;
	}

	/// <summary>as the data object's CWidthHeightSize</summary>
	public struct cImageSize
	{
		public string Width;
		public string Height;
	}

	/// <summary>as the data object's CUserAuthData</summary>
	public struct cUserAuthData
	{
		public eDeviceAuthMethod DeviceAuthMethod;
		public long AuthNo;
		public short AuthDataSize;
		public byte[] AuthData;
		public eCardType CardType;
	}

}
