' Pairs a device serial number with a single function bit status object, serialized as the XML
' type "EnableFunctionInfo2". Copy duplicates the nested object through its own Copy. Equals
' compares the serial number as exact text and then uses the nested object's Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.EnableFunctionInfo

Imports System.Xml.Serialization

Namespace AdminInfo

	<XmlType(TypeName:="EnableFunctionInfo2")> _
	Public Class CEnableFunctionInfo2
        Public Property DeviceSerialNumber() As String
			Get
				Return myDeviceSerialNumber
			End Get
			Set(value As String)
				myDeviceSerialNumber = value
			End Set
        End Property
        Private myDeviceSerialNumber As String = ""


        Public Property FunctionBitStatus() As CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(value As CFunctionBitStatus)
                myFunctionBitStatus = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as a new instance so that Copy and Equals can call into it; assigning Nothing
        ''' makes both throw.
        ''' </summary>
        Private myFunctionBitStatus As New CFunctionBitStatus

        Public Function Copy() As CEnableFunctionInfo2
            Dim objCopy As New CEnableFunctionInfo2
            With objCopy
                .DeviceSerialNumber = DeviceSerialNumber
                .FunctionBitStatus = FunctionBitStatus.Copy
            End With
            Return objCopy
        End Function

        Public Function Equals(objInfo As CEnableFunctionInfo2) As Boolean
            With objInfo
                If (DeviceSerialNumber.Equals(.DeviceSerialNumber) = False) Then
                    Return False
                End If
                If (FunctionBitStatus.Equals(.FunctionBitStatus) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
