/*
 * Checks the command tables that turn SDK structs into request XML and turn reply XML back into
 * structs, using local classes shaped like the structs the tables' paths name. Each test builds a
 * table, either for the connected device version or for a given version string. It then calls
 * MakeRequest with a command name and an input object, or ReadResponse with a command name, a
 * parsed reply element and an output object to fill. Building a table is enough for
 * SoapContainer.GetSoap to return that same object by version and command.
 */
using System.Xml;
using DRADEVIO.OpenApiSDK.Inner.Base;
using DRADEVIO.OpenApiSDK.Inner.Impl;
using Xunit;

namespace OpenApiInner.Tests
{
	// The SDK structs that the tables' paths name, with the fields these tests use.
	public class cRange { public int Start; public int Length; }
	public class cObtainCondition { public string Type; public cRange OffsetRange; }
	public class cGetUserAuthSettingIPData_KM { public string UserType; public cObtainCondition ObtainCondition; public string BackUpPassword; }
	public class cFunctionLimit { public bool EnableCopy; public bool EnableScan; }
	public class cReferLicenceGroup { public int ReferGroupNo; public bool Enable; }
	public class cReferGroupList { public short ArraySize; public cReferLicenceGroup[] ReferLicenceGroup; }
	public class cReferGroupSetting { public cReferGroupList ReferGroupList; }
	public class cReferLicence { public cReferGroupSetting ReferGroupSetting; }
	public class cAuthSetting { public int AuthNo; public string UserName; public cFunctionLimit FunctionLimit; public cReferLicence ReferLicence; }
	public class cUserAuthSettingList { public short ArraySize; public cAuthSetting[] AuthSetting; }
	public class cCounter { public string Type; public long Count; }
	public class cCopyCounterList { public short ArraySize; public cCounter[] CopyCounter; }
	public class cSetUserCounterInf { public int AuthNo; public cCopyCounterList CopyCounterList; }
	public class cSetUserCounterIPData_KM { public bool BackUp; public cSetUserCounterInf SetUserCounterInf; }
	public class cSizeCounterSetting { public int Index; public string SizeCode; }
	public class cSizeCounterSettingList { public short ArraySize; public cSizeCounterSetting[] SizeCounterSetting; }
	public class cCounterPermanentInf { public cSizeCounterSettingList SizeCounterSettingList; }

	public class CommandTableTests
	{
		/// <summary>
		/// Loads a literal reply string into a new document and returns its root element, which is
		/// the form ReadResponse takes.
		/// </summary>
		private static XmlElement Parse(string xml)
		{
			XmlDocument doc = new XmlDocument();
			doc.LoadXml(xml);
			return doc.DocumentElement;
		}

		[Fact]
		public void TablesRegisterUnderTheConnectedDeviceVersionOrTheGivenOne()
		{
			// Sets the connected version; a table built without a version string then registers
			// under the second and third arguments joined as "9_4".
			connectionInfo.SetVersion(4711, 9, 4);
			SoapSpecial special = new SoapSpecial();
			Assert.Same(special, SoapContainer.GetSoap("9_4", "Get_UserAuth_Setting_KM"));
			// Given a version string, a table registers under that string instead, and only for
			// its own commands: the special table's command is not found under "9_5".
			SoapCounter counter = new SoapCounter("9_5");
			Assert.Same(counter, SoapContainer.GetSoap("9_5", "Get_Counter_Setting"));
			Assert.Null(SoapContainer.GetSoap("9_5", "Get_UserAuth_Setting_KM"));
		}

		[Fact]
		public void RequestTakesTheStructFieldsAtTheirElements()
		{
			SdkSoapBase soap = new SoapSpecial("3_1");
			cGetUserAuthSettingIPData_KM ip = new cGetUserAuthSettingIPData_KM();
			ip.UserType = "User";
			ip.ObtainCondition = new cObtainCondition { Type = "OffsetRange", OffsetRange = new cRange { Start = 1, Length = 50 } };

			// The command name picks the root element AppReqGetUserAuthSetting, and each set field
			// lands at its element under UserListCondition; the int Length of 50 is written as the
			// text "50".
			XmlElement request = soap.MakeRequest("Get_UserAuth_Setting_KM", ip);

			Assert.Equal("AppReqGetUserAuthSetting", request.Name);
			Assert.Equal("User", request.SelectSingleNode("UserListCondition/UserType").InnerText);
			Assert.Equal("OffsetRange", request.SelectSingleNode("UserListCondition/ObtainCondition/Type").InnerText);
			Assert.Equal("50", request.SelectSingleNode("UserListCondition/ObtainCondition/OffsetRange/Length").InnerText);
			// A field left unset is not sent.
			Assert.Null(request.SelectSingleNode("UserListCondition/BackUpPassword"));
		}

