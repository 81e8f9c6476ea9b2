using System;
using System.Collections.Generic;
using System.Globalization;
using System.Reflection;
using System.Xml;
using System.Xml.Serialization;
using DRADEVIO.OpenAPISDK.BaseLayer.AppRequest;
using DRADEVIO.OpenAPISDK.BaseLayer.DataModels;
using DRADEVIO.OpenAPISDK.BaseLayer.Discovery;
using DRADEVIO.OpenApiSDK.Inner.Base;
using DRADEVIO.OpenApiSDK.Inner.Impl;
using DRADEVIO.OpenApiSDKv3.Outer.Struct;

namespace DRADEVIO.OpenApiSDKv3.Outer
{
	/// <summary>
	/// The SDK's connection to one device: Connect reads the device's description and opens the
	/// connection in the first version of the caller's list that the device supports; Login obtains
	/// the auth key that the later calls send. A call that an Inner table maps builds its request from
	/// the input struct through the table of the device's version, sends it with AppRequest and fills
	/// the output struct from the reply. OpenApiSDKv3_Counter adds the counter calls, and
	/// OpenApiSDKv3_KM the _KM calls.
	/// </summary>
	public partial class OpenApiSDKv3
	{
		/// <summary>request sender of the connection; null before Connect</summary>
		protected AppRequest m_Req;
		/// <summary>the device's version ("Major_Minor") the tables are registered under</summary>
		protected string m_Version;
		/// <summary>auth key of the login; null before Login</summary>
		protected string m_AuthKey;
		/// <summary>lock key of Enter_DeviceLock; null when the device is not locked</summary>
		protected string m_LockKey;
		/// <summary>fault request of the last fault</summary>
		protected string m_FaultRequest;
		/// <summary>error details of the last fault</summary>
		protected string m_ErrorDetails;
		/// <summary>the OpenAPI versions the device listed at Connect</summary>
		protected cOpenAPIVersionInf m_SupportVersions;

		/// <summary>Prepares the object for a connection (no earlier one is kept).</summary>
		public void Initialize()
		{
			m_Req = null;
			m_Version = null;
			m_AuthKey = null;
		}

		/// <summary>
		/// Reads the description of the device at ipData.IPAddress (a host, or host:port) and opens
		/// the connection in the first of ipData.ComInf.ConnectVersionList that the device supports.
		/// opData receives the device's versions, its SSL setting and port.
		/// </summary>
		public int Connect(cConnectionInf ipData, ref cConnectOPData opData, ref int err)
		{
			XmlDocument description;
			try
			{
				description = DeviceDescription.GetDeviceCapabilityByHttp("http://" + ipData.IPAddress + "/OpenAPI/DeviceDescription/", ipData.ComInf.TimeOut);
			}
			catch (Exception)
			{
				err = (int)sdkErrorStatus.SDK_ERR_COMMUNICATION;
				return 0;
			}
			List<cOpenAPISupportVersion> supported = new List<cOpenAPISupportVersion>();
			foreach (XmlNode node in description.SelectNodes("//*[local-name()='SupportVersion']//*[local-name()='ProtocolVersion']"))
			{
				cOpenAPISupportVersion version = new cOpenAPISupportVersion();
				version.ProtocolVersion.Major = short.Parse(node.SelectSingleNode("*[local-name()='Major']").InnerText);
				version.ProtocolVersion.Minor = short.Parse(node.SelectSingleNode("*[local-name()='Minor']").InnerText);
				supported.Add(version);
			}
			opData.GetDeviceVersionInf.OpenApiVersionInf.SupportVersion.SupportVersion = supported.ToArray();
			opData.GetDeviceVersionInf.OpenApiVersionInf.SupportVersion.ArraySize = (short)supported.Count;
			m_SupportVersions = opData.GetDeviceVersionInf.OpenApiVersionInf;
			XmlNode ssl = description.SelectSingleNode("//*[local-name()='OpenApiConfiguration']/*[local-name()='Ssl']");
			XmlNode port = description.SelectSingleNode("//*[local-name()='OpenApiConfiguration']/*[local-name()='PortNo']");
			opData.ComInf.Ssl = (ssl != null && ssl.InnerText == "true");
			opData.ComInf.Port = (port == null) ? 0 : int.Parse(port.InnerText);

			cConnectVersionList wanted = ipData.ComInf.ConnectVersionList;
			for (int i = 0; wanted.ConnectVersion != null && i < Math.Min(wanted.ArraySize, wanted.ConnectVersion.Length); i++)
			{
				cVersion version = wanted.ConnectVersion[i].ProtocolVersion;
				if (!supported.Exists(v => v.ProtocolVersion.Major == version.Major && v.ProtocolVersion.Minor == version.Minor))
				{
					continue;
				}
				ExVersion exVersion = new ExVersion();
				exVersion.Major = version.Major;
				exVersion.Minor = version.Minor;
				m_Req = new AppRequest(ipData.IPAddress, opData.ComInf.Port, opData.ComInf.Ssl, ipData.ComInf.UserName, ipData.ComInf.Password, exVersion);
				if (ipData.ComInf.TimeOut > 0)
				{
					m_Req.Timeout = ipData.ComInf.TimeOut;
				}
				// The tables created now register under this connection's version.
				connectionInfo.SetVersion(GetHashCode(), version.Major, version.Minor);
				new SoapSpecial();
				new SoapCounter();
				new SoapSetting();
				m_Version = version.Major + "_" + version.Minor;
				err = (int)sdkErrorStatus.SDK_ERR_OK;
				return 1;
			}
			err = (int)sdkErrorStatus.SDK_ERR_NOT_CONNECTED;
			return 0;
		}

