' Pairs a device serial number with its function bit status as an XML-serializable object, with
' Copy and a field-by-field Equals. The constructor sets an empty serial and a new bit-status
' object, so Copy and Equals can call into both without null checks unless a caller assigns
' Nothing.
Imports System.Xml.Serialization

Namespace AdminInfo

  <XmlType(TypeName:="EnableFunctionInfo2")> _
  Public Class CEnableFunctionInfo2
#Region "Constant"

#End Region

#Region "Variable"
    Private myDeviceSerialNumber As String
    Private myFunctionBitStatus As EnableFunctionInfo.CFunctionBitStatus
#End Region

#Region "Property"
    Public Property DeviceSerialNumber() As String
      Get
        Return Me.myDeviceSerialNumber
      End Get
      Set(ByVal Value As String)
        Me.myDeviceSerialNumber = Value
      End Set
    End Property
    Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
      Get
        Return Me.myFunctionBitStatus
      End Get
      Set(ByVal Value As EnableFunctionInfo.CFunctionBitStatus)
        Me.myFunctionBitStatus = Value
      End Set
    End Property
#End Region

#Region "Constructor / Destructer"
    Public Sub New()
      Me.myDeviceSerialNumber = ""
      Me.myFunctionBitStatus = New EnableFunctionInfo.CFunctionBitStatus
    End Sub
#End Region
    Public Function Copy() As CEnableFunctionInfo2
      Dim objInfo As New CEnableFunctionInfo2
      With objInfo
        .DeviceSerialNumber = Me.DeviceSerialNumber
        ' Calls the bit status's own Copy rather than assigning the reference, so the clone does
        ' not share that object with the source.
        .FunctionBitStatus = Me.FunctionBitStatus.Copy
      End With
      Return objInfo
    End Function
    Public Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
      With objInfo
        ' The string comparison is ordinal and case-sensitive, and objInfo must not be Nothing
        ' because the With block reads its members directly.
        If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then Return False
        If Me.FunctionBitStatus.Equals(.FunctionBitStatus) = False Then Return False
      End With
      Return True
    End Function
  End Class
End Namespace
