' Holds a device serial number together with a function-bit status object, and copies or compares
' the pair as one unit. XmlType sets the XML type name to EnableFunctionInfo2. The serializer
' builds instances through the parameterless constructor and fills the two public read/write
' properties.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo

Namespace AdminInfo
    'EnableFunctionInfo2
    <XmlType(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2
        ' Member Variables
        Private myDeviceSerialNumber As String
        Private myFunctionBitStatus As EnableFunctionInfo.CFunctionBitStatus

        ' Properties
        ' Property
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property

        Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(ByVal value As EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = value
            End Set
        End Property

        ''' <summary>
        ''' Starts with an empty serial and a fresh status object, so Copy and Equals can call
        ''' members on both fields. After XML deserialization, elements missing from the input keep
        ''' these defaults.
        ''' </summary>
        Public Sub New()
            myDeviceSerialNumber = ""
            myFunctionBitStatus = New EnableFunctionInfo.CFunctionBitStatus()
        End Sub

        Public Function Copy() As CEnableFunctionInfo2
            Dim _obj As CEnableFunctionInfo2 = New CEnableFunctionInfo2
            With Me
                _obj.DeviceSerialNumber = .DeviceSerialNumber
                _obj.FunctionBitStatus = .FunctionBitStatus.Copy
            End With

            Return _obj
        End Function

        ''' <summary>
        ''' Checks the serial with ordinal, case-sensitive String.Equals, then defers to the status
        ''' object's own Equals. A Nothing argument raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            With objInfo
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then Return False
                If Me.FunctionBitStatus.Equals(.FunctionBitStatus) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
