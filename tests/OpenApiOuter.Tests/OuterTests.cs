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
		private readonly OpenApiDevice.DeviceServer m_Device =
			new OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "deviceOuter.xml"));

		public OuterTests()
		{
			m_Device.Start(0);
		}

		public void Dispose()
		{
			m_Device.Stop();
		}

		// Connect as 105 does: one wanted version, with the device's address.
		private OpenApiSDKv3_KM Connect(short minor, ref int err)
		{
			OpenApiSDKv3_KM sdk = new OpenApiSDKv3_KM();
			sdk.Initialize();
			cConnectionInf cnInf = new cConnectionInf();
			cConnectOPData opData = new cConnectOPData();
			cnInf.IPAddress = "127.0.0.1:" + m_Device.Port;
			cnInf.ComInf.TimeOut = 120000;
			cnInf.ComInf.ConnectVersionList.ArraySize = 1;
			cnInf.ComInf.ConnectVersionList.ConnectVersion = new cConnectVersion[1];
			cnInf.ComInf.ConnectVersionList.ConnectVersion[0].ProtocolVersion.Major = 3;
			cnInf.ComInf.ConnectVersionList.ConnectVersion[0].ProtocolVersion.Minor = minor;
			sdk.Connect(cnInf, ref opData, ref err);
			Assert.Equal(3, opData.GetDeviceVersionInf.OpenApiVersionInf.SupportVersion[0].ProtocolVersion.Major);
			Assert.Equal(m_Device.Port, opData.ComInf.Port);
			return sdk;
		}

		private static int Login(OpenApiSDKv3_KM sdk, string password)
		{
			int err = 0;
			cLoginInf inData = new cLoginInf();
			cLoginOPData outData = new cLoginOPData();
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
			ipData.Range.IndexRange.Start = 1;
			ipData.Range.IndexRange.End = 1;
			ipData.Range.SpecifiedNo = 1;
			ipData.Range.OffsetRange.Start = 2;
			ipData.Range.OffsetRange.Length = 100;
			int rev = sdk.Get_Abbr_KM(ipData, ref opData, ref err);

			Assert.Equal(1, rev);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			Assert.Equal(2, opData.AbbrList.ArraySize);
			Assert.Equal(2, opData.AbbrList.Abbr.Length);
			Assert.Equal(2, opData.AbbrList.Abbr[0].AbbrNo);
			Assert.Equal("Support", opData.AbbrList.Abbr[0].Name);
			Assert.Equal("accounts@example.com", opData.AbbrList.Abbr[1].SendConfiguration.AddressInfo.EmailMode.To);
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
		public void AnEntryWrittenUnderTheLockIsReadBackAndADeletedOneIsGone()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			Login(sdk, "12345678");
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
			sdk.Delete_Abbr(deleteFlg, ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			sdk.Exit_DeviceLock(ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);

			cAbbr[] entries = ReadAbbr(sdk);
			Assert.Equal(new[] { 2, 3, 7 }, Array.ConvertAll(entries, e => e.AbbrNo));
			Assert.Equal("Legal", entries[2].Name);
			Assert.Equal("legal@example.com", entries[2].SendConfiguration.AddressInfo.EmailMode.To);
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
			ipData.UserType = eAuthSettingUserType.GENERALUSER;
			ipData.ObtainCondition.Type = eComObtainType.LIMITTEDNO;
			ipData.ObtainCondition.SpecifiedNo = 1;
			ipData.ObtainCondition.OffsetRange.Start = 1;
			ipData.ObtainCondition.OffsetRange.Length = 100;
			sdk.Get_UserAuth_Setting_KM(ipData, ref opData, ref err);

			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			Assert.Equal(2, opData.UserAuthSettingList.ArraySize);
			Assert.Equal("alice", opData.UserAuthSettingList.AuthSetting[0].UserName);
			Assert.Equal("true", opData.UserAuthSettingList.AuthSetting[0].FunctionLimit.EnableCopy);
			Assert.Equal("3", opData.UserAuthSettingList.AuthSetting[1].AuthNo);
			Assert.Equal(2, opData.UserAuthParaInf.AuthSetting.Length);
		}

		[Fact]
		public void GetCounterTotalReadsTheCounterLists()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			Login(sdk, "12345678");
			cGetCounterTotalOPData opData = new cGetCounterTotalOPData();
			((OpenApiSDKv3_Counter)sdk).Get_Counter_Total(ref opData, ref err);

			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);
			Assert.Equal(2, opData.GetTotalCounterInf.TotalCounterList.ArraySize);
			Assert.Equal("Color", opData.GetTotalCounterInf.TotalCounterList.TotalCounter[1].Type);
			Assert.Equal("300", opData.GetTotalCounterInf.TotalCounterList.TotalCounter[1].Count);
			Assert.Equal("900", opData.GetTotalCounterInf.CopyCounterList.CopyCounter[0].Count);
			Assert.Null(opData.GetTotalCounterInf.PrintCounterList.PrintCounter);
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
			ipData.SetDateTimeInf = before.GetDateTimeInf;
			ipData.SetDateTimeInf.DateTime.Year = "2026";
			ipData.SetDateTimeInf.SummerTime.Enable = "true";
			ipData.DateTimeFlag = 1;
			sdk.Set_DateTime_Setting(ipData, ref opData, ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OK, err);

			cGetDateTimeSettingOPData after = new cGetDateTimeSettingOPData();
			sdk.Get_DateTime_Setting(ref after, ref err);
			Assert.Equal("2026", after.GetDateTimeInf.DateTime.Year);
			Assert.Equal("15", after.GetDateTimeInf.DateTime.Day);
			Assert.Equal("true", after.GetDateTimeInf.SummerTime.Enable);
		}

		[Fact]
		public void AFaultReachesErrAndLastOpenApiError()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(1, ref err);
			cLastOpenAPIError info = new cLastOpenAPIError();
			Assert.False(sdk.Get_LastOpenAPIError(ref info));

			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OPENAPI, Login(sdk, "wrong"));
			Assert.True(sdk.Get_LastOpenAPIError(ref info));
			Assert.Equal("AppReqLogin", info.FaultRequest);
			Assert.Equal("OpenApiPasswordMismatch", info.ErrorDetails);

			// Without the auth key of a login the device refuses the request.
			cGetAbbrOPData_KM opData = new cGetAbbrOPData_KM();
			Assert.Equal(0, sdk.Get_Abbr_KM(new cGetAbbrIPData_KM(), ref opData, ref err));
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_OPENAPI, err);
			Assert.Empty(opData.AbbrList.Abbr);
		}

		[Fact]
		public void ConnectFailsWhenTheDeviceLacksTheWantedVersion()
		{
			int err = 0;
			OpenApiSDKv3_KM sdk = Connect(2, ref err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_NOT_CONNECTED, err);
			Assert.Equal((int)sdkErrorStatus.SDK_ERR_NOT_CONNECTED, Login(sdk, "12345678"));
		}
	}
}