		/// <summary>Logs in as the administrator (or the user) of ipData; the auth key is kept.</summary>
		public int Login(cLoginInf ipData, ref cLoginOPData opData, ref int err)
		{
			XmlDocument doc = new XmlDocument();
			XmlElement request = doc.CreateElement("AppReqLogin");
			XmlElement operatorInfo = (XmlElement)request.AppendChild(doc.CreateElement("OperatorInfo"));
			operatorInfo.AppendChild(doc.CreateElement("UserType")).InnerText = WireText(ipData.LoginAuthInf.User.UserType);
			if (!String.IsNullOrEmpty(ipData.LoginAuthInf.User.UserName))
			{
				operatorInfo.AppendChild(doc.CreateElement("UserName")).InnerText = ipData.LoginAuthInf.User.UserName;
			}
			operatorInfo.AppendChild(doc.CreateElement("Password")).InnerText = ipData.LoginAuthInf.User.Password;
			XmlElement res = Send(request, ref err);
			if (res == null)
			{
				return 0;
			}
			XmlNode authKey = res.SelectSingleNode("*[local-name()='AuthKey']");
			m_AuthKey = (authKey == null) ? "" : authKey.InnerText;
			opData.AuthKey = m_AuthKey;
			return 1;
		}

		/// <summary>Logs out; the auth key is dropped.</summary>
		public int Logout(ref int err)
		{
			int result = Session("AppReqLogout", ref err);
			m_AuthKey = null;
			return result;
		}

		/// <summary>Ends the connection.</summary>
		public int DisConnect(ref int err)
		{
			int result = Session("AppReqDisconnect", ref err);
			m_Req = null;
			return result;
		}

		/// <summary>The fault of the last request that failed with one; false when there was none.</summary>
		public bool Get_LastOpenAPIError(ref cLastOpenAPIError opData)
		{
			if (m_FaultRequest == null)
			{
				return false;
			}
			opData.FaultRequest = m_FaultRequest;
			opData.ErrorDetails = m_ErrorDetails;
			return true;
		}

		/// <summary>Locks the device for this session; the lock key is kept for the calls that write.</summary>
		public int Enter_DeviceLock(cEnterDeviceLockIPData ipData, ref int err)
		{
			XmlElement request = NewRequest("AppReqEnterDeviceLock");
			request.AppendChild(request.OwnerDocument.CreateElement("LockType")).InnerText = WireText(ipData.LockType);
			request.AppendChild(request.OwnerDocument.CreateElement("TimeOut")).InnerText = ipData.Timeout.ToString();
			XmlElement res = Send(request, ref err);
			if (res == null)
			{
				return 0;
			}
			XmlNode lockKey = res.SelectSingleNode("*[local-name()='LockKey']");
			m_LockKey = (lockKey == null) ? "" : lockKey.InnerText;
			return 1;
		}