		[Fact]
		public void ReplyFillsTheStructListsAndNestedLists()
		{
			SdkSoapBase soap = new SoapSpecial("3_1");
			XmlElement reply = Parse(
				"<AppResGetUserAuthSetting><AuthUserSettingList>" +
				"<AuthUserSetting><AuthNo>1</AuthNo><UserName>alice</UserName><FunctionLimit><EnableCopy>true</EnableCopy><EnableScan>false</EnableScan></FunctionLimit></AuthUserSetting>" +
				"<AuthUserSetting><AuthNo>2</AuthNo><UserName>bob</UserName><ReferLicence><ReferGroupSetting><ReferGroupList>" +
				"<ReferLicenceGroup><ReferGroupNo>3</ReferGroupNo><Enable>true</Enable></ReferLicenceGroup>" +
				"<ReferLicenceGroup><ReferGroupNo>7</ReferGroupNo><Enable>false</Enable></ReferLicenceGroup>" +
				"</ReferGroupList></ReferGroupSetting></ReferLicence></AuthUserSetting>" +
				"</AuthUserSettingList></AppResGetUserAuthSetting>");
			cUserAuthSettingList op = new cUserAuthSettingList();

			// ReadResponse matches each AuthUserSetting element under the list element to one
			// AuthSetting entry, and fills nested lists, such as ReferLicenceGroup, the same way.
			soap.ReadResponse("Get_UserAuth_Setting_KM", reply, op);

			// ArraySize is set to the count of matched elements: two AuthUserSetting elements give
			// 2, and the second user's two ReferLicenceGroup elements give that list its own
			// ArraySize of 2.
			Assert.Equal(2, op.ArraySize);
			Assert.Equal("alice", op.AuthSetting[0].UserName);
			Assert.True(op.AuthSetting[0].FunctionLimit.EnableCopy);
			Assert.Equal(2, op.AuthSetting[1].AuthNo);
			cReferGroupList groups = op.AuthSetting[1].ReferLicence.ReferGroupSetting.ReferGroupList;
			Assert.Equal(2, groups.ArraySize);
			Assert.Equal(7, groups.ReferLicenceGroup[1].ReferGroupNo);
			// The first user's reply has no ReferLicence element, so that member stays null rather
			// than holding an empty object.
			Assert.Null(op.AuthSetting[0].ReferLicence);
		}

		[Fact]
		public void RequestSendsFixedElementsAndOnlyTheFirstArraySizeEntries()
		{
			SdkSoapBase soap = new SoapSpecial("3_1");
			cSetUserCounterIPData_KM ip = new cSetUserCounterIPData_KM { SetUserCounterInf = new cSetUserCounterInf { AuthNo = 5 } };
			// ArraySize is 1 while the array holds two counters, so only the first counter, Total
			// with 12, is expected in the request.
			ip.SetUserCounterInf.CopyCounterList = new cCopyCounterList { ArraySize = 1, CopyCounter = new cCounter[] { new cCounter { Type = "Total", Count = 12 }, new cCounter { Type = "Stale", Count = 1 } } };

			XmlElement request = soap.MakeRequest("Set_User_Counter_KM", ip);

			// BackUp was never assigned, yet this bool field is sent with the text "false", unlike
			// the unset string in the previous test.
			Assert.Equal("false", request.SelectSingleNode("BackUp").InnerText);
			Assert.Equal("5", request.SelectSingleNode("AuthCounter/AuthNo").InnerText);
			Assert.Equal("1", request.SelectSingleNode("AuthCounter/CopyCounterList/ArraySize").InnerText);
			XmlNodeList counters = request.SelectNodes("AuthCounter/CopyCounterList/Counter");
			Assert.Equal(1, counters.Count);
			Assert.Equal("12", counters[0].SelectSingleNode("Count").InnerText);

			// A command with no mapped input fields still yields its fixed RequestItem text from
			// the table.
			XmlElement security = soap.MakeRequest("Get_Security_Setting_KM", new object());
			Assert.Equal("Security", security.SelectSingleNode("RequestItem").InnerText);
		}

		[Fact]
		public void CounterTableMapsTheCounterSettingReply()
		{
			SdkSoapBase soap = new SoapCounter("3_1");
			// A null input object is accepted, and the request still gets the root
			// AppReqGetDevicePermanentSetting with the fixed RequestItem Counter.
			Assert.Equal("Counter", soap.MakeRequest("Get_Counter_Setting", null).SelectSingleNode("/AppReqGetDevicePermanentSetting/RequestItem").InnerText);
			XmlElement reply = Parse(
				"<AppResGetDevicePermanentSetting><Counter><SizeCounterSettingList>" +
				"<SizeCounterSetting><Index>1</Index><SizeCode>A4</SizeCode></SizeCounterSetting>" +
				"</SizeCounterSettingList></Counter></AppResGetDevicePermanentSetting>");
			cCounterPermanentInf op = new cCounterPermanentInf();

			// The reply puts a Counter element between the root and the list, and the table maps
			// the SizeCounterSettingList under it to the struct's top-level member.
			soap.ReadResponse("Get_Counter_Setting", reply, op);

			Assert.Equal(1, op.SizeCounterSettingList.ArraySize);
			Assert.Equal("A4", op.SizeCounterSettingList.SizeCounterSetting[0].SizeCode);
		}
	}
}
