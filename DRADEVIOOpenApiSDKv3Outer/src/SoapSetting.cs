using DRADEVIO.OpenApiSDK.Inner.Base;

namespace DRADEVIO.OpenApiSDKv3.Outer
{
	/// <summary>
	/// The façade's own command table, as the Inner.Impl tables are written: the device settings
	/// (GetDevicePermanentSetting/SetDevicePermanentSetting with their RequestItem) that no Inner
	/// table maps. Registered, like them, under the connected device's version.
	/// </summary>
	internal class SoapSetting : SdkSoapBase
	{
		private static readonly string[] TimeFields = { "Year", "Month", "Day", "Hour", "Minute", "Second" };

		public SoapSetting()
		{
			GetCommandTbl = new Command[]
			{
				new Command("Get_DateTime_Setting", "GetDevicePermanentSetting", "DateTime",
					new string[1, 2] { { "RequestItem", "DateTime" } },
					Paths(), Paths(),
					DateTimePaths("cDateTimePermanentInf", "DateTime"), DateTimePaths("DateTime", "Time")),
				new Command("Set_DateTime_Setting", "SetDevicePermanentSetting", "DateTime",
					new string[1, 2] { { "RequestItem", "DateTime" } },
					DateTimePaths("cSetDateTimeSettingIPData.SetDateTimeInf", "DateTime"), DateTimePaths("DateTime", "Time"),
					Paths(), Paths())
			};
			if (RequireOpenAPIVersion(this))
			{
				m_ConnectedVersion = connectionInfo.GetVersion_Major(m_iRootObjHash) + "_" + connectionInfo.GetVersion_Minor(m_iRootObjHash);
			}
			else
			{
				m_ConnectedVersion = DRADEVIO.OpenApiSDK.util.SdkInfo.Version_Major + "_" + DRADEVIO.OpenApiSDK.util.SdkInfo.Version_Minor;
			}
			SoapContainer.RegistCommandTbl(m_ConnectedVersion, ref GetCommandTbl, this);
		}

		// A name table: row 0 the paths, row 1 one empty string per path.
		private static string[,] Paths(params string[] paths)
		{
			string[,] table = new string[2, paths.Length];
			for (int i = 0; i < paths.Length; i++)
			{
				table[0, i] = paths[i];
				table[1, i] = "";
			}
			return table;
		}

		// The date and time fields below prefix.time, and the summer time switch below prefix.
		private static string[,] DateTimePaths(string prefix, string time)
		{
			string[] paths = new string[TimeFields.Length + 1];
			for (int i = 0; i < TimeFields.Length; i++)
			{
				paths[i] = prefix + "." + time + "." + TimeFields[i];
			}
			paths[TimeFields.Length] = prefix + ".SummerTime.Enable";
			return Paths(paths);
		}
	}
}