		/// <summary>Releases the lock of Enter_DeviceLock.</summary>
		public int Exit_DeviceLock(ref int err)
		{
			XmlElement request = NewRequest("AppReqExitDeviceLock");
			request.AppendChild(request.OwnerDocument.CreateElement("LockKey")).InnerText = m_LockKey;
			XmlElement res = Send(request, ref err);
			if (res == null)
			{
				return 0;
			}
			m_LockKey = null;
			return 1;
		}

		/// <summary>Reads the device's date, time and summer time into opData.GetDateTimeInf.</summary>
		public int Get_DateTime_Setting(ref cGetDateTimeSettingOPData opData, ref int err)
		{
			return Call<object, cGetDateTimeSettingOPData>("Get_DateTime_Setting", null, ref opData, ref err);
		}

		/// <summary>Sets the device's date, time and summer time to ipData.SetDateTimeInf.</summary>
		public int Set_DateTime_Setting(cSetDateTimeSettingIPData ipData, ref cSetDateTimeSettingOPData opData, ref int err)
		{
			return Call("Set_DateTime_Setting", ipData, ref opData, ref err);
		}

		/// <summary>
		/// Registers ipData.Abbr in the device's address book (under the device lock, when one is
		/// held), as a new entry or over the entry of its number.
		/// </summary>
		public int Regist_Abbr(cRegistAbbrIPData ipData, ref cRegistAbbrOPData opData, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqSetAbbr");
			AppendStruct(request, "CreateCondition", ipData.CreateCondition);
			AppendStruct(request, "Abbr", ipData.Abbr);
			AppendStruct(request, "RegistPassword", ipData.RegistPassword);
			return (Send(request, ref err) == null) ? 0 : 1;
		}

		/// <summary>Deletes the address book entry numbered ipData.DeleteNo, or all entries (DeleteAll).</summary>
		public int Delete_Abbr(cComDeleteFlg ipData, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqDeleteAbbr");
			if (ipData.DeleteAll)
			{
				AppendStruct(request, "AllItem", true);
			}
			else
			{
				AppendStruct(request, "AbbrNo", ipData.DeleteNo);
			}
			return (Send(request, ref err) == null) ? 0 : 1;
		}

		/// <summary>
		/// Reads the groups of address book entries of ipData's send group and range;
		/// opData.GroupAbbrList (and GroupAbbrParaInf) hold them, an empty list when there are none.
		/// </summary>
		public int Get_GroupAbbr(cGetGroupAbbrIPData ipData, ref cGetGroupAbbrOPData opData, ref int err)
		{
			XmlElement request = NewRequest("AppReqGetGroupAbbr");
			XmlElement condition = (XmlElement)request.AppendChild(request.OwnerDocument.CreateElement("GroupAbbrListCondition"));
			AppendStruct(condition, "ObtainCondition", ipData.Range);
			AppendStruct(condition, "SendGroup", ipData.SendGroup);
			opData.GroupAbbrList = ReadList<cGroupAbbrList>(Send(request, ref err), "GroupAbbrList");
			opData.GroupAbbrParaInf = opData.GroupAbbrList;
			return (err == (int)sdkErrorStatus.SDK_ERR_OK) ? 1 : 0;
		}

		/// <summary>Registers ipData.GroupAbbr (under the device lock, when one is held).</summary>
		public int Regist_GroupAbbr(cRegistGroupAbbrIPData ipData, ref cRegistGroupAbbrOPData opData, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqSetGroupAbbr");
			AppendStruct(request, "CreateCondition", ipData.CreateCondition);
			AppendStruct(request, "GroupAbbr", ipData.GroupAbbr);
			return (Send(request, ref err) == null) ? 0 : 1;
		}

		/// <summary>Deletes the group numbered ipData.DeleteNo, or all groups (DeleteAll).</summary>
		public bool Delete_GroupAbbr(cComDeleteFlg ipData, ref int err)
		{
			return Delete("AppReqDeleteGroupAbbr", null, "GroupAbbrNo", ipData, ref err);
		}

