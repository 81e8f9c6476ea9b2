' Pairs a device serial number with a list of function statuses, serialized under the type name
' EnableFunctionInfo. Copy copies the serial text and takes the list's own Copy. Equals compares
' the serial first, then the list, and stops at the first difference.
Option Explicit On
Option Strict On

Namespace AdminInfo
	<System.Xml.Serialization.XmlType("EnableFunctionInfo")> _
	Public Class CEnableFunctionInfo

		Private myDeviceSerialNumber As String = "" 'デバイスシリアルNo
		Private myFunctionStatusList As New DataObjectV401.Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList 'Function情報リスト

#Region " プロパティ "
		Public Property DeviceSerialNumber() As String
			Get
				Return myDeviceSerialNumber
			End Get
			Set(ByVal Value As String)
				myDeviceSerialNumber = Value
			End Set
		End Property	

		''' <summary>
		''' The list is written as an unqualified wrapper element. Each entry inside it is an
		''' unqualified element named FunctionStatus that holds a CFunctionStatus.
		''' </summary>
		<System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
		   System.Xml.Serialization.XmlArrayItem("FunctionStatus", GetType(DataObjectV401.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus), _
		   Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property FunctionStatusList() As DataObjectV401.Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList
			Get
				Return myFunctionStatusList
			End Get
			Set(ByVal Value As DataObjectV401.Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList)
				myFunctionStatusList = Value
			End Set
		End Property
#End Region

		Public Sub New()
		End Sub

		Public Function Copy() As CEnableFunctionInfo
			Dim objInfo As CEnableFunctionInfo
			Dim retObj As New CEnableFunctionInfo

			With retObj
				.DeviceSerialNumber = Me.DeviceSerialNumber
				.FunctionStatusList = Me.FunctionStatusList.Copy
			End With

			objInfo = retObj
			retObj = Nothing

			Return objInfo
		End Function

		Public Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
			Dim retObj As CEnableFunctionInfo = objInfo

			' Serial numbers are compared ordinally and case-sensitively. A Nothing argument
			' raises NullReferenceException here.
			If Not Me.DeviceSerialNumber.Equals(retObj.DeviceSerialNumber) Then
				Return False
			End If
			If Not Me.FunctionStatusList.Equals(retObj.FunctionStatusList) Then
				Return False
			End If

			retObj = Nothing
			Return True
		End Function

	End Class
End Namespace
