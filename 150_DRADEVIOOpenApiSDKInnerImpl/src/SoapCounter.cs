/*
 * Defines counter-related device operations as a table of Command entries and registers that table
 * under a protocol version key when an instance is built. Each entry gives an operation name, the
 * device command it issues, an XML element name, request arguments and paired arrays of dotted
 * field paths, where paths starting with a lowercase c line up by column with application-side
 * paths. Fifteen of the twenty-four entries issue GetCounterInfo and differ only in their
 * RequestItem argument. The table is filled by its field initializer before either constructor
 * body runs, and both constructors pass it to SoapContainer with the chosen key.
 */
using System;
using System.Xml;                                               //XmlNode, XmlNodeList, XmlAttribute
using System.Text;                                              //StringBuilder
using System.Collections.Generic;                               //List
using System.Text.RegularExpressions;                           //Regex
using DRADEVIO.OpenApiSDK.util;                            //SdkInfo
using DRADEVIO.OpenApiSDK.Inner.Base;                      //SdkSoapBase, SoapContainer, Command

namespace DRADEVIO.OpenApiSDK.Inner.Impl
{
	///<summary>machine information of counter</summary>
	public class SoapCounter:SdkSoapBase
	{
		///<summary>protver value connected now</summary>
		protected string m_ConnectedVersion = null;
		///<summary>the command definition</summary>
		protected Command[] GetCommandTbl =
		{
					new Command(//Get_Counter_Setting
						"Get_Counter_Setting", //objName
						"GetDevicePermanentSetting", //cmdName
						"Counter", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"Counter"
						}}
						,new string[,] {//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[,] {//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,4]{//devParams
							{ //Request
								"cCounterPermanentInf.SizeCounterSettingList.ArraySize" ,
								"cCounterPermanentInf.SizeCounterSettingList.SizeCounterSetting.Index" ,
								"cCounterPermanentInf.SizeCounterSettingList.SizeCounterSetting.SizeCode" ,
								"cCounterPermanentInf.SizeCounterSettingList.SizeCounterSetting.Media"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,4]{//appParams
							{ //Request
								"Counter.SizeCounterSettingList.ArraySize" ,
								"Counter.SizeCounterSettingList.SizeCounterSetting.Index" ,
								"Counter.SizeCounterSettingList.SizeCounterSetting.SizeCode" ,
								"Counter.SizeCounterSettingList.SizeCounterSetting.Media"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Set_Counter_Setting
						"Set_Counter_Setting", //objName
						"SetDevicePermanentSetting", //cmdName
						"Counter", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"Counter"
						}}
						,new string[2,4]{//params
							{ //Request
								"cSetCounterSettingIPData.SetCounterInf.SizeCounterSettingList.ArraySize" ,
								"cSetCounterSettingIPData.SetCounterInf.SizeCounterSettingList.SizeCounterSetting.Index" ,
								"cSetCounterSettingIPData.SetCounterInf.SizeCounterSettingList.SizeCounterSetting.SizeCode" ,
								"cSetCounterSettingIPData.SetCounterInf.SizeCounterSettingList.SizeCounterSetting.Media"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,4]{//params
							{ //Request
								"Counter.SizeCounterSettingList.ArraySize" ,
								"Counter.SizeCounterSettingList.SizeCounterSetting.Index" ,
								"Counter.SizeCounterSettingList.SizeCounterSetting.SizeCode" ,
								"Counter.SizeCounterSettingList.SizeCounterSetting.Media"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,2]{//devParams
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//devParams
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						true
					),
					new Command(//Get_Track_Counter
						"Get_Track_Counter", //objName
						"GetTrackCounterInfo", //cmdName
						"", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"" ,
								""
						}}
						,new string[2,7]{//params
							{ //Request
								"cGetTrackCounterIPData.TrackType" ,
								"cGetTrackCounterIPData.ObtainCondition.Type" ,
								"cGetTrackCounterIPData.ObtainCondition.OffsetRange.Start" ,
								"cGetTrackCounterIPData.ObtainCondition.OffsetRange.Length" ,
								"cGetTrackCounterIPData.ObtainCondition.SpecifiedNo" ,
								"cGetTrackCounterIPData.ObtainCondition.IndexRange.Start" ,
								"cGetTrackCounterIPData.ObtainCondition.IndexRange.End"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,7]{//params
							{ //Request
								"TrackCounterListCondition.TrackType" ,
								"TrackCounterListCondition.ObtainCondition.Type" ,
								"TrackCounterListCondition.ObtainCondition.OffsetRange.Start" ,
								"TrackCounterListCondition.ObtainCondition.OffsetRange.Length" ,
								"TrackCounterListCondition.ObtainCondition.SpecifiedNo" ,
								"TrackCounterListCondition.ObtainCondition.IndexRange.Start" ,
								"TrackCounterListCondition.ObtainCondition.IndexRange.End"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,15]{//devParams
							{ //Request
								"cTrackCounterInfList.ArraySize" ,
								"cTrackCounterInfList.TrackCounter.TrackID" ,
								"cTrackCounterInfList.TrackCounter.TrackType" ,
								"cTrackCounterInfList.TrackCounter.TotalCounterList.ArraySize" ,
								"cTrackCounterInfList.TrackCounter.TotalCounterList.TotalCounter.Type" ,
								"cTrackCounterInfList.TrackCounter.TotalCounterList.TotalCounter.Count" ,
								"cTrackCounterInfList.TrackCounter.CopyCounterList.ArraySize" ,
								"cTrackCounterInfList.TrackCounter.CopyCounterList.CopyCounter.Type" ,
								"cTrackCounterInfList.TrackCounter.CopyCounterList.CopyCounter.Count" ,
								"cTrackCounterInfList.TrackCounter.PrintCounterList.ArraySize" ,
								"cTrackCounterInfList.TrackCounter.PrintCounterList.PrintCounter.Type" ,
								"cTrackCounterInfList.TrackCounter.PrintCounterList.PrintCounter.Count" ,
								"cTrackCounterInfList.TrackCounter.ScanFaxCounterList.ArraySize" ,
								"cTrackCounterInfList.TrackCounter.ScanFaxCounterList.ScanFaxCounter.Type" ,
								"cTrackCounterInfList.TrackCounter.ScanFaxCounterList.ScanFaxCounter.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,15]{//params
							{ //Request
								"TrackCounterList.ArraySize" ,
								"TrackCounterList.TrackCounter.TrackID" ,
								"TrackCounterList.TrackCounter.TrackType" ,
								"TrackCounterList.TrackCounter.TotalCounterList.ArraySize" ,
								"TrackCounterList.TrackCounter.TotalCounterList.Counter.Type" ,
								"TrackCounterList.TrackCounter.TotalCounterList.Counter.Count" ,
								"TrackCounterList.TrackCounter.CopyCounterList.ArraySize" ,
								"TrackCounterList.TrackCounter.CopyCounterList.Counter.Type" ,
								"TrackCounterList.TrackCounter.CopyCounterList.Counter.Count" ,
								"TrackCounterList.TrackCounter.PrintCounterList.ArraySize" ,
								"TrackCounterList.TrackCounter.PrintCounterList.Counter.Type" ,
								"TrackCounterList.TrackCounter.PrintCounterList.Counter.Count" ,
								"TrackCounterList.TrackCounter.ScanFaxCounterList.ArraySize" ,
								"TrackCounterList.TrackCounter.ScanFaxCounterList.Counter.Type" ,
								"TrackCounterList.TrackCounter.ScanFaxCounterList.Counter.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						true
					),
					new Command(//Clear_Track_Counter
						"Clear_Track_Counter", //objName
						"ClearTrackCounter", //cmdName
						"", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,3]{//params
							{ //Request
								"cClearTrackCounterIPData.AllItem" ,
								"cClearTrackCounterIPData.TrackType" ,
								"cClearTrackCounterIPData.TrackID"
							},
							{ //Response
								"" ,
								"" ,
								""
							}},
						new string[2,3]{//params
							{ //Request
								"AllItem" ,
								"TrackType" ,
								"TrackID"
							},
							{ //Response
								"" ,
								"" ,
								""
							}},
						new string[2,2]{//devParams
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//devParams
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						true
					),
					new Command(//Get_User_Counter
						"Get_User_Counter", //objName
						"GetAuthCounter", //cmdName
						"", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"" ,
								""
						}}
						,new string[2,7]{//params
							{ //Request
								"cGetUserCounterIPData.UserType" ,
								"cGetUserCounterIPData.ObtainCondition.Type" ,
								"cGetUserCounterIPData.ObtainCondition.OffsetRange.Start" ,
								"cGetUserCounterIPData.ObtainCondition.OffsetRange.Length" ,
								"cGetUserCounterIPData.ObtainCondition.SpecifiedNo" ,
								"cGetUserCounterIPData.ObtainCondition.IndexRange.Start" ,
								"cGetUserCounterIPData.ObtainCondition.IndexRange.End"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,7]{//params
							{ //Request
								"UserCounterListCondition.UserType" ,
								"UserCounterListCondition.ObtainCondition.Type" ,
								"UserCounterListCondition.ObtainCondition.OffsetRange.Start" ,
								"UserCounterListCondition.ObtainCondition.OffsetRange.Length" ,
								"UserCounterListCondition.ObtainCondition.SpecifiedNo" ,
								"UserCounterListCondition.ObtainCondition.IndexRange.Start" ,
								"UserCounterListCondition.ObtainCondition.IndexRange.End"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,15]{//devParams
							{ //Request
								"cUserCounterInfList.ArraySize" ,
								"cUserCounterInfList.AuthCounter.AuthNo" ,
								"cUserCounterInfList.AuthCounter.UserType" ,
								"cUserCounterInfList.AuthCounter.TotalCounterList.ArraySize" ,
								"cUserCounterInfList.AuthCounter.TotalCounterList.TotalCounter.Type" ,
								"cUserCounterInfList.AuthCounter.TotalCounterList.TotalCounter.Count" ,
								"cUserCounterInfList.AuthCounter.CopyCounterList.ArraySize" ,
								"cUserCounterInfList.AuthCounter.CopyCounterList.CopyCounter.Type" ,
								"cUserCounterInfList.AuthCounter.CopyCounterList.CopyCounter.Count" ,
								"cUserCounterInfList.AuthCounter.PrintCounterList.ArraySize" ,
								"cUserCounterInfList.AuthCounter.PrintCounterList.PrintCounter.Type" ,
								"cUserCounterInfList.AuthCounter.PrintCounterList.PrintCounter.Count" ,
								"cUserCounterInfList.AuthCounter.ScanFaxCounterList.ArraySize" ,
								"cUserCounterInfList.AuthCounter.ScanFaxCounterList.ScanFaxCounter.Type" ,
								"cUserCounterInfList.AuthCounter.ScanFaxCounterList.ScanFaxCounter.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,15]{//params
							{ //Request
								"AuthCounterList.ArraySize" ,
								"AuthCounterList.AuthCounter.AuthNo" ,
								"AuthCounterList.AuthCounter.UserType" ,
								"AuthCounterList.AuthCounter.TotalCounterList.ArraySize" ,
								"AuthCounterList.AuthCounter.TotalCounterList.Counter.Type" ,
								"AuthCounterList.AuthCounter.TotalCounterList.Counter.Count" ,
								"AuthCounterList.AuthCounter.CopyCounterList.ArraySize" ,
								"AuthCounterList.AuthCounter.CopyCounterList.Counter.Type" ,
								"AuthCounterList.AuthCounter.CopyCounterList.Counter.Count" ,
								"AuthCounterList.AuthCounter.PrintCounterList.ArraySize" ,
								"AuthCounterList.AuthCounter.PrintCounterList.Counter.Type" ,
								"AuthCounterList.AuthCounter.PrintCounterList.Counter.Count" ,
								"AuthCounterList.AuthCounter.ScanFaxCounterList.ArraySize" ,
								"AuthCounterList.AuthCounter.ScanFaxCounterList.Counter.Type" ,
								"AuthCounterList.AuthCounter.ScanFaxCounterList.Counter.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						true
					),
					new Command(//Clear_User_Counter
						"Clear_User_Counter", //objName
						"ClearAuthCounter", //cmdName
						"", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,3]{//params
							{ //Request
								"cClearUserCounterIPData.AllItem" ,
								"cClearUserCounterIPData.UserType" ,
								"cClearUserCounterIPData.AuthNo"
							},
							{ //Response
								"" ,
								"" ,
								""
							}},
						new string[2,3]{//params
							{ //Request
								"AllItem" ,
								"UserType" ,
								"AuthNo"
							},
							{ //Response
								"" ,
								"" ,
								""
							}},
						new string[2,2]{//devParams
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//devParams
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						true
					),
					new Command(//Get_Counter_Total
						"Get_Counter_Total", //objName
						"GetCounterInfo", //cmdName
						"Total", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"Total"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,12]{//devParams
							{ //Request
								"cTotalCounterInf.TotalCounterList.ArraySize" ,
								"cTotalCounterInf.TotalCounterList.TotalCounter.Type" ,
								"cTotalCounterInf.TotalCounterList.TotalCounter.Count" ,
								"cTotalCounterInf.CopyCounterList.ArraySize" ,
								"cTotalCounterInf.CopyCounterList.CopyCounter.Type" ,
								"cTotalCounterInf.CopyCounterList.CopyCounter.Count" ,
								"cTotalCounterInf.PrintCounterList.ArraySize" ,
								"cTotalCounterInf.PrintCounterList.PrintCounter.Type" ,
								"cTotalCounterInf.PrintCounterList.PrintCounter.Count" ,
								"cTotalCounterInf.ScanFaxCounterList.ArraySize" ,
								"cTotalCounterInf.ScanFaxCounterList.ScanFaxCounter.Type" ,
								"cTotalCounterInf.ScanFaxCounterList.ScanFaxCounter.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,12]{//params
							{ //Request
								"UserCounterInfo.TotalCounterList.ArraySize" ,
								"UserCounterInfo.TotalCounterList.TotalCounter.Type" ,
								"UserCounterInfo.TotalCounterList.TotalCounter.Count" ,
								"UserCounterInfo.CopyCounterList.ArraySize" ,
								"UserCounterInfo.CopyCounterList.CopyCounter.Type" ,
								"UserCounterInfo.CopyCounterList.CopyCounter.Count" ,
								"UserCounterInfo.PrintCounterList.ArraySize" ,
								"UserCounterInfo.PrintCounterList.PrintCounter.Type" ,
								"UserCounterInfo.PrintCounterList.PrintCounter.Count" ,
								"UserCounterInfo.ScanFaxCounterList.ArraySize" ,
								"UserCounterInfo.ScanFaxCounterList.ScanFaxCounter.Type" ,
								"UserCounterInfo.ScanFaxCounterList.ScanFaxCounter.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_Size
						"Get_Counter_Size", //objName
						"GetCounterInfo", //cmdName
						"BySize", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"BySize"
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,5]{//devParams
							{ //Request
								"cBySizeCounterInfList.ArraySize" ,
								"cBySizeCounterInfList.BySizeCounterInfo.Index" ,
								"cBySizeCounterInfList.BySizeCounterInfo.SizeCode" ,
								"cBySizeCounterInfList.BySizeCounterInfo.PaperType" ,
								"cBySizeCounterInfList.BySizeCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,5]{//params
							{ //Request
								"BySizeCounterInfoList.ArraySize" ,
								"BySizeCounterInfoList.BySizeCounterInfo.Index" ,
								"BySizeCounterInfoList.BySizeCounterInfo.SizeCode" ,
								"BySizeCounterInfoList.BySizeCounterInfo.PaperType" ,
								"BySizeCounterInfoList.BySizeCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_Trouble
						"Get_Counter_Trouble", //objName
						"GetCounterInfo", //cmdName
						"Trouble", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"Trouble"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,4]{//devParams
							{ //Request
								"cTroubleCounterInfList.ArraySize" ,
								"cTroubleCounterInfList.TroubleCounterInfo.Index" ,
								"cTroubleCounterInfList.TroubleCounterInfo.Name" ,
								"cTroubleCounterInfList.TroubleCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,4]{//params
							{ //Request
								"TroubleCounterInfoList2.ArraySize" ,
								"TroubleCounterInfoList2.TroubleCounterInfo.Index" ,
								"TroubleCounterInfoList2.TroubleCounterInfo.Name" ,
								"TroubleCounterInfoList2.TroubleCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_Jam
						"Get_Counter_Jam", //objName
						"GetCounterInfo", //cmdName
						"Jam", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"Jam"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,3]{//devParams
							{ //Request
								"cJamCounterInfList.ArraySize" ,
								"cJamCounterInfList.JamCounterInfo.Type" ,
								"cJamCounterInfList.JamCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								""
							}},
						new string[2,3]{//params
							{ //Request
								"JamCounterInfoList2.ArraySize" ,
								"JamCounterInfoList2.JamCounterInfo.Type" ,
								"JamCounterInfoList2.JamCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_JamDetail
						"Get_Counter_JamDetail", //objName
						"GetCounterInfo", //cmdName
						"JamDetails", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"JamDetails"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,4]{//devParams
							{ //Request
								"cJamDetailCounterInfList.ArraySize" ,
								"cJamDetailCounterInfList.JamDetailsCounterInfo.Index" ,
								"cJamDetailCounterInfList.JamDetailsCounterInfo.Name" ,
								"cJamDetailCounterInfList.JamDetailsCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,4]{//params
							{ //Request
								"JamDetailsCounterInfoList.ArraySize" ,
								"JamDetailsCounterInfoList.JamDetailsCounterInfo.Index" ,
								"JamDetailsCounterInfoList.JamDetailsCounterInfo.Name" ,
								"JamDetailsCounterInfoList.JamDetailsCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_FaxError
						"Get_Counter_FaxError", //objName
						"GetCounterInfo", //cmdName
						"FaxError", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"FaxError"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,3]{//devParams
							{ //Request
								"cFaxErrorCounterInfList.ArraySize" ,
								"cFaxErrorCounterInfList.FaxErrorCounterInfo.Type" ,
								"cFaxErrorCounterInfList.FaxErrorCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								""
							}},
						new string[2,3]{//params
							{ //Request
								"FaxErrorCounterInfoList.ArraySize" ,
								"FaxErrorCounterInfoList.FaxErrorCounterInfo.Type" ,
								"FaxErrorCounterInfoList.FaxErrorCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_Warning
						"Get_Counter_Warning", //objName
						"GetCounterInfo", //cmdName
						"Warning", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"Warning"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,4]{//devParams
							{ //Request
								"cWarningCounterInfList.ArraySize" ,
								"cWarningCounterInfList.WarningCounterInfo.Index" ,
								"cWarningCounterInfList.WarningCounterInfo.Name" ,
								"cWarningCounterInfList.WarningCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,4]{//params
							{ //Request
								"WarningCounterInfoList.ArraySize" ,
								"WarningCounterInfoList.WarningCounterInfo.Index" ,
								"WarningCounterInfoList.WarningCounterInfo.Name" ,
								"WarningCounterInfoList.WarningCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_Mode
						"Get_Counter_Mode", //objName
						"GetCounterInfo", //cmdName
						"Mode", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"Mode"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,3]{//devParams
							{ //Request
								"cModeCounterInfList.ArraySize" ,
								"cModeCounterInfList.ModeCounterInfo.Type" ,
								"cModeCounterInfList.ModeCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								""
							}},
						new string[2,3]{//params
							{ //Request
								"ModeCounterInfoList.ArraySize" ,
								"ModeCounterInfoList.ModeCounterInfo.Type" ,
								"ModeCounterInfoList.ModeCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_Life
						"Get_Counter_Life", //objName
						"GetCounterInfo", //cmdName
						"Life", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"Life"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,4]{//devParams
							{ //Request
								"cLifeCounterInfList.ArraySize" ,
								"cLifeCounterInfList.LifeCounterInfo.Type" ,
								"cLifeCounterInfList.LifeCounterInfo.Count" ,
								"cLifeCounterInfList.LifeCounterInfo.Unit"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,4]{//params
							{ //Request
								"LifeCounterInfoList2.ArraySize" ,
								"LifeCounterInfoList2.LifeCounterInfo.Type" ,
								"LifeCounterInfoList2.LifeCounterInfo.Count" ,
								"LifeCounterInfoList2.LifeCounterInfo.Unit"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_AnyParts
						"Get_Counter_AnyParts", //objName
						"GetCounterInfo", //cmdName
						"AnyParts", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"AnyParts"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,5]{//devParams
							{ //Request
								"cAnyPartsCounterInfList.ArraySize" ,
								"cAnyPartsCounterInfList.AnyPartsCounterInfo.Index" ,
								"cAnyPartsCounterInfList.AnyPartsCounterInfo.Name" ,
								"cAnyPartsCounterInfList.AnyPartsCounterInfo.Limit" ,
								"cAnyPartsCounterInfList.AnyPartsCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,5]{//params
							{ //Request
								"AnyPartsCounterInfoList.ArraySize" ,
								"AnyPartsCounterInfoList.AnyPartsCounterInfo.Index" ,
								"AnyPartsCounterInfoList.AnyPartsCounterInfo.Name" ,
								"AnyPartsCounterInfoList.AnyPartsCounterInfo.Limit" ,
								"AnyPartsCounterInfoList.AnyPartsCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_FixParts
						"Get_Counter_FixParts", //objName
						"GetCounterInfo", //cmdName
						"FixParts", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"FixParts"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,3]{//devParams
							{ //Request
								"cFixPartsCounterInfList.ArraySize" ,
								"cFixPartsCounterInfList.FixPartsCounterInfo.Type" ,
								"cFixPartsCounterInfList.FixPartsCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								""
							}},
						new string[2,3]{//params
							{ //Request
								"FixPartsCounterInfoList.ArraySize" ,
								"FixPartsCounterInfoList.FixPartsCounterInfo.Type" ,
								"FixPartsCounterInfoList.FixPartsCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_Reuse
						"Get_Counter_Reuse", //objName
						"GetCounterInfo", //cmdName
						"Reuse", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"Reuse"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,4]{//devParams
							{ //Request
								"cReuseCounterInfList.ArraySize" ,
								"cReuseCounterInfList.ReuseCounterInfo.Type" ,
								"cReuseCounterInfList.ReuseCounterInfo.Count" ,
								"cReuseCounterInfList.ReuseCounterInfo.Unit"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,4]{//params
							{ //Request
								"ReuseCounterInfoList.ArraySize" ,
								"ReuseCounterInfoList.ReuseCounterInfo.Type" ,
								"ReuseCounterInfoList.ReuseCounterInfo.Count" ,
								"ReuseCounterInfoList.ReuseCounterInfo.Unit"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_Coverage
						"Get_Counter_Coverage", //objName
						"GetCounterInfo", //cmdName
						"Coverage", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"Coverage"
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,4]{//devParams
							{ //Request
								"cCoverageCounterInfList.ArraySize" ,
								"cCoverageCounterInfList.CoverageCounterInfo.Type" ,
								"cCoverageCounterInfList.CoverageCounterInfo.Count" ,
								"cCoverageCounterInfList.CoverageCounterInfo.Unit"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,4]{//params
							{ //Request
								"CoverageCounterInfoList.ArraySize" ,
								"CoverageCounterInfoList.CoverageCounterInfo.Type" ,
								"CoverageCounterInfoList.CoverageCounterInfo.Count" ,
								"CoverageCounterInfoList.CoverageCounterInfo.Unit"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_Adf
						"Get_Counter_Adf", //objName
						"GetCounterInfo", //cmdName
						"Adf", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"Adf"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,3]{//devParams
							{ //Request
								"cAdfCounterInfList.ArraySize" ,
								"cAdfCounterInfList.AdfCounterInfo.Type" ,
								"cAdfCounterInfList.AdfCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								""
							}},
						new string[2,3]{//params
							{ //Request
								"AdfCounterInfoList.ArraySize" ,
								"AdfCounterInfoList.AdfCounterInfo.Type" ,
								"AdfCounterInfoList.AdfCounterInfo.Count"
							},
							{ //Response
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Get_Counter_Pm
						"Get_Counter_Pm", //objName
						"GetCounterInfo", //cmdName
						"Pm", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"Pm"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,8]{//devParams
							{ //Request
								"cPmCounterInf.Limit" ,
								"cPmCounterInf.Count" ,
								"cPmCounterInf.StartTime.Year" ,
								"cPmCounterInf.StartTime.Month" ,
								"cPmCounterInf.StartTime.Day" ,
								"cPmCounterInf.StartTime.Hour" ,
								"cPmCounterInf.StartTime.Minute" ,
								"cPmCounterInf.StartTime.Second"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,8]{//params
							{ //Request
								"PmCounterInfo.Limit" ,
								"PmCounterInfo.Count" ,
								"PmCounterInfo.StartTime.Year" ,
								"PmCounterInfo.StartTime.Month" ,
								"PmCounterInfo.StartTime.Day" ,
								"PmCounterInfo.StartTime.Hour" ,
								"PmCounterInfo.StartTime.Minute" ,
								"PmCounterInfo.StartTime.Second"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Report_TotalCounter
						"Report_TotalCounter", //objName
						"ReportCounter", //cmdName
						"", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//devParams
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//devParams
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}}
					),
					new Command(//Get_TotalCounterReport_Setting
						"Get_TotalCounterReport_Setting", //objName
						"GetDevicePermanentSetting", //cmdName
						"CounterReport", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"CounterReport"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//params
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,16]{//devParams
							{ //Request
								"cTotalCounterReportPermanentInf.Enable" ,
								"cTotalCounterReportPermanentInf.ModelName" ,
								"cTotalCounterReportPermanentInf.ScheduleList.ArraySize" ,
								"cTotalCounterReportPermanentInf.ScheduleList.Schedule.Index" ,
								"cTotalCounterReportPermanentInf.ScheduleList.Schedule.CycleType" ,
								"cTotalCounterReportPermanentInf.ScheduleList.Schedule.Day.Cycle" ,
								"cTotalCounterReportPermanentInf.ScheduleList.Schedule.Week.Cycle" ,
								"cTotalCounterReportPermanentInf.ScheduleList.Schedule.Week.DayOfWeek" ,
								"cTotalCounterReportPermanentInf.ScheduleList.Schedule.Month.Cycle" ,
								"cTotalCounterReportPermanentInf.ScheduleList.Schedule.Month.Date" ,
								"cTotalCounterReportPermanentInf.ReportAddressList.ArraySize" ,
								"cTotalCounterReportPermanentInf.ReportAddressList.ReportAddress.Index" ,
								"cTotalCounterReportPermanentInf.ReportAddressList.ReportAddress.EmailAddress" ,
								"cTotalCounterReportPermanentInf.ReportAddressList.ReportAddress.ScheduleSettingList.ArraySize" ,
								"cTotalCounterReportPermanentInf.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Index" ,
								"cTotalCounterReportPermanentInf.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Schedule"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,16]{//params
							{ //Request
								"CounterReport.Enable" ,
								"CounterReport.ModelName" ,
								"CounterReport.ScheduleList.ArraySize" ,
								"CounterReport.ScheduleList.Schedule.Index" ,
								"CounterReport.ScheduleList.Schedule.CycleType" ,
								"CounterReport.ScheduleList.Schedule.Day.Cycle" ,
								"CounterReport.ScheduleList.Schedule.Week.Cycle" ,
								"CounterReport.ScheduleList.Schedule.Week.DayOfWeek" ,
								"CounterReport.ScheduleList.Schedule.Month.Cycle" ,
								"CounterReport.ScheduleList.Schedule.Month.Date" ,
								"CounterReport.ReportAddressList.ArraySize" ,
								"CounterReport.ReportAddressList.ReportAddress.Index" ,
								"CounterReport.ReportAddressList.ReportAddress.EmailAddress" ,
								"CounterReport.ReportAddressList.ReportAddress.ScheduleSettingList.ArraySize" ,
								"CounterReport.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Index" ,
								"CounterReport.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Schedule"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}}
					),
					new Command(//Set_TotalCounterReport_Setting
						"Set_TotalCounterReport_Setting", //objName
						"SetDevicePermanentSetting", //cmdName
						"CounterReport", //xmlEltName
						new String[,] {//arguments
							{ //Request
								"RequestItem" ,
								"CounterReport"
							},
							{ //Response
								"" ,
								""
						}}
						,new string[2,16]{//params
							{ //Request
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.Enable" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ModelName" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.ArraySize" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.Index" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.CycleType" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.Day.Cycle" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.Week.Cycle" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.Week.DayOfWeek" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.Month.Cycle" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ScheduleList.Schedule.Month.Date" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ReportAddressList.ArraySize" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ReportAddressList.ReportAddress.Index" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ReportAddressList.ReportAddress.EmailAddress" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ReportAddressList.ReportAddress.ScheduleSettingList.ArraySize" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Index" ,
								"cSetTotalCounterReportSettingIPData.SetTotalCounterReportInf.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Schedule"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,16]{//params
							{ //Request
								"CounterReport.Enable" ,
								"CounterReport.ModelName" ,
								"CounterReport.ScheduleList.ArraySize" ,
								"CounterReport.ScheduleList.Schedule.Index" ,
								"CounterReport.ScheduleList.Schedule.CycleType" ,
								"CounterReport.ScheduleList.Schedule.Day.Cycle" ,
								"CounterReport.ScheduleList.Schedule.Week.Cycle" ,
								"CounterReport.ScheduleList.Schedule.Week.DayOfWeek" ,
								"CounterReport.ScheduleList.Schedule.Month.Cycle" ,
								"CounterReport.ScheduleList.Schedule.Month.Date" ,
								"CounterReport.ReportAddressList.ArraySize" ,
								"CounterReport.ReportAddressList.ReportAddress.Index" ,
								"CounterReport.ReportAddressList.ReportAddress.EmailAddress" ,
								"CounterReport.ReportAddressList.ReportAddress.ScheduleSettingList.ArraySize" ,
								"CounterReport.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Index" ,
								"CounterReport.ReportAddressList.ReportAddress.ScheduleSettingList.ScheduleSetting.Schedule"
							},
							{ //Response
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								"" ,
								""
							}},
						new string[2,2]{//devParams
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						new string[2,2]{//devParams
							{ //Request
								"" ,
								""
							},
							{ //Response
								"" ,
								""
							}},
						true
					),
		};

		/// <summary>
		///  constructor
		/// </summary>
		public SoapCounter()
		{
			// Chooses where the version key comes from. RequireOpenAPIVersion is called with this
			// instance, and connectionInfo and m_iRootObjHash are not declared here, so all three
			// come from the base class. The check runs in the constructor body, which is after the
			// GetCommandTbl initializer has already built this instance's table. That table is not
			// registered until the key below is set.
			if(RequireOpenAPIVersion(this))
			{
				// Builds the key from the connected device's version for this root object's hash:
				// major and minor are each converted with ToString and joined by an underscore.
				// For example, major 3 and minor 1 give "3_1". Both lookups use the same hash, so
				// the two parts come from one connection record.
				this.m_ConnectedVersion = connectionInfo.GetVersion_Major(this.m_iRootObjHash).ToString() + "_" + connectionInfo.GetVersion_Minor(this.m_iRootObjHash).ToString();
			}
			else
			{
				// Falls back to the SDK's own version constants in the same major_minor form. A
				// key built here therefore has the same shape as one built from a connection and
				// can be compared with it. For example, SDK version 2.0 yields "2_0".
				this.m_ConnectedVersion = SdkInfo.Version_Major.ToString() + "_" + SdkInfo.Version_Minor.ToString();
			}
			// Registration must follow the key assignment above because the key is passed as the
			// first argument. The table is passed by ref, so the called method may reassign this
			// instance's GetCommandTbl field. The field is an instance field, so each SoapCounter
			// registers its own array. Entries take two shapes. Six entries end with an extra true
			// argument. Setter entries fill the params rows and leave devParams empty. Pure
			// getters leave params empty and fill devParams. The track and user getters fill both.
			// New entries should keep one of these shapes.
			SoapContainer.RegistCommandTbl(this.m_ConnectedVersion,ref GetCommandTbl,this);
		}

		/// <summary>
		///  constructor
		/// </summary>
		/// <param name="version"> protver value connected</param>
		public SoapCounter(String version)
		{
			// Uses the caller's string exactly as given, with no RequireOpenAPIVersion check and
			// no lookup on the connection. A key from the other constructor has the form
			// major_minor, such as "3_1", so passing that form makes this instance register under
			// the same key.
			this.m_ConnectedVersion = version;
			// Performs the same registration as the parameterless constructor, with the same table
			// built by the field initializer and passed by ref. The only difference is where the
			// key came from. The key is assigned on the previous line so that the registered key
			// matches m_ConnectedVersion.
			SoapContainer.RegistCommandTbl(this.m_ConnectedVersion,ref GetCommandTbl,this);
		}
	}
}