		/// <summary>
		/// Registers ipData.ProgramKey (under the device lock, when one is held), as a new key or
		/// over the key of its number.
		/// </summary>
		public int Regist_ProgramKey(cRegistProgramKeyIPData ipData, ref cRegistProgramKeyOPData opData, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqSetProgramKey");
			AppendStruct(request, "RequestItem", ipData.KeyType);
			AppendStruct(request, "CreateCondition", ipData.CreateCondition);
			AppendStruct(request, "ProgramKey", ipData.ProgramKey);
			AppendStruct(request, "RegistPassword", ipData.RegistPassword);
			return (Send(request, ref err) == null) ? 0 : 1;
		}

		/// <summary>Deletes the program key numbered ipData.DeleteNo, or all keys (DeleteAll), of keyType.</summary>
		public bool Delete_ProgramKey(eComProgramKeyType keyType, cComDeleteFlg ipData, ref int err)
		{
			return Delete("AppReqDeleteProgramKey", keyType, "KeyNo", ipData, ref err);
		}

		/// <summary>Reads the configuration of the address book and its groups.</summary>
		public int Get_AbbrConfiguration(ref cGetAbbrConfigurationOPData opData, ref int err)
		{
			XmlElement res = Send(NewRequest("AppReqGetAbbrConfiguration"), ref err);
			if (res == null)
			{
				return 0;
			}
			opData.AbbrConfiguration = (cAbbrConfiguration)ReadStruct(res, typeof(cAbbrConfiguration));
			return 1;
		}

		/// <summary>Reads the configuration of the program keys.</summary>
		public int Get_ProgramKeyConfiguration(ref cGetProgramKeyConfigurationOPData opData, ref int err)
		{
			XmlElement res = Send(NewRequest("AppReqGetProgramKeyConfiguration"), ref err);
			if (res == null)
			{
				return 0;
			}
			opData.KeyConfiguration = (cProgramKeyConfiguration)ReadStruct(res, typeof(cProgramKeyConfiguration));
			return 1;
		}

		/// <summary>
		/// Reads the users of ipData's kind and range (as Get_UserAuth_Setting_KM, without a
		/// backup); opData.UserAuthSettingList (and UserAuthParaInf) hold them.
		/// </summary>
		public int Get_UserAuth_Setting(cGetUserAuthSettingIPData ipData, ref cGetUserAuthSettingOPData opData, ref int err)
		{
			cGetUserAuthSettingIPData_KM kmData = new cGetUserAuthSettingIPData_KM();
			cGetUserAuthSettingOPData_KM kmResult = new cGetUserAuthSettingOPData_KM();
			kmData.UserType = ipData.UserType;
			kmData.ObtainCondition = ipData.ObtainCondition;
			kmResult.UserAuthSettingList.AuthSetting = new cUserAuthSetting[0];
			int result = Call("Get_UserAuth_Setting_KM", kmData, ref kmResult, ref err);
			opData.UserAuthSettingList = kmResult.UserAuthSettingList;
			opData.UserAuthParaInf = kmResult.UserAuthSettingList;
			return result;
		}

		/// <summary>
		/// Writes the user ipData.UserAuthSetting (a new one numbered by the device with
		/// CreateCondition.Auto); opData.AuthNo is its number.
		/// </summary>
		public int Set_UserAuth_Setting(cSetUserAuthSettingIPData ipData, ref cSetUserAuthSettingOPData opData, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqSetUserAuthSetting");
			AppendStruct(request, "CreateCondition", ipData.CreateCondition);
			AppendStruct(request, "AuthUserSetting", ipData.UserAuthSetting);
			XmlElement res = Send(request, ref err);
			if (res == null)
			{
				return 0;
			}
			opData = (cSetUserAuthSettingOPData)ReadStruct(res, typeof(cSetUserAuthSettingOPData));
			return 1;
		}

		/// <summary>Deletes the user numbered ipData.DeleteNo, or all users (DeleteAll).</summary>
		public bool Delete_UserAuth(cComDeleteFlg ipData, ref int err)
		{
			return Delete("AppReqDeleteUserAuthSetting", null, "AuthNo", ipData, ref err);
		}

