/*
 * Runs the SDK façade end to end against a local device server that loads deviceOuter.xml and
 * listens on a port chosen when it starts. xUnit makes a new instance of the class for each test,
 * so each test starts its own server in the constructor and stops it in Dispose, and no server is
 * shared between tests. Most tests follow the same order: Connect with one wanted protocol
 * version, Login as the admin user, then make the calls. Tests that write data read it back
 * afterwards. Calls report their status through the err argument passed by reference, and many
 * also return 1 or 0, or a bool.
 */
using System;
using System.IO;
using DRADEVIO.OpenApiSDKv3.Outer;
using DRADEVIO.OpenApiSDKv3.Outer.Struct;
using Xunit;

namespace OpenApiOuter.Tests
{
	/// <summary>
	/// The OpenApiSDKv3 façade as the v3 SdkLib (105) calls it, against the stand-in OpenAPI device
	/// (stubs/OpenApiDevice) started on a free port with this folder's deviceOuter.xml.
	/// </summary>
	public class OuterTests : IDisposable
	{
		/// <summary>
		/// Built in the field initializer, so each test instance gets its own server, reading
		/// deviceOuter.xml from the test output folder.
		/// </summary>
		private readonly OpenApiDevice.DeviceServer m_Device =
			new OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "deviceOuter.xml"));

		public OuterTests()
		{
			// Port 0 leaves the choice of a free port to the system; Connect builds the address
			// from the chosen number in Port and asserts against it.
			m_Device.Start(0);
		}

		public void Dispose()
		{
			// Runs after every test, pass or fail, because xUnit disposes each test instance.
			m_Device.Stop();
		}

		// Connect as 105 does: one wanted version, with the device's address.
		private OpenApiSDKv3_KM Connect(short minor, ref int err)
		{
			// Initialize is called on each new SDK object before Connect.
			OpenApiSDKv3_KM sdk = new OpenApiSDKv3_KM();
			sdk.Initialize();
			cConnectionInf cnInf = new cConnectionInf();
			cConnectOPData opData = new cConnectOPData();
			// The port is added to the address string after a colon, and the reply's ComInf.Port
			// is checked against it below.
			cnInf.IPAddress = "127.0.0.1:" + m_Device.Port;
			cnInf.ComInf.TimeOut = 120000;
			// ArraySize agrees with the one-entry array, so only major 3 with the given minor is
			// offered.
			cnInf.ComInf.ConnectVersionList.ArraySize = 1;
			cnInf.ComInf.ConnectVersionList.ConnectVersion = new cConnectVersion[1];
			cnInf.ComInf.ConnectVersionList.ConnectVersion[0].ProtocolVersion.Major = 3;
			cnInf.ComInf.ConnectVersionList.ConnectVersion[0].ProtocolVersion.Minor = minor;
			sdk.Connect(cnInf, ref opData, ref err);
			// These asserts hold even when the device lacks the wanted version: with minor 2 the
			// reply still carries the supported versions and the port while err is
			// SDK_ERR_NOT_CONNECTED, so callers must check err.
			Assert.Equal(3, opData.GetDeviceVersionInf.OpenApiVersionInf.SupportVersion.SupportVersion[0].ProtocolVersion.Major);
			Assert.Equal(m_Device.Port, opData.ComInf.Port);
			return sdk;
		}

		private static int Login(OpenApiSDKv3_KM sdk, string password)
		{
			int err = 0;
			cLoginInf inData = new cLoginInf();
			cLoginOPData outData = new cLoginOPData();
			// Logs in through the common interface as the admin user with an empty user name; only
			// the password varies, and err is returned so each test can compare it with the status
			// it expects.
			inData.LoginType = eLoginType.COMMON_INTERFACE;
			inData.LoginAuthInf.UserEnable = true;
			inData.LoginAuthInf.User.UserType = eComUserType.ADMIN_USER;
			inData.LoginAuthInf.User.UserName = "";
			inData.LoginAuthInf.User.Password = password;
			sdk.Login(inData, ref outData, ref err);
			return err;
		}

		[Fact]
		public void GetAbbrReadsThePagedAddressBook()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, Login(sdk, "12345678"));

			cGetAbbrIPData_KM ipData = new cGetAbbrIPData_KM();
			cGetAbbrOPData_KM opData = new cGetAbbrOPData_KM();
			ipData.BackUp = true;
			ipData.BackUpPassword = "backup";
			// The index range and specified number point at entry 1, yet the reply holds AbbrNo 2
			// and 3: the offset start of 2 with a length of 100 skips entry 1, so ArraySize is 2
			// and the first entry is number 2.
			ipData.Range.IndexRange.Start = 1;
			ipData.Range.IndexRange.End = 1;
			ipData.Range.SpecifiedNo = 1;
			ipData.Range.OffsetRange.Start = 2;
			ipData.Range.OffsetRange.Length = 100;
			int rev = sdk.Get_Abbr_KM(ipData, ref opData, ref err);

			// A return of 1 marks success; the fault test below shows 0 on a refused call.
			Assert.Equal(1, rev);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			Assert.Equal(2, opData.AbbrList.ArraySize);
			Assert.Equal(2, opData.AbbrList.Abbr.Length);
			Assert.Equal(2, opData.AbbrList.Abbr[0].AbbrNo);
			Assert.Equal("Support", opData.AbbrList.Abbr[0].Name);
			Assert.Equal("accounts@example.com", opData.AbbrList.Abbr[1].SendConfiguration.AddressInfo.EmailMode.To);
			// The parameter info array is expected to hold one element per returned entry.
			Assert.Equal(2, opData.AbbrParaInf.Abbr.Length);
		}

		private static cAbbr[] ReadAbbr(OpenApiSDKv3_KM sdk)
		{
			int err = 0;
			cGetAbbrIPData_KM ipData = new cGetAbbrIPData_KM();
			cGetAbbrOPData_KM opData = new cGetAbbrOPData_KM();
			ipData.Range.OffsetRange.Start = 1;
			ipData.Range.OffsetRange.Length = 100;
			sdk.Get_Abbr_KM(ipData, ref opData, ref err);
			return opData.AbbrList.Abbr;
		}

		[Fact]
		public void GetProgramKeyReadsTheKeysWithTheirNestedSettings()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			Login(sdk, "12345678");

			// As 133 reads its program keys: the first page of one send group.
			cGetProgramKeyIPData_KM ipData = new cGetProgramKeyIPData_KM();
			cGetProgramKeyOPData_KM opData = new cGetProgramKeyOPData_KM();
			ipData.BackUp = true;
			ipData.GetKeyType = eComProgramKeyType.DO_NOT_USE;
			ipData.Range.Type = eComObtainType.LIMITTEDNO;
			ipData.SendGroup = eComSendGroup.PERSONAL_GROUP;
			ipData.Range.OffsetRange.Start = 1;
			ipData.Range.OffsetRange.Length = 100;
			sdk.Get_ProgramKey_KM(ipData, ref opData, ref err);

			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			Assert.Equal(2, opData.KeyList.ArraySize);
			// The first key is checked through several nesting levels of scan, print and send
			// settings, which shows that deeply nested structs are filled; values such as the
			// stamp adjustment come back as strings.
			cProgramKey ftp = opData.KeyList.ProgramKey[0];
			Assert.Equal(1, ftp.KeyNo);
			Assert.Equal("A4", ftp.ScanConfiguration.OriginalSize.SizeCode);
			Assert.Equal("12", ftp.PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value);
			Assert.Equal("ftp.example.com", ftp.SendConfiguration.AddressInfo.FtpServerMode.Address);
			Assert.Equal("22", opData.KeyList.ProgramKey[1].FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour);
			Assert.Equal(2, opData.KeyParaInf.ProgramKey.Length);
		}

		[Fact]
		public void AnEntryWrittenUnderTheLockIsReadBackAndADeletedOneIsGone()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			Login(sdk, "12345678");
			// The writes below are made between Enter_DeviceLock and Exit_DeviceLock; this lock
			// asks for a timeout of 60.
			cEnterDeviceLockIPData lockData = new cEnterDeviceLockIPData();
			lockData.LockType = eLockType.Device;
			lockData.Timeout = 60;
			sdk.Enter_DeviceLock(lockData, ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);

			cRegistAbbrIPData ipData = new cRegistAbbrIPData();
			cRegistAbbrOPData opData = new cRegistAbbrOPData();
			ipData.CreateCondition.OverWrite = true;
			ipData.Abbr.AbbrNo = 7;
			ipData.Abbr.Name = "Legal";
			ipData.Abbr.SendConfiguration.AddressInfo.SendMode = "Email";
			ipData.Abbr.SendConfiguration.AddressInfo.EmailMode.To = "legal@example.com";
			sdk.Regist_Abbr(ipData, ref opData, ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			cComDeleteFlg deleteFlg = new cComDeleteFlg();
			deleteFlg.DeleteNo = 1;
			// Entry 1 is deleted inside the same lock.
			sdk.Delete_Abbr(deleteFlg, ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			sdk.Exit_DeviceLock(ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);

			// After the lock ends, entry 1 is gone and the new number 7 comes last, at index 2,
			// after the entries 2 and 3 that were already there.
			cAbbr[] entries = ReadAbbr(sdk);
			Assert.Equal(new[] { 2, 3, 7 }, Array.ConvertAll(entries, e => e.AbbrNo));
			Assert.Equal("Legal", entries[2].Name);
			Assert.Equal("legal@example.com", entries[2].SendConfiguration.AddressInfo.EmailMode.To);
		}

		private static cGroupAbbr[] ReadGroups(OpenApiSDKv3_KM sdk, eComSendGroup sendGroup)
		{
			int err = 0;
			cGetGroupAbbrIPData ipData = new cGetGroupAbbrIPData();
			cGetGroupAbbrOPData opData = new cGetGroupAbbrOPData();
			ipData.Range.Type = eComObtainType.SPECIFIED_BY_INDEX;
			ipData.Range.OffsetRange.Start = 1;
			ipData.Range.OffsetRange.Length = 20;
			ipData.SendGroup = sendGroup;
			Assert.Equal(1, sdk.Get_GroupAbbr(ipData, ref opData, ref err));
			Assert.Equal(opData.GroupAbbrList.ArraySize, opData.GroupAbbrParaInf.GroupAbbr.Length);
			return opData.GroupAbbrList.GroupAbbr;
		}

		[Fact]
		public void GroupsAreReadBySendGroupWrittenAndDeleted()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			Login(sdk, "12345678");
			// The personal send group holds one group whose SendGroup is Scan, with member numbers
			// 1 and 3 and an ArraySize of 2.
			cGroupAbbr[] scan = ReadGroups(sdk, eComSendGroup.PERSONAL_GROUP);
			Assert.Single(scan);
			Assert.Equal("Office", scan[0].Name);
			Assert.Equal(eAbbrSendGroup.Scan, scan[0].SendGroup);
			Assert.Equal(new short[] { 1, 3 }, scan[0].AbbrNoList.AbbrNo);
			Assert.Equal(2, scan[0].AbbrNoList.ArraySize);

			cRegistGroupAbbrIPData ipData = new cRegistGroupAbbrIPData();
			cRegistGroupAbbrOPData opData = new cRegistGroupAbbrOPData();
			ipData.CreateCondition.OverWrite = true;
			ipData.GroupAbbr.GroupAbbrNo = 5;
			ipData.GroupAbbr.Name = "Night shift";
			ipData.GroupAbbr.SendGroup = eAbbrSendGroup.Fax;
			ipData.GroupAbbr.AbbrNoList.AbbrNo = new short[] { 2, 3 };
			ipData.GroupAbbr.AbbrNoList.ArraySize = 2;
			Assert.Equal(1, sdk.Regist_GroupAbbr(ipData, ref opData, ref err));
			cComDeleteFlg deleteFlg = new cComDeleteFlg();
			deleteFlg.DeleteNo = 2;
			// Delete_GroupAbbr returns a bool, unlike Regist_GroupAbbr, which returns 1.
			Assert.True(sdk.Delete_GroupAbbr(deleteFlg, ref err));

			// After the deletion, the public send group holds only the new Fax group.
			cGroupAbbr[] fax = ReadGroups(sdk, eComSendGroup.PUBLIC_GROUP);
			Assert.Single(fax);
			Assert.Equal("Night shift", fax[0].Name);
			Assert.Equal(new short[] { 2, 3 }, fax[0].AbbrNoList.AbbrNo);
			// Deleting group 2 a second time returns false with SDK_ERR_OPENAPI, because the
			// device no longer has it.
			Assert.False(sdk.Delete_GroupAbbr(deleteFlg, ref err));
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OPENAPI, err);
		}

		[Fact]
		public void GetUserAuthSettingReadsTheUsersOfTheKindAsked()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			Login(sdk, "12345678");

			cGetUserAuthSettingIPData_KM ipData = new cGetUserAuthSettingIPData_KM();
			cGetUserAuthSettingOPData_KM opData = new cGetUserAuthSettingOPData_KM();
			ipData.BackUp = true;
			// Only general users are asked for; the reply holds two of them, the second numbered
			// 3.
			ipData.UserType = eAuthSettingUserType.GENERALUSER;
			ipData.ObtainCondition.Type = eComObtainType.LIMITTEDNO;
			ipData.ObtainCondition.SpecifiedNo = 1;
			ipData.ObtainCondition.OffsetRange.Start = 1;
			ipData.ObtainCondition.OffsetRange.Length = 100;
			sdk.Get_UserAuth_Setting_KM(ipData, ref opData, ref err);

			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			Assert.Equal(2, opData.UserAuthSettingList.ArraySize);
			Assert.Equal("alice", opData.UserAuthSettingList.AuthSetting[0].UserName);
			// Unlike the structs in the inner tests, these fields are strings: EnableCopy reads
			// "true" and AuthNo reads "3".
			Assert.Equal("true", opData.UserAuthSettingList.AuthSetting[0].FunctionLimit.EnableCopy);
			Assert.Equal("3", opData.UserAuthSettingList.AuthSetting[1].AuthNo);
			Assert.Equal(2, opData.UserAuthParaInf.AuthSetting.Length);
		}

		[Fact]
		public void ANewUserIsNumberedByTheDeviceAndADeletedOneIsGone()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			Login(sdk, "12345678");

			// As 133 writes a new user: AuthNo 1 with CreateCondition.Auto, the device numbers it.
			cSetUserAuthSettingIPData ipData = new cSetUserAuthSettingIPData();
			cSetUserAuthSettingOPData opData = new cSetUserAuthSettingOPData();
			// With Auto set, the AuthNo of "1" that is sent is not used as the number; the device
			// answers with 4.
			ipData.CreateCondition.Auto = true;
			ipData.UserAuthSetting.AuthNo = "1";
			ipData.UserAuthSetting.UserType = "User";
			ipData.UserAuthSetting.UserName = "carol";
			ipData.UserAuthSetting.Password = "carol-pass";
			sdk.Set_UserAuth_Setting(ipData, ref opData, ref err);
			// Set errors are compared against eSetUserAuthSettingError.NON, an enum separate from
			// sdkErrorStatus.
			Assert.Equal((int)eSetUserAuthSettingError.NON, err);
			Assert.Equal(4, opData.AuthNo);
			cComDeleteFlg deleteFlg = new cComDeleteFlg();
			deleteFlg.DeleteNo = 1;
			// Deleting user 1 removes the first general user, so the read below returns the other
			// existing user and the new one.
			Assert.True(sdk.Delete_UserAuth(deleteFlg, ref err));

			cGetUserAuthSettingIPData readData = new cGetUserAuthSettingIPData();
			cGetUserAuthSettingOPData users = new cGetUserAuthSettingOPData();
			readData.UserType = eAuthSettingUserType.GENERALUSER;
			readData.ObtainCondition.OffsetRange.Start = 1;
			readData.ObtainCondition.OffsetRange.Length = 100;
			// The non-KM read takes its own input and output types and still reports through err.
			sdk.Get_UserAuth_Setting(readData, ref users, ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			Assert.Equal(new[] { "bob", "carol" }, Array.ConvertAll(users.UserAuthSettingList.AuthSetting, u => u.UserName));
			// The new user comes back with the number "4" given by the device, not the "1" that
			// was sent.
			Assert.Equal("4", users.UserAuthSettingList.AuthSetting[1].AuthNo);
			Assert.Equal(2, users.UserAuthParaInf.AuthSetting.Length);
		}

		[Fact]
		public void GetCounterTotalReadsTheCounterLists()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			Login(sdk, "12345678");
			cGetCounterTotalOPData opData = new cGetCounterTotalOPData();
			((OpenApiSDKv3_Counter)sdk).Get_Counter_Total(ref opData, ref err);

			// The counter calls are reached by casting the same SDK object to
			// OpenApiSDKv3_Counter.
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			Assert.Equal(2, opData.GetTotalCounterInf.TotalCounterList.ArraySize);
			Assert.Equal("Color", opData.GetTotalCounterInf.TotalCounterList.TotalCounter[1].Type);
			Assert.Equal("300", opData.GetTotalCounterInf.TotalCounterList.TotalCounter[1].Count);
			Assert.Equal("900", opData.GetTotalCounterInf.CopyCounterList.CopyCounter[0].Count);
			// A counter list that is absent from the reply leaves its array null, whereas the
			// refused read in the fault test leaves an empty array.
			Assert.Null(opData.GetTotalCounterInf.PrintCounterList.PrintCounter);
		}

		private static cUserCounterInf[] ReadUserCounters(OpenApiSDKv3_KM sdk)
		{
			int err = 0;
			cGetUserCounterIPData ipData = new cGetUserCounterIPData();
			cGetUserCounterOPData opData = new cGetUserCounterOPData();
			ipData.UserType = eCounterUserType.COUNTER_USER_ALL;
			ipData.ObtainCondition.Type = eComObtainType.ALL_ITEM;
			ipData.ObtainCondition.OffsetRange.Start = 1;
			ipData.ObtainCondition.OffsetRange.Length = 100;
			((OpenApiSDKv3_Counter)sdk).Get_User_Counter(ipData, ref opData, ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			Assert.Equal(opData.GetUserCounterInf.AuthCounter.Length, opData.UserCounterParaInf.AuthCounter.Length);
			return opData.GetUserCounterInf.AuthCounter;
		}

		[Fact]
		public void ABoxMadeIsInTheBoxList()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			Login(sdk, "12345678");

			// As 133 makes a public box: numbered by the device.
			cCreateUserBoxIPData createData = new cCreateUserBoxIPData();
			cCreateUserBoxOPData createResult = new cCreateUserBoxOPData();
			createData.CreateCondition.Auto = true;
			createData.OwnerInf.UserType = eComUserType.Public;
			createData.UserBoxInf.BoxID = 1;
			createData.UserBoxInf.ComInf.BoxName = "Shared";
			createData.UserBoxInf.ComInf.BoxAttribute.Category = eComBoxCategory.UserBox;
			createData.UserBoxInf.ComInf.BoxAttribute.Attribute = eComBoxAttribute.Public;
			createData.UserBoxInf.ComInf.BoxAttribute.Type = eComBoxType.Normal;
			createData.UserBoxInf.SearchKey = eComSearchKey.Etc;
			Assert.Equal(1, sdk.Create_UserBox(createData, ref createResult, ref err));
			// With Auto set, the device numbers the box 2 and ignores the BoxID of 1 that was
			// sent.
			Assert.Equal(2, createResult.BoxID);

			// As 133 reads the boxes: no search key and no kind asked.
			cGetUserBoxListIPData ipData = new cGetUserBoxListIPData();
			cGetUserBoxListOPData opData = new cGetUserBoxListOPData();
			ipData.SearchKey.SearchKey = eComSearchKey.COM_SEARCH_NONE;
			ipData.SearchKey.BoxAttribute.Attribute = eComBoxAttribute.COM_BOX_ATTRIBUTE_DEFAULT;
			ipData.SearchKey.BoxAttribute.Category = eComBoxCategory.COM_BOX_CATEGORY_NONE;
			ipData.SearchKey.BoxAttribute.Type = eComBoxType.COM_BOX_TYPE_NONE;
			ipData.Range.OffsetRange.Start = 1;
			ipData.Range.OffsetRange.Length = 100;
			Assert.Equal(1, sdk.Get_UserBox_List(ipData, ref opData, ref err));
			Assert.Equal(2, opData.UserBoxList.ArraySize);
			// The box that was already there is private; the new one follows it at index 1.
			Assert.Equal(eComBoxAttribute.Private, opData.UserBoxList.UserBoxInf[0].ComInf.BoxAttribute.Attribute);
			cUserBoxInf shared = opData.UserBoxList.UserBoxInf[1];
			Assert.Equal(2, shared.BoxID);
			Assert.Equal("Shared", shared.ComInf.BoxName);
			// The data object's names come back: Public, and User for the type made as Normal.
			Assert.Equal("Public", shared.ComInf.BoxAttribute.Attribute.ToString());
			Assert.Equal("User", shared.ComInf.BoxAttribute.Type.ToString());
			Assert.Equal(2, opData.UserBoxParaInf.UserBoxInf.Length);
		}

		[Fact]
		public void UserCountersAreReadSetAndCleared()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			Login(sdk, "12345678");
			cUserCounterInf[] before = ReadUserCounters(sdk);
			// Users are numbered "1" to "3", and the second one is a public user.
			Assert.Equal(new[] { "1", "2", "3" }, Array.ConvertAll(before, c => c.AuthNo));
			Assert.Equal("Public", before[1].UserType);
			Assert.Equal("80", before[0].CopyCounterList.CopyCounter[0].Count);

			// As 133 writes a user's counters: the user's counters read, one count changed.
			cSetUserCounterIPData_KM ipData = new cSetUserCounterIPData_KM();
			cSetUserCounterOPData_KM opData = new cSetUserCounterOPData_KM();
			ipData.BackUp = true;
			// User 1's counters are sent back as they were read with one total count changed, so
			// every other count written equals the value that was read.
			ipData.SetUserCounterInf = before[0];
			ipData.SetUserCounterInf.TotalCounterList.TotalCounter[0].Count = "500";
			sdk.Set_User_Counter_KM(ipData, ref opData, ref err);
			// Set and clear operations each compare err against their own NON value.
			Assert.Equal((int)eSetUserCounterError.NON, err);

			cClearUserCounterIPData clear = new cClearUserCounterIPData();
			clear.UserType = eCounterUserType.NameCounter;
			clear.AuthNo = 3;
			Assert.True(sdk.Clear_User_Counter(clear, ref err));
			Assert.Equal((int)eClearUserCounterError.NON, err);

			// Read back: user 1 has the new total and its unchanged copy count, user 2 is
			// untouched at 7, and the cleared user 3 totals 0.
			cUserCounterInf[] after = ReadUserCounters(sdk);
			Assert.Equal("500", after[0].TotalCounterList.TotalCounter[0].Count);
			Assert.Equal("80", after[0].CopyCounterList.CopyCounter[0].Count);
			Assert.Equal("7", after[1].TotalCounterList.TotalCounter[0].Count);
			Assert.Equal("0", after[2].TotalCounterList.TotalCounter[0].Count);

			// A user the device does not have: the call fails with the device's fault.
			clear.AuthNo = 9;
			Assert.False(sdk.Clear_User_Counter(clear, ref err));
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OPENAPI, err);
			// The detail text of the last fault is kept and can still be read after the failed
			// call.
			cLastOpenAPIError info = new cLastOpenAPIError();
			Assert.True(sdk.Get_LastOpenAPIError(ref info));
			Assert.Equal("GeneralNotFound", info.ErrorDetails);
		}

		[Fact]
		public void TheDateTimeSetIsTheOneReadBack()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			Login(sdk, "12345678");
			cGetDateTimeSettingOPData before = new cGetDateTimeSettingOPData();
			sdk.Get_DateTime_Setting(ref before, ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			Assert.Equal("2024", before.GetDateTimeInf.DateTime.Year);
			Assert.Equal("30", before.GetDateTimeInf.DateTime.Minute);

			cSetDateTimeSettingIPData ipData = new cSetDateTimeSettingIPData();
			cSetDateTimeSettingOPData opData = new cSetDateTimeSettingOPData();
			// The whole setting that was read is reused as input, so fields left unchanged here,
			// such as the day of 15, are written back with their read values; DateTimeFlag is set
			// to 1 for the write.
			ipData.SetDateTimeInf = before.GetDateTimeInf;
			ipData.SetDateTimeInf.DateTime.Year = "2026";
			ipData.SetDateTimeInf.SummerTime.Enable = "true";
			ipData.DateTimeFlag = 1;
			sdk.Set_DateTime_Setting(ipData, ref opData, ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);

			cGetDateTimeSettingOPData after = new cGetDateTimeSettingOPData();
			sdk.Get_DateTime_Setting(ref after, ref err);
			Assert.Equal("2026", after.GetDateTimeInf.DateTime.Year);
			// The day, which the test did not set, reads back as before.
			Assert.Equal("15", after.GetDateTimeInf.DateTime.Day);
			Assert.Equal("true", after.GetDateTimeInf.SummerTime.Enable);
		}

		[Fact]
		public void APermanentSettingSetUnderTheLockIsTheOneReadBack()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			Login(sdk, "12345678");
			cGetPowerSettingOPData before = new cGetPowerSettingOPData();
			// Get_Power_Setting returns 1 on success, like the other calls here.
			Assert.Equal(1, sdk.Get_Power_Setting(ref before, ref err));
			Assert.Equal("15", before.GetPowerInf.LowPower.Value);
			Assert.Equal("30", before.GetPowerInf.SleepMode.Value);

			cEnterDeviceLockIPData lockData = new cEnterDeviceLockIPData();
			lockData.LockType = eLockType.Device;
			// This lock is entered without a timeout, and its err is not checked.
			sdk.Enter_DeviceLock(lockData, ref err);
			cSetPowerSettingIPData ipData = new cSetPowerSettingIPData();
			cSetPowerSettingOPData opData = new cSetPowerSettingOPData();
			// Read-modify-write: only the sleep time changes from 30 to 60, so Enable, the low
			// power value of 15 and SavePowerKey read back as they were.
			ipData.SetPowerInf = before.GetPowerInf;
			ipData.SetPowerInf.SleepMode.Value = "60";
			Assert.Equal(1, sdk.Set_Power_Setting(ipData, ref opData, ref err));
			sdk.Exit_DeviceLock(ref err);

			cGetPowerSettingOPData after = new cGetPowerSettingOPData();
			sdk.Get_Power_Setting(ref after, ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			Assert.Equal("60", after.GetPowerInf.SleepMode.Value);
			Assert.Equal("true", after.GetPowerInf.SleepMode.Enable);
			Assert.Equal("15", after.GetPowerInf.LowPower.Value);
			Assert.Equal("LowPower", after.GetPowerInf.SavePowerKey);

			// A setting the device does not keep fails with the device's fault.
			cGetScanSettingOPData scan = new cGetScanSettingOPData();
			// The failure returns 0 and sets err to SDK_ERR_OPENAPI.
			Assert.Equal(0, sdk.Get_Scan_Setting(ref scan, ref err));
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OPENAPI, err);
		}

		[Fact]
		public void AFaultReachesErrAndLastOpenApiError()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			cLastOpenAPIError info = new cLastOpenAPIError();
			// Before any fault has happened, Get_LastOpenAPIError returns false.
			Assert.False(sdk.Get_LastOpenAPIError(ref info));

			// A wrong password fails the login, and the stored fault names the request AppReqLogin
			// and the device's detail text.
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OPENAPI, Login(sdk, "wrong"));
			Assert.True(sdk.Get_LastOpenAPIError(ref info));
			Assert.Equal("AppReqLogin", info.FaultRequest);
			Assert.Equal("OpenApiPasswordMismatch", info.ErrorDetails);

			// Without the auth key of a login the device refuses the request.
			cGetAbbrOPData_KM opData = new cGetAbbrOPData_KM();
			Assert.Equal(0, sdk.Get_Abbr_KM(new cGetAbbrIPData_KM(), ref opData, ref err));
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OPENAPI, err);
			// After the refused call, the output list is left as an empty array, not null.
			Assert.Empty(opData.AbbrList.Abbr);
		}

		[Fact]
		public void ConnectFailsWhenTheDeviceLacksTheWantedVersion()
		{
			int err = 0;
			// The device does not offer minor 2, so Connect sets SDK_ERR_NOT_CONNECTED, yet the
			// version and port asserts in Connect still pass.
			OpenApiSDKv3_KM sdk = Connect(2, ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_NOT_CONNECTED, err);
			// A later call on the SDK that failed to connect reports the same status.
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_NOT_CONNECTED, Login(sdk, "12345678"));
		}
	}
}
