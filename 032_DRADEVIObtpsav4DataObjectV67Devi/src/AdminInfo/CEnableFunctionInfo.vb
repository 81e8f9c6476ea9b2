' Defines two XML-serializable holders that pair a device serial number with that device's
' function status. CEnableFunctionInfo keeps a list of function status entries, while
' CEnableFunctionInfo2 keeps a single CFunctionBitStatus object. The distinct type names
' EnableFunctionInfo and EnableFunctionInfo2 keep the two apart in XML. Both classes follow the
' same Copy and Equals pattern: the serial string is copied or compared directly, and the nested
' object goes through its own Copy or Equals.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo
	<Xml.Serialization.XmlType(TypeName:="EnableFunctionInfo")> _
	Public Class CEnableFunctionInfo

#Region "fields"
		Private myDeviceSerialNumber As String = ""
		''' <summary>
		''' Created with the instance so that Copy and Equals find a list on a new or deserialized
		''' object.
		''' </summary>
		Private myFunctionStatusList As New EnableFunctionInfo.CFunctionStatusList
#End Region

#Region "Property"
		''' <summary>
		''' device serial number
		''' </summary>
		Public Property DeviceSerialNumber() As String
			Get
				Return myDeviceSerialNumber
			End Get
			Set(ByVal Value As String)
				myDeviceSerialNumber = Value
			End Set
		End Property


		''' <summary>
		''' Function status
		''' </summary>
		<XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified), _
		XmlArrayItem(ElementName:="FunctionStatus", Form:=Xml.Schema.XmlSchemaForm.Unqualified, type:=GetType(EnableFunctionInfo.CFunctionStatus))> _
		Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
			Get
				' XmlSerializer writes this list as an unqualified wrapper element, holding one
				' unqualified FunctionStatus element for each CFunctionStatus item.
				Return myFunctionStatusList
			End Get
			Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
				myFunctionStatusList = Value
			End Set
		End Property

#End Region

#Region "New"
		Public Sub New()

		End Sub
#End Region

#Region "Methods"
		''' <summary>
		''' Create clone object.
		''' </summary>
		Public Function Copy() As CEnableFunctionInfo

			Dim outputObj As New CEnableFunctionInfo

			With outputObj

				.DeviceSerialNumber = Me.DeviceSerialNumber
				' The list is cloned through its own Copy method; the serial number is a string
				' and is assigned as is.
				.FunctionStatusList = Me.FunctionStatusList.Copy()

			End With

			Return outputObj

		End Function

		''' <summary>
		''' Compare
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean

			' objInfo must not be Nothing. The serial number is compared ordinally and
			' case-sensitively, before the list is compared.
			With objInfo

				If Not Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) Then
					Return False
				End If
				If Not Me.FunctionStatusList.Equals(.FunctionStatusList) Then
					Return False
				End If

			End With

			Return True

		End Function
#End Region

	End Class

	<XmlType(TypeName:="EnableFunctionInfo2")> _
	Public Class CEnableFunctionInfo2

#Region "fields"
		Private myDeviceSerialNumber As String = ""
		''' <summary>
		''' Holds one bit status object instead of a list. It is created with the instance for Copy
		''' and Equals to use.
		''' </summary>
		Private myFunctionBitStatus As New EnableFunctionInfo.CFunctionBitStatus
#End Region

#Region "Property"
		''' <summary>
		''' device serial number
		''' </summary>
		Public Property DeviceSerialNumber() As String
			Get
				Return myDeviceSerialNumber
			End Get
			Set(ByVal Value As String)
				myDeviceSerialNumber = Value
			End Set
		End Property

		''' <summary>
		''' Function status
		''' </summary>
		Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
			Get
				Return myFunctionBitStatus
			End Get
			Set(ByVal Value As EnableFunctionInfo.CFunctionBitStatus)
				myFunctionBitStatus = Value
			End Set
		End Property

#End Region

#Region "New"
		Public Sub New()

		End Sub
#End Region

#Region "Methods"
		''' <summary>
		''' Create clone object.
		''' </summary>
		Public Function Copy() As CEnableFunctionInfo2

			Dim outputObj As New CEnableFunctionInfo2

			With outputObj
				.DeviceSerialNumber = Me.DeviceSerialNumber
				.FunctionBitStatus = Me.FunctionBitStatus.Copy()
			End With

			Return outputObj

		End Function

		''' <summary>
		''' Compare
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean

			' objInfo must not be Nothing. A differing serial number returns False before the bit
			' status is compared.
			With objInfo

				If Not Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) Then
					Return False
				End If
				If Not Me.FunctionBitStatus.Equals(.FunctionBitStatus) Then
					Return False
				End If

			End With

			Return True

		End Function
#End Region

	End Class

End Namespace