		/// <summary>
		/// Writes the track ipData.TrackSetting (a new one numbered by the device with
		/// CreateCondition.Auto); opData.TrackNo is its number.
		/// </summary>
		public int Set_Track_Setting(cSetTrackSettingIPData ipData, ref cSetTrackSettingOPData opData, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqSetTrackSetting");
			AppendStruct(request, "CreateCondition", ipData.CreateCondition);
			AppendStruct(request, "Track", ipData.TrackSetting);
			XmlElement res = Send(request, ref err);
			if (res == null)
			{
				return 0;
			}
			XmlNode trackId = res.SelectSingleNode("*[local-name()='TrackID']");
			opData.TrackNo = (trackId == null) ? (short)0 : short.Parse(trackId.InnerText);
			return 1;
		}

		/// <summary>Deletes the track numbered ipData.DeleteNo, or all tracks (DeleteAll).</summary>
		public bool Delete_Track(cComDeleteFlg ipData, ref int err)
		{
			return Delete("AppReqDeleteTrackSetting", null, "TrackID", ipData, ref err);
		}

		/// <summary>Reads what the device's authentication takes.</summary>
		public int Get_AuthCapability(ref cGetAuthCapabilityOPData opData, ref int err)
		{
			XmlElement res = Send(NewRequest("AppReqGetAuthCapability"), ref err);
			if (res == null)
			{
				return 0;
			}
			opData.AuthCapability = (cAuthCapability)ReadStruct(res, typeof(cAuthCapability));
			return 1;
		}

		// A delete of one entry (keyName = ipData.DeleteNo) or of all (AllItem), under the lock when one is held.
		private bool Delete(string message, object requestItem, string keyName, cComDeleteFlg ipData, ref int err)
		{
			XmlElement request = NewLockedRequest(message);
			AppendStruct(request, "RequestItem", requestItem);
			if (ipData.DeleteAll)
			{
				AppendStruct(request, "AllItem", true);
			}
			else
			{
				AppendStruct(request, keyName, ipData.DeleteNo);
			}
			return Send(request, ref err) != null;
		}

		/// <summary>
		/// The list element name of the reply res as a list struct (an empty list where the reply
		/// has none, or where res is null).
		/// </summary>
		protected static T ReadList<T>(XmlElement res, string name)
		{
			XmlNode list = (res == null) ? null : res.SelectSingleNode("*[local-name()='" + name + "']");
			object value = ReadStruct(list, typeof(T));
			foreach (FieldInfo field in typeof(T).GetFields())
			{
				if (field.FieldType.IsArray && field.GetValue(value) == null)
				{
					field.SetValue(value, Array.CreateInstance(field.FieldType.GetElementType(), 0));
				}
			}
			return (T)value;
		}

		/// <summary>
		/// A struct of type read from the children of parent, the reverse of AppendStruct: each
		/// public field from the child of its name (an array field from all such children, with
		/// ArraySize their count); a field without its child keeps its default.
		/// </summary>
		protected static object ReadStruct(XmlNode parent, Type type)
		{
			object value = Activator.CreateInstance(type);
			if (parent == null)
			{
				return value;
			}
			foreach (FieldInfo field in type.GetFields())
			{
				XmlNodeList children = parent.SelectNodes("*[local-name()='" + field.Name + "']");
				if (field.FieldType.IsArray)
				{
					Type itemType = field.FieldType.GetElementType();
					Array list = Array.CreateInstance(itemType, children.Count);
					for (int i = 0; i < children.Count; i++)
					{
						list.SetValue(ReadValue(children[i], itemType), i);
					}
					field.SetValue(value, list);
					FieldInfo size = type.GetField("ArraySize");
					if (size != null)
					{
						size.SetValue(value, Convert.ChangeType(children.Count, size.FieldType));
					}
				}
				else if (children.Count > 0 && field.Name != "ArraySize")
				{
					field.SetValue(value, ReadValue(children[0], field.FieldType));
				}
			}
			return value;
		}

		// The value of type an element holds: its text for a scalar or an enum (by wire name), else a struct.
		private static object ReadValue(XmlNode node, Type type)
		{
			if (type == typeof(string))
			{
				return node.InnerText;
			}
			if (type == typeof(bool))
			{
				return node.InnerText == "true";
			}
			if (type.IsEnum)
			{
				foreach (FieldInfo member in type.GetFields(BindingFlags.Public | BindingFlags.Static))
				{
					if (WireText(member.GetValue(null)) == node.InnerText || member.Name == node.InnerText)
					{
						return member.GetValue(null);
					}
				}
				return Activator.CreateInstance(type);
			}
			if (type.IsPrimitive || type == typeof(decimal))
			{
				return Convert.ChangeType(node.InnerText, type, CultureInfo.InvariantCulture);
			}
			return ReadStruct(node, type);
		}

