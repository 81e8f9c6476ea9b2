' Pairs a device serial number with a list of per-function status entries, serialized as the XML
' type "EnableFunctionInfo". Copy duplicates the list through its own Copy, and Equals compares
' the serial number as exact text before handing the list comparison to the list's Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.EnableFunctionInfo

Imports System.Xml.Serialization

Namespace AdminInfo

	<XmlType(TypeName:="EnableFunctionInfo")> _
	Public Class CEnableFunctionInfo
        Public Property DeviceSerialNumber() As String
			Get
				Return myDeviceSerialNumber
			End Get
			Set(value As String)
				myDeviceSerialNumber = value
			End Set
        End Property
        Private myDeviceSerialNumber As String = ""


        ''' <summary>
        ''' The list is written as an unqualified array element whose items are named FunctionStatus
        ''' and typed CFunctionStatus, so the item element names do not depend on the class name.
        ''' </summary>
        <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayItem(ElementName:="FunctionStatus", Type:=GetType(CFunctionStatus), Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(value As CFunctionStatusList)
                myFunctionStatusList = value
            End Set
        End Property
        Private myFunctionStatusList As New CFunctionStatusList

        Public Function Copy() As CEnableFunctionInfo
            Dim objCopy As New CEnableFunctionInfo
            With objCopy
                .DeviceSerialNumber = DeviceSerialNumber
                .FunctionStatusList = FunctionStatusList.Copy
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison of the serial number; a null argument throws instead
        ''' of returning False.
        ''' </summary>
        Public Function Equals(objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                If (DeviceSerialNumber.Equals(.DeviceSerialNumber) = False) Then
                    Return False
                End If
                If (FunctionStatusList.Equals(.FunctionStatusList) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
