/*
 * Defines the counter-related SOAP commands of the SDK and registers them with a shared container.
 * The SoapCounter constructor builds an array of ten Command entries and stores it in the
 * GetCommandTbl field, which is not declared in this class. It then passes that field by
 * reference, together with the new instance, to SoapContainer.RegiestCommandTbl. Each entry links
 * an SDK-side command name such as Get_Track_Counter to a device SOAP operation such as
 * GetTrackCounterInfo. Each entry also carries parallel string tables of dotted paths for request
 * parameters, request tags, default-value sources, response tags and return parameters. The only
 * order the code imposes is that the table is stored before it is registered.
 */
using System;
using DRADEVIO.OpenApiSDK.Inner;		// [Dot net]
using DRADEVIO.OpenApiSDK.Inner.Base;

namespace DRADEVIO.OpenApiSDK.Inner.Impl
{
	/// <summary>
	/// Adds no fields or methods beyond its constructor. Of the ten entries, the final flag is true
	/// for Get_Track_Counter, Clear_Track_Counter, Get_User_Counter, Clear_User_Counter and
	/// Set_TotalCounterReport_Setting, and false for the other five.
	/// Set_TotalCounterReport_Setting's ipDefaultVals row uses the same CounterReport.* paths, in
	/// the same order, as Get_TotalCounterReport_Setting's retParams row.
	/// </summary>
	public class SoapCounter : SdkSoapBase
	{
		//***********************************************************************
		//* プロシージャ名	: SoapCounter								[Contractor]
		//* 処理概要		: Counter SOAPクラスのコンストラクタ
		//***********************************************************************
		public SoapCounter()
		{
            // Each Command takes, in order, the SDK command name, the SOAP operation name, a
            // return parameter key, then five string[,] tables and a bool. Most tables have a row
            // of paths followed by an equally long row of empty strings. opTags and retParams line
            // up column by column: in Get_Counter_Size, column 1 pairs
            // cBySizeCounterInfList.BySizeCounterInfo.Index with
            // BySizeCounterInfoList.BySizeCounterInfo.Index. Two entries share GetCounterInfo and
            // two share GetDevicePermanentSetting. Within each pair, the RequestItem value in
            // ipParams repeats the return parameter key, such as Total versus BySize, so the
            // pairing is positional.
            Command[] cmdList = new Command[]
            {
                new Command( "Get_Counter_Setting",
							 "GetDevicePermanentSetting",
							 "Counter",		//返戻パラメータ
							 new string[,] { { "RequestItem", "Counter" } },	//Command.ipParams
							 new string[,] { { "", "" }, { "", "" } },			//Command.ipTags
							 new string[,] { { "", "" }, { "", "" } },			//Command.ipDefaultVals
							 new string[,] {																//Command.opTags
								{ "cCounterPermanentInf.SizeCounterSettingList.ArraySize",
								  "cCounterPermanentInf.SizeCounterSettingList.SizeCounterSetting.Index",
								  "cCounterPermanentInf.SizeCounterSettingList.SizeCounterSetting.SizeCode",
								  "cCounterPermanentInf.SizeCounterSettingList.SizeCounterSetting.Media" },
											    { "", "", "", "" } },
							new string[,] {																//Command.retParams
								{ "Counter.SizeCounterSettingList.ArraySize",
								  "Counter.SizeCounterSettingList.SizeCounterSetting.Index",
								  "Counter.SizeCounterSettingList.SizeCounterSetting.SizeCode",
								  "Counter.SizeCounterSettingList.SizeCounterSetting.Media" },
												{ "", "", "", "" } },
							false),
				new Command( "Get_Track_Counter",
							 "GetTrackCounterInfo",
							 "",											//返戻パラメータ
							 new string[,] { { "", "" } },					//Command.ipParams
							 new string[,] { { "cGetTrackCounterIPData.TrackType", 
											   "cGetTrackCounterIPData.ObtainCondition.Type",
											   "cGetTrackCounterIPData.ObtainCondition.OffsetRange.Start",
											   "cGetTrackCounterIPData.ObtainCondition.OffsetRange.Length",
											   "cGetTrackCounterIPData.ObtainCondition.SpecifiedNo",
											   "cGetTrackCounterIPData.ObtainCondition.IndexRange.Start",
											   "cGetTrackCounterIPData.ObtainCondition.IndexRange.End" },
											   { "", "", "", "", "", "", "" } },//Command.ipTags
							 new string[,] { { "TrackCounterListCondition.TrackType", 
											   "TrackCounterListCondition.ObtainCondition.Type",
											   "TrackCounterListCondition.ObtainCondition.OffsetRange.Start",
											   "TrackCounterListCondition.ObtainCondition.OffsetRange.Length",
											   "TrackCounterListCondition.ObtainCondition.SpecifiedNo",
											   "TrackCounterListCondition.ObtainCondition.IndexRange.Start",
											   "TrackCounterListCondition.ObtainCondition.IndexRange.End" },
											   { "", "", "", "", "", "", "" } },//Command.ipDefaultVals
							new string[,] {	{ "cTrackCounterInfList.ArraySize",				//Command.opTags
											  "cTrackCounterInfList.TrackCounter.TrackID",
											  "cTrackCounterInfList.TrackCounter.TrackType",
											  "cTrackCounterInfList.TrackCounter.TotalCounterList.ArraySize",								
											  "cTrackCounterInfList.TrackCounter.TotalCounterList.TotalCounter.Type",
											  "cTrackCounterInfList.TrackCounter.TotalCounterList.TotalCounter.Count",
											  "cTrackCounterInfList.TrackCounter.CopyCounterList.ArraySize",								 
											  "cTrackCounterInfList.TrackCounter.CopyCounterList.CopyCounter.Type",
											  "cTrackCounterInfList.TrackCounter.CopyCounterList.CopyCounter.Count",
											  "cTrackCounterInfList.TrackCounter.PrintCounterList.ArraySize",								
											  "cTrackCounterInfList.TrackCounter.PrintCounterList.PrintCounter.Type",
											  "cTrackCounterInfList.TrackCounter.PrintCounterList.PrintCounter.Count",
											  "cTrackCounterInfList.TrackCounter.ScanFaxCounterList.ArraySize",
											  "cTrackCounterInfList.TrackCounter.ScanFaxCounterList.ScanFaxCounter.Type",
											  "cTrackCounterInfList.TrackCounter.ScanFaxCounterList.ScanFaxCounter.Count" },
											  
											{ "", "", "", "", "", "", "", "", "", "", "", "", "", "", "" }
										   },
							new string[,] { {  "TrackCounterList.ArraySize",					//Command.retParams
											  "TrackCounterList.TrackCounter.TrackID",
											  "TrackCounterList.TrackCounter.TrackType",
											  "TrackCounterList.TrackCounter.TotalCounterList.ArraySize",								
											  "TrackCounterList.TrackCounter.TotalCounterList.Counter.Type",
											  "TrackCounterList.TrackCounter.TotalCounterList.Counter.Count",
											  "TrackCounterList.TrackCounter.CopyCounterList.ArraySize",								 
											  "TrackCounterList.TrackCounter.CopyCounterList.Counter.Type",
											  "TrackCounterList.TrackCounter.CopyCounterList.Counter.Count",
											  "TrackCounterList.TrackCounter.PrintCounterList.ArraySize",								
											  "TrackCounterList.TrackCounter.PrintCounterList.Counter.Type",
											  "TrackCounterList.TrackCounter.PrintCounterList.Counter.Count",
											  "TrackCounterList.TrackCounter.ScanFaxCounterList.ArraySize",
											  "TrackCounterList.TrackCounter.ScanFaxCounterList.Counter.Type",
											  "TrackCounterList.TrackCounter.ScanFaxCounterList.Counter.Count" },
											  
											{ "", "", "", "", "", "", "", "", "", "", "", "", "", "", "" }
										   },
							true),
			   new Command( "Clear_Track_Counter",
							"ClearTrackCounter",
							"",											//返戻パラメータ
							new string[,] { { "", "" },
											{ "", "" } },					//Command.ipParams
							new string[,] { { "cClearTrackCounterIPData.AllItem", 
											  "cClearTrackCounterIPData.TrackType",
											  "cClearTrackCounterIPData.TrackID" },
										    { "", "", "" } },				 //Command.ipTags
							new string[,] { { "AllItem", 
											  "TrackType",
											  "TrackID" },
										    { "", "", "" } },				//Command.ipDefaultVals
							new string[,] { {  "", "" },
											{ "", "" } },					 //Command.opTags
							new string[,] { {  "", "" },
											{ "", "" } },					//Command.retParams
							true)
			   ,                  
				new Command( "Get_User_Counter",
							 "GetAuthCounter",
							 "",											//返戻パラメータ
							 new string[,] { { "", "" } },					//Command.ipParams
							 new string[,] { { "cGetUserCounterIPData.UserType", 
											   "cGetUserCounterIPData.ObtainCondition.Type",
											   "cGetUserCounterIPData.ObtainCondition.OffsetRange.Start",
											   "cGetUserCounterIPData.ObtainCondition.OffsetRange.Length",
											   "cGetUserCounterIPData.ObtainCondition.SpecifiedNo",
											   "cGetUserCounterIPData.ObtainCondition.IndexRange.Start",
											   "cGetUserCounterIPData.ObtainCondition.IndexRange.End" },
											   { "", "", "", "", "", "", "" } },//Command.ipTags
							 new string[,] { { "UserCounterListCondition.UserType", 
											   "UserCounterListCondition.ObtainCondition.Type",
											   "UserCounterListCondition.ObtainCondition.OffsetRange.Start",
											   "UserCounterListCondition.ObtainCondition.OffsetRange.Length",
											   "UserCounterListCondition.ObtainCondition.SpecifiedNo",
											   "UserCounterListCondition.ObtainCondition.IndexRange.Start",
											   "UserCounterListCondition.ObtainCondition.IndexRange.End" },
											   { "", "", "", "", "", "", "" } },	//Command.ipDefaultVals
							new string[,] {	{ "cUserCounterInfList.ArraySize",				//Command.opTags
											  "cUserCounterInfList.AuthCounter.AuthNo",
											  "cUserCounterInfList.AuthCounter.UserType",
											  "cUserCounterInfList.AuthCounter.TotalCounterList.ArraySize",								
											  "cUserCounterInfList.AuthCounter.TotalCounterList.TotalCounter.Type",
											  "cUserCounterInfList.AuthCounter.TotalCounterList.TotalCounter.Count",
											  "cUserCounterInfList.AuthCounter.CopyCounterList.ArraySize",								 
											  "cUserCounterInfList.AuthCounter.CopyCounterList.CopyCounter.Type",
											  "cUserCounterInfList.AuthCounter.CopyCounterList.CopyCounter.Count",
											  "cUserCounterInfList.AuthCounter.PrintCounterList.ArraySize",								
											  "cUserCounterInfList.AuthCounter.PrintCounterList.PrintCounter.Type",
											  "cUserCounterInfList.AuthCounter.PrintCounterList.PrintCounter.Count",
											  "cUserCounterInfList.AuthCounter.ScanFaxCounterList.ArraySize",
											  "cUserCounterInfList.AuthCounter.ScanFaxCounterList.ScanFaxCounter.Type",
											  "cUserCounterInfList.AuthCounter.ScanFaxCounterList.ScanFaxCounter.Count" },
											  
											{ "", "", "", "", "", "", "", "", "", "", "", "", "", "", "" }
										   },
							new string[,] { {  "AuthCounterList.ArraySize",					//Command.retParams
											  "AuthCounterList.AuthCounter.AuthNo",
											  "AuthCounterList.AuthCounter.UserType",
											  "AuthCounterList.AuthCounter.TotalCounterList.ArraySize",								
											  "AuthCounterList.AuthCounter.TotalCounterList.Counter.Type",
											  "AuthCounterList.AuthCounter.TotalCounterList.Counter.Count",
											  "AuthCounterList.AuthCounter.CopyCounterList.ArraySize",								 
											  "AuthCounterList.AuthCounter.CopyCounterList.Counter.Type",
											  "AuthCounterList.AuthCounter.CopyCounterList.Counter.Count",
											  "AuthCounterList.AuthCounter.PrintCounterList.ArraySize",								
											  "AuthCounterList.AuthCounter.PrintCounterList.Counter.Type",
											  "AuthCounterList.AuthCounter.PrintCounterList.Counter.Count",
											  "AuthCounterList.AuthCounter.ScanFaxCounterList.ArraySize",
											  "AuthCounterList.AuthCounter.ScanFaxCounterList.Counter.Type",
											  "AuthCounterList.AuthCounter.ScanFaxCounterList.Counter.Count" },
											  
											{ "", "", "", "", "", "", "", "", "", "", "", "", "", "", "" }
										   },
							true),
			   new Command( "Clear_User_Counter",
							"ClearAuthCounter",
							"",											//返戻パラメータ
							new string[,] { { "", "" },
											{ "", "" } },					//Command.ipParams
							new string[,] { { "cClearUserCounterIPData.AllItem", 
											  "cClearUserCounterIPData.UserType",
											  "cClearUserCounterIPData.AuthNo" },
										    { "", "", "" } },				 //Command.ipTags
							new string[,] { { "AllItem", 
											   "UserType",
											   "AuthNo" },
										    { "", "", "" } },				//Command.ipDefaultVals
							new string[,] { {  "", "" },
											{ "", "" } },					 //Command.opTags
							new string[,] { {  "", "" },
											{ "", "" } },					//Command.retParams
							true),
				new Command( "Get_Counter_Total",
							 "GetCounterInfo",
							 "Total",											//返戻パラメータ
							 new string[,] { { "RequestItem", "Total" },
											 { "", "" } },					//Command.ipParams
							 new string[,] { { "", "" }, { "", "" } },			//Command.ipTags
							 new string[,] { { "", "" }, { "", "" } },			//Command.ipDefaultVals
							 new string[,] {										//Command.opTags
								{  "cTotalCounterInf.TotalCounterList.ArraySize",
								  "cTotalCounterInf.TotalCounterList.TotalCounter.Type",
								  "cTotalCounterInf.TotalCounterList.TotalCounter.Count",
								  "cTotalCounterInf.CopyCounterList.ArraySize",								
								  "cTotalCounterInf.CopyCounterList.CopyCounter.Type",
								  "cTotalCounterInf.CopyCounterList.CopyCounter.Count",
								  "cTotalCounterInf.PrintCounterList.ArraySize",
								  "cTotalCounterInf.PrintCounterList.PrintCounter.Type",
								  "cTotalCounterInf.PrintCounterList.PrintCounter.Count", 
								  "cTotalCounterInf.ScanFaxCounterList.ArraySize", 
								  "cTotalCounterInf.ScanFaxCounterList.ScanFaxCounter.Type",
								  "cTotalCounterInf.ScanFaxCounterList.ScanFaxCounter.Count"},
											{ "", "", "", "", "", "", "", "", "", "", "", "" }},
							new string[,] {									//Command.retParams
								{ "UserCounterInfo.TotalCounterList.ArraySize",
								  "UserCounterInfo.TotalCounterList.TotalCounter.Type",
								  "UserCounterInfo.TotalCounterList.TotalCounter.Count",
								  "UserCounterInfo.CopyCounterList.ArraySize",								 
								  "UserCounterInfo.CopyCounterList.CopyCounter.Type",
								  "UserCounterInfo.CopyCounterList.CopyCounter.Count",
								  "UserCounterInfo.PrintCounterList.ArraySize",								
								  "UserCounterInfo.PrintCounterList.PrintCounter.Type",
								  "UserCounterInfo.PrintCounterList.PrintCounter.Count",
								  "UserCounterInfo.ScanFaxCounterList.ArraySize", 
								  "UserCounterInfo.ScanFaxCounterList.ScanFaxCounter.Type", 
								  "UserCounterInfo.ScanFaxCounterList.ScanFaxCounter.Count" },
											{ "", "", "", "", "", "", "", "", "", "", "", "" }},
							false),
				new Command( "Get_Counter_Size",
							 "GetCounterInfo",
							 "BySize",											//返戻パラメータ
							 new string[,] { { "RequestItem", "BySize" } },		//Command.ipParams
							 new string[,] { { "", "" }, { "", "" } },			//Command.ipTags
							 new string[,] { { "", "" }, { "", "" } },			//Command.ipDefaultVals
							 new string[,] {										//Command.opTags
								{  "cBySizeCounterInfList.ArraySize",
								  "cBySizeCounterInfList.BySizeCounterInfo.Index",
								  "cBySizeCounterInfList.BySizeCounterInfo.SizeCode",
								  "cBySizeCounterInfList.BySizeCounterInfo.PaperType",
								  "cBySizeCounterInfList.BySizeCounterInfo.Count" },
											{ "", "", "", "", "" }},
							new string[,] {									//Command.retParams
								{ "BySizeCounterInfoList.ArraySize",
								  "BySizeCounterInfoList.BySizeCounterInfo.Index",
								  "BySizeCounterInfoList.BySizeCounterInfo.SizeCode",								 
								  "BySizeCounterInfoList.BySizeCounterInfo.PaperType",
								  "BySizeCounterInfoList.BySizeCounterInfo.Count"},
											{ "", "", "", "", "" }},
							false),
				new Command( "Report_TotalCounter",
							 "ReportCounter",
							 "",											//返戻パラメータ
							 new string[,] { { "", "" },
											 { "", "" } },					//Command.ipParams
							 new string[,] { { "", "" }, { "", "" } },			//Command.ipTags
							 new string[,] { { "", "" }, { "", "" } },			//Command.ipDefaultVals
							 new string[,] { { "", "" }, { "", "" } },			//Command.opTags
							 new string[,] { { "", "" }, { "", "" } },
							 false),
				new Command( "Get_TotalCounterReport_Setting", 
							 "GetDevicePermanentSetting",
							 "CounterReport",								//返戻パラメータ
							 new string[,] { { "RequestItem", "CounterReport" },
											 { "", "" } },					//Command.ipParams
							 new string[,] { { "", "" }, { "", "" } },			//Command.ipTags
							 new string[,] { { "", "" }, { "", "" } },			//Command.ipDefaultVals
							 new string[,] {										//Command.opTags
								{  "cTotalCounterReportPermanentInf.Enable",
								  "cTotalCounterReportPermanentInf.ModelName",
								  "cTotalCounterReportPermanentInf.ScheduleList.ArraySize",
								  "cTotalCounterReportPermanentInf.ScheduleList.Schedule.Index",
								  "cTotalCounterReportPermanentInf.ScheduleList.Schedule.CycleType",								
								  "cTotalCounterReportPermanentInf.ScheduleList.Schedule.Day.Cycle",
								  "cTotalCounterReportPermanentInf.ScheduleList.Schedule.Week.Cycle",
								  "cTotalCounterReportPermanentInf.ScheduleList.Schedule.Week.DayOfWeek", 
								  "cTotalCounterReportPermanentInf.ScheduleList.Schedule.Month.Cycle", 
								  "cTotalCounterReportPermanentInf.ScheduleList.Schedule.Month.Date",
								  "cTotalCounterReportPermanentInf.ReportAddressList.ArraySize", 
								  "cTotalCounterReportPermanentInf.ReportAddressList.ReportAddress.Index", 
								  "cTotalCounterReportPermanentInf.ReportAddressList.ReportAddress.EmailAddress", 
								  "cTotalCounterReportPermanentInf.ReportAddressList.ReportAddress.ScheduleSettingList.ArraySize",
								  "cTotalCounterReportPermanentInf.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Index",
								  "cTotalCounterReportPermanentInf.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Schedule" },
											  { "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "" } },
							new string[,] {									//Command.retParams
								{ "CounterReport.Enable",
								  "CounterReport.ModelName",
								  "CounterReport.ScheduleList.ArraySize",
								  "CounterReport.ScheduleList.Schedule.Index",
								  "CounterReport.ScheduleList.Schedule.CycleType",								
								  "CounterReport.ScheduleList.Schedule.Day.Cycle",
								  "CounterReport.ScheduleList.Schedule.Week.Cycle",
								  "CounterReport.ScheduleList.Schedule.Week.DayOfWeek", 
								  "CounterReport.ScheduleList.Schedule.Month.Cycle", 
								  "CounterReport.ScheduleList.Schedule.Month.Date",
								  "CounterReport.ReportAddressList.ArraySize", 
								  "CounterReport.ReportAddressList.ReportAddress.Index", 
								  "CounterReport.ReportAddressList.ReportAddress.EmailAddress", 
								  "CounterReport.ReportAddressList.ReportAddress.ScheduleSettingList.ArraySize",
								  "CounterReport.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Index",
								  "CounterReport.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Schedule" },
											{ "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "" } },
							false ),
				new Command( "Set_TotalCounterReport_Setting", 
							 "SetDevicePermanentSetting",
							 "CounterReport",								//返戻パラメータ
							 new string[,] { { "RequestItem", "CounterReport" },
											 { "", "" } },					//Command.ipParams
							 new string[,] {									//Command.ipTags
								{  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.Enable",
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ModelName",
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.ArraySize",
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.Index",
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.CycleType",								
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.Day.Cycle",
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.Week.Cycle",
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.Week.DayOfWeek", 
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.Month.Cycle", 
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.Month.Date",
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ReportAddressList.ArraySize", 
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ReportAddressList.ReportAddress.Index", 
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ReportAddressList.ReportAddress.EmailAddress", 
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ReportAddressList.ReportAddress.ScheduleSettingList.ArraySize",
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Index",
								  "cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Schedule" },
											  { "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "" } },
							new string[,] {									//Command.ipDefaultVals
								{ "CounterReport.Enable",
								  "CounterReport.ModelName",
								  "CounterReport.ScheduleList.ArraySize",
								  "CounterReport.ScheduleList.Schedule.Index",
								  "CounterReport.ScheduleList.Schedule.CycleType",								
								  "CounterReport.ScheduleList.Schedule.Day.Cycle",
								  "CounterReport.ScheduleList.Schedule.Week.Cycle",
								  "CounterReport.ScheduleList.Schedule.Week.DayOfWeek", 
								  "CounterReport.ScheduleList.Schedule.Month.Cycle", 
								  "CounterReport.ScheduleList.Schedule.Month.Date",
								  "CounterReport.ReportAddressList.ArraySize", 
								  "CounterReport.ReportAddressList.ReportAddress.Index", 
								  "CounterReport.ReportAddressList.ReportAddress.EmailAddress", 
								  "CounterReport.ReportAddressList.ReportAddress.ScheduleSettingList.ArraySize",
								  "CounterReport.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Index",
								  "CounterReport.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Schedule" },
											{ "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "" } },
							new string[,] { { "", "" }, { "", "" } },			//Command.opTags
							new string[,] { { "", "" }, { "", "" } },			//Command.retParams
							true)
            };
            // GetCommandTbl is inherited, not declared here. It must hold the new array before the
            // registration call below, because that call receives the field itself rather than the
            // local cmdList.
            GetCommandTbl = cmdList;

			// Passing by ref hands RegiestCommandTbl the field, not a copy of its value, so it
			// sees the array just stored and may also replace the field's reference. Passing this
			// ties the table to the instance being built. Because the call runs inside the
			// constructor, the constructor body of any class derived from SoapCounter has not yet
			// run when it happens.
			SoapContainer.RegiestCommandTbl(ref GetCommandTbl, this);
		}

	}
}
