using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Security.Cryptography.X509Certificates;
using System.Xml;
using DRADEVIO.OpenApiSDK.Inner.Base;
using DRADEVIO.OpenApiSDKv3.Outer.Struct;

namespace DRADEVIO.OpenApiSDKv3.Outer
{
	/// <summary>
	/// The WSDL cache (GetWsdl, a file download), the names the Inner tables map, the device's
	/// constraints (GetConstraints) and the certificate of the SSL connection.
	/// </summary>
	public partial class OpenApiSDKv3
	{
		/// <summary>Saves the WSDL of ipData.APIName that the device sends to WsdlFolderPath\APIName.wsdl.</summary>
		public int Get_WsdlInf(cGetWsdlInfIPData ipData, ref cGetWsdlInfOPData opData, ref int err)
		{
			XmlElement request = NewRequest("AppReqGetWsdl");
			request.AppendChild(request.OwnerDocument.CreateElement("APIName")).InnerText = ipData.APIName;
			string path = Path.Combine(ipData.WsdlFolderPath, ipData.APIName + ".wsdl");
			if (Send(request, ref err, path) == null)
			{
				return 0;
			}
			opData.WsdlFilePath = path;
			return 1;
		}

		/// <summary>
		/// Name: the element path the tables of the connected version map ipData.SDKParaName to;
		/// Value: the SDK field path that ipData.WSDLParaName of message APIName maps to.
		/// </summary>
		public int Convert_WSDL_Parameters(cConvertWSDLParaIPData ipData, ref cConvertWSDLParaOPData opData, ref int err)
		{
			foreach (Command cmd in Commands(m_Version))
			{
				if (ipData.ConvertType == eConvertWSDLType.Value && cmd.MappedApi != ipData.APIName)
				{
					continue;
				}
				foreach (string[][] pair in new string[][][] { new string[][] { Row(cmd.PropertyArg), Row(cmd.ParamNestArg) }, new string[][] { Row(cmd.ReturnArg), Row(cmd.ReturnNestArg) } })
				{
					string[] from = (ipData.ConvertType == eConvertWSDLType.Name) ? pair[0] : pair[1];
					string key = (ipData.ConvertType == eConvertWSDLType.Name) ? ipData.SDKParaName : ipData.WSDLParaName;
					int i = Array.IndexOf(from, key);
					if (i >= 0 && i < pair[0].Length && i < pair[1].Length)
					{
						opData.SDKParaName = pair[0][i];
						opData.WSDLParaName = pair[1][i];
						err = (int)sdkErrorStatus.SDK_ERR_OK;
						return 1;
					}
				}
			}
			err = (int)sdkErrorStatus.SDK_ERR_NOT_CONNECTED;
			return 0;
		}

		/// <summary>Reads the device's constraints of ipData.TriggerKey.</summary>
		public int Get_ConstraintsInf(cGetConstraintsInfIPData ipData, ref cGetConstraintsInfOPData opData, ref int err)
		{
			XmlElement request = NewRequest("AppReqGetConstraints");
			request.AppendChild(request.OwnerDocument.CreateElement("TriggerKey")).InnerText = ipData.TriggerKey;
			XmlElement res = Send(request, ref err);
			if (res == null)
			{
				return 0;
			}
			opData = (cGetConstraintsInfOPData)ReadStruct(res, typeof(cGetConstraintsInfOPData));
			return 1;
		}

		/// <summary>Saves the certificate of the SSL connection to ipData.FileName (DER).</summary>
		public int Get_AppSSLCertificate(cGetAppSSLCertificateIPData ipData, ref int err)
		{
			if (m_Req == null || m_Req.Certificate == null)
			{
				err = (int)sdkErrorStatus.SDK_ERR_NOT_CONNECTED;
				return 0;
			}
			File.WriteAllBytes(ipData.FileName, m_Req.Certificate.Export(X509ContentType.Cert));
			err = (int)sdkErrorStatus.SDK_ERR_OK;
			return 1;
		}

		// Row 0 of a table's name array.
		private static string[] Row(string[,] names)
		{
			int count = (names == null) ? 0 : names.GetLength(1);
			string[] row = new string[count];
			for (int i = 0; i < count; i++)
			{
				row[i] = names[0, i];
			}
			return row;
		}

		// The commands registered for version (SoapContainer keeps them in its own field).
		private static IEnumerable<Command> Commands(string version)
		{
			var tables = (Dictionary<string, Dictionary<string, SdkSoapBase>>)typeof(SoapContainer).GetField("s_Tables", BindingFlags.Static | BindingFlags.NonPublic).GetValue(null);
			Dictionary<string, SdkSoapBase> table;
			if (version == null || !tables.TryGetValue(version, out table))
			{
				yield break;
			}
			foreach (KeyValuePair<string, SdkSoapBase> method in table)
			{
				Command cmd = TableCommand(method.Value, method.Key);
				if (cmd != null)
				{
					yield return cmd;
				}
			}
		}
	}
}
