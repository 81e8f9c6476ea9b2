' Pairs a device serial number with a list of function status entries, serialized as the XML type
' EnableFunctionInfo. Copy and Equals handle the string directly and pass the list to
' CFunctionStatusList's own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.EnableFunctionInfo

Namespace AdminInfo
<XmlType(TypeName:="EnableFunctionInfo")> _
Public Class CEnableFunctionInfo

#Region "Member"
    Private myDeviceSerialNumber As String
    Private myFunctionStatusList As CFunctionStatusList

#End Region

    Public Sub New()
        myDeviceSerialNumber = ""
        myFunctionStatusList = New CFunctionStatusList()
    End Sub

#Region "Property"
    Public Property DeviceSerialNumber() As String
        Get
            Return myDeviceSerialNumber
        End Get
        Set(ByVal Value As String)
            myDeviceSerialNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' The list is written as a FunctionStatusList wrapper whose children are unqualified
    ''' FunctionStatus elements read back as CFunctionStatus.
    ''' </summary>
    <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified), _
    XmlArrayItem(ElementName:="FunctionStatus", Type:=GetType(CFunctionStatus), Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Property FunctionStatusList() As CFunctionStatusList
        Get
            Return myFunctionStatusList
        End Get
        Set(ByVal Value As CFunctionStatusList)
            myFunctionStatusList = Value
        End Set
    End Property

#End Region

    Public Function Copy() As CEnableFunctionInfo
        Dim obj As CEnableFunctionInfo = New CEnableFunctionInfo()
        With obj
            .DeviceSerialNumber = Me.DeviceSerialNumber
            ' The serial string is shared, which is harmless since strings are immutable, while
            ' the list is duplicated through its Copy.
            .FunctionStatusList = Me.FunctionStatusList.Copy()
        End With
        Return obj
    End Function

    Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
        ' objInfo and this object's DeviceSerialNumber must not be Nothing; String.Equals is
        ' ordinal and case-sensitive, so "ab" and "AB" differ.
        With objInfo
            If Not DeviceSerialNumber.Equals(.DeviceSerialNumber) Then
                Return False
            End If
            If Not FunctionStatusList.Equals(.FunctionStatusList) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