		/// <summary>
		/// Sends body (an AppReq element) and returns the reply's AppRes element; null with err set
		/// when there is no connection, the device cannot be reached, or it answers with a fault.
		/// With attachPath, a Get message saves the file the device sends there.
		/// </summary>
		protected XmlElement Send(XmlElement body, ref int err, string attachPath = null)
		{
			if (m_Req == null)
			{
				err = (int)sdkErrorStatus.SDK_ERR_NOT_CONNECTED;
				return null;
			}
			XmlDocument reply = new XmlDocument();
			try
			{
				reply.LoadXml((attachPath == null) ? m_Req.Request(body.LocalName, 0, 0, body.OuterXml) : m_Req.Request(body.LocalName, 0, 0, body.OuterXml, attachPath, true));
			}
			catch (Exception)
			{
				err = (int)sdkErrorStatus.SDK_ERR_COMMUNICATION;
				return null;
			}
			XmlNode fault = reply.SelectSingleNode("//*[local-name()='Fault']");
			if (fault != null)
			{
				XmlNode request = fault.SelectSingleNode(".//*[local-name()='FaultRequest']");
				XmlNode details = fault.SelectSingleNode(".//*[local-name()='ErrorDetails']");
				m_FaultRequest = (request == null) ? "" : request.InnerText;
				m_ErrorDetails = (details == null) ? "" : details.InnerText;
				err = (int)sdkErrorStatus.SDK_ERR_OPENAPI;
				return null;
			}
			XmlElement res = (XmlElement)reply.SelectSingleNode("//*[local-name()='AppRes" + body.LocalName.Substring("AppReq".Length) + "']");
			if (res == null)
			{
				err = (int)sdkErrorStatus.SDK_ERR_COMMUNICATION;
				return null;
			}
			err = (int)sdkErrorStatus.SDK_ERR_OK;
			return res;
		}

		/// <summary>
		/// A call through the table that maps methodName: the request is made from ipData (or the
		/// field of ipData of the struct the table names), sent with the login's OperatorInfo, and
		/// the reply read into opData (or its field of the struct the table names).
		/// Returns 1 on success, else 0 with err set.
		/// </summary>
		protected int Call<TIn, TOut>(string methodName, TIn ipData, ref TOut opData, ref int err)
		{
			SdkSoapBase soap = SoapContainer.GetSoap(m_Version, methodName);
			if (soap == null)
			{
				err = (int)sdkErrorStatus.SDK_ERR_NOT_CONNECTED;
				return 0;
			}
			Command cmd = TableCommand(soap, methodName);
			XmlElement request = soap.MakeRequest(methodName, ipData);
			WireEnums(cmd, typeof(TIn), request);
			XmlElement operatorInfo = request.OwnerDocument.CreateElement("OperatorInfo");
			operatorInfo.AppendChild(request.OwnerDocument.CreateElement("AuthKey")).InnerText = m_AuthKey;
			request.PrependChild(operatorInfo);
			XmlElement res = Send(request, ref err);
			if (res == null)
			{
				return 0;
			}
			object box = opData;
			string structName = (cmd.ReturnArg.GetLength(1) > 0) ? cmd.ReturnArg[0, 0].Split('.')[0] : null;
			FieldInfo part = null;
			foreach (FieldInfo field in box.GetType().GetFields())
			{
				if (field.FieldType.Name == structName && box.GetType().Name != structName)
				{
					part = field;
					break;
				}
			}
			object target = (part == null) ? box : part.GetValue(box);
			soap.ReadResponse(methodName, res, target);
			if (part != null)
			{
				part.SetValue(box, target);
			}
			opData = (TOut)box;
			return 1;
		}

