using System;
using System.Xml.Serialization;

namespace DRADEVIO.OpenApiSDKv3.Outer.Struct
{
	// The WSDL cache, the parameter names of the tables, the device's constraints and its certificate.

	/// <summary>Get_WsdlInf input: the WSDL of APIName is kept in WsdlFolderPath</summary>
	public struct cGetWsdlInfIPData
	{
		public string APIName;
		public string WsdlFolderPath;
		public string WSDLSource;
		public int WSDLSourceType;
	}

	/// <summary>Get_WsdlInf output: the file the WSDL was saved to</summary>
	public struct cGetWsdlInfOPData
	{
		public string WsdlFilePath;
	}

	/// <summary>which way Convert_WSDL_Parameters converts</summary>
	public enum eConvertWSDLType
	{
		/// <summary>an SDK field path to its element path</summary>
		Name,
		/// <summary>an element path of APIName to its SDK field path</summary>
		Value,
		SDK2WSDL = Name,
		WSDL2SDK = Value,
		SDK_PARAMETER = Name,
		WSDL_PARAMETER = Value
	}

	/// <summary>Convert_WSDL_Parameters input</summary>
	public struct cConvertWSDLParaIPData
	{
		public eConvertWSDLType ConvertType;
		public string APIName;
		public string SDKParaName;
		public string WSDLParaName;
	}

	/// <summary>Convert_WSDL_Parameters output</summary>
	public struct cConvertWSDLParaOPData
	{
		public string SDKParaName;
		public string WSDLParaName;
	}

	/// <summary>where Get_ConstraintsInf reads the constraints</summary>
	public enum eConstraintDataSourceType
	{
		[XmlEnum("Device")]
		Device,
		DEVICE_SOURCE = Device
	}

	/// <summary>Get_ConstraintsInf input</summary>
	public struct cGetConstraintsInfIPData
	{
		public eConstraintDataSourceType ConstraintDataSourceType;
		public string TriggerKey;
	}

	/// <summary>Get_ConstraintsInf output, as the data object's CConstraintsDataInf</summary>
	public struct cGetConstraintsInfOPData
	{
		public cXmlVersion XmlVersion;
		public cConstraintsInf[] ConstraintsList;
	}

	public struct cXmlVersion
	{
		public int Major;
		public int Minor;
	}

	/// <summary>as the data object's CConstraintsInf</summary>
	public struct cConstraintsInf
	{
		public cTriggerInf TriggerInf;
		public string Type;
		public cTargetInf[] TargetList;
	}

	/// <summary>as the data object's CTriggerInf</summary>
	public struct cTriggerInf
	{
		public string Type;
		public string ValueStr;
		public cValueInf[] ValueList;
		public cValueMinMax ValueMinMax;
		public long ValueInt;
	}

	/// <summary>as the data object's CTargetInf</summary>
	public struct cTargetInf
	{
		public string TargetKey;
		public string Type;
		public string ValueStr;
		public cValueInf[] ValueList;
		public cValueMinMax ValueMinMax;
		public long ValueInt;
		public string Recover;
	}

	public struct cValueInf
	{
		public cTargetValue TargetValue;
	}

	public struct cTargetValue
	{
		public string Value;
	}

	public struct cValueMinMax
	{
		public long Min;
		public long Max;
	}

	/// <summary>Get_AppSSLCertificate input: the file the device's certificate is saved to</summary>
	public struct cGetAppSSLCertificateIPData
	{
		public string FileName;
	}
}
