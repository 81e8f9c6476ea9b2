' Pairs a device serial number string with a CFunctionBitStatus under the XML type name
' EnableFunctionInfo2. The constructor makes both non-null. Copy and Equals treat the serial
' number first and then the bit status.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.EnableFunctionInfo

Namespace AdminInfo
    <XmlType(TypeName:="EnableFunctionInfo2")>
    Public Class CEnableFunctionInfo2

#Region "variables"

        Private myDeviceSerialNumber As String

        ''' <summary>
        ''' Created in the constructor. Copy, and Equals on this instance, dereference it without a
        ''' check, so a Nothing value makes them throw.
        ''' </summary>
        Private myFunctionBitStatus As CFunctionBitStatus

#End Region

#Region " Properties "

        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property

        Public Property FunctionBitStatus() As CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(Value As CFunctionBitStatus)
                myFunctionBitStatus = Value
            End Set
        End Property
#End Region

#Region "public function"

        Public Sub New()
            MyBase.New()
            myDeviceSerialNumber = ""
            myFunctionBitStatus = New CFunctionBitStatus()
        End Sub

        ''' <summary>
        ''' Strings are immutable, so sharing the serial number reference cannot link the two
        ''' instances. The bit status comes from its own Copy.
        ''' </summary>
        Public Function Copy() As CEnableFunctionInfo2
            Dim objInfo As New CEnableFunctionInfo2()
            With objInfo
                .DeviceSerialNumber = Me.DeviceSerialNumber
                .FunctionBitStatus = Me.FunctionBitStatus.Copy()
            End With

            Return (objInfo)

        End Function

        ''' <summary>
        ''' Returns False at the first differing member, checking the serial number case-sensitively
        ''' before the bit status. A Nothing objInfo throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2 _
                                         ) As Boolean

            With objInfo
                If (Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False) Then
                    Return False
                End If

                If (Me.FunctionBitStatus.Equals(.FunctionBitStatus) = False) Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

    End Class
 
End Namespace