		// The command of methodName in soap's table (the Inner base's own field, protected internal).
		private static Command TableCommand(SdkSoapBase soap, string methodName)
		{
			Command[] table = (Command[])typeof(SdkSoapBase).GetField("GetCommandTbl", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(soap);
			foreach (Command cmd in table)
			{
				if (cmd.MethodName == methodName)
				{
					return cmd;
				}
			}
			return null;
		}

		// A request that carries only the login's OperatorInfo.
		private int Session(string message, ref int err)
		{
			return (Send(NewRequest(message), ref err) == null) ? 0 : 1;
		}

		/// <summary>A request message that carries the login's OperatorInfo.</summary>
		protected XmlElement NewRequest(string message)
		{
			XmlDocument doc = new XmlDocument();
			XmlElement request = doc.CreateElement(message);
			request.AppendChild(doc.CreateElement("OperatorInfo")).AppendChild(doc.CreateElement("AuthKey")).InnerText = m_AuthKey;
			return request;
		}

		/// <summary>A request message with the login's OperatorInfo and the lock key, when the device is locked.</summary>
		protected XmlElement NewLockedRequest(string message)
		{
			XmlElement request = NewRequest(message);
			if (m_LockKey != null)
			{
				request.AppendChild(request.OwnerDocument.CreateElement("LockKey")).InnerText = m_LockKey;
			}
			return request;
		}

		/// <summary>
		/// Writes value below parent as element name: a struct as one element per public field, an
		/// array as its first ArraySize entries (all where there is no ArraySize), each an element
		/// of the array field's name; a null field, and a struct without a field set, are left out.
		/// </summary>
		protected static void AppendStruct(XmlElement parent, string name, object value)
		{
			if (value == null)
			{
				return;
			}
			XmlElement element = parent.OwnerDocument.CreateElement(name);
			Type type = value.GetType();
			if (type.IsEnum)
			{
				element.InnerText = WireText(value);
			}
			else if (value is bool)
			{
				element.InnerText = ((bool)value) ? "true" : "false";
			}
			else if (type.IsPrimitive || value is string || value is decimal)
			{
				element.InnerText = Convert.ToString(value, CultureInfo.InvariantCulture);
			}
			else
			{
				FieldInfo size = type.GetField("ArraySize");
				foreach (FieldInfo field in type.GetFields())
				{
					Array list = field.GetValue(value) as Array;
					if (field == size)
					{
						continue;
					}
					if (list == null)
					{
						AppendStruct(element, field.Name, field.GetValue(value));
						continue;
					}
					int count = (size == null) ? list.Length : Math.Min(list.Length, Convert.ToInt32(size.GetValue(value)));
					for (int i = 0; i < count; i++)
					{
						AppendStruct(element, field.Name, list.GetValue(i));
					}
				}
				if (!element.HasChildNodes)
				{
					// A struct with no field set is not sent.
					return;
				}
			}
			parent.AppendChild(element);
		}

		/// <summary>
		/// The text an enum value has on the wire: the XmlEnum name of one of its members (several
		/// callers' names may stand for one value), else its own name.
		/// </summary>
		protected static string WireText(object value)
		{
			foreach (FieldInfo member in value.GetType().GetFields(BindingFlags.Public | BindingFlags.Static))
			{
				object[] names = member.GetCustomAttributes(typeof(XmlEnumAttribute), false);
				if (names.Length > 0 && member.GetValue(null).Equals(value))
				{
					return ((XmlEnumAttribute)names[0]).Name;
				}
			}
			return value.ToString();
		}

		// The table writes an enum field as its name; the device reads the field's wire text.
		private static void WireEnums(Command cmd, Type ipType, XmlElement request)
		{
			for (int i = 0; i < Math.Min(cmd.PropertyArg.GetLength(1), cmd.ParamNestArg.GetLength(1)); i++)
			{
				Type type = ipType;
				string[] fields = cmd.PropertyArg[0, i].Split('.');
				for (int f = 1; f < fields.Length && type != null; f++)
				{
					FieldInfo field = type.GetField(fields[f]);
					type = (field == null) ? null : (field.FieldType.IsArray ? field.FieldType.GetElementType() : field.FieldType);
				}
				if (type == null || !type.IsEnum || cmd.ParamNestArg[0, i] == "")
				{
					continue;
				}
				foreach (XmlNode node in request.SelectNodes(cmd.ParamNestArg[0, i].Replace('.', '/')))
				{
					node.InnerText = WireText(System.Enum.Parse(type, node.InnerText));
				}
			}
		}
	}
}
