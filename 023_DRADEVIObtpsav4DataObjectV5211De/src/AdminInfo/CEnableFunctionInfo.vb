' Pairs a device serial number with a list of function statuses and sets their XML form. The type
' is named EnableFunctionInfo, and the list is written as an array whose items are FunctionStatus
' elements of type CFunctionStatus, with neither qualified by a namespace. Copy and Equals handle
' the serial number directly and pass the list to its own Copy and Equals.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminInfo.EnableFunctionInfo
Namespace AdminInfo
<System.Xml.Serialization.XmlType(TypeName:="EnableFunctionInfo")> _
Public Class CEnableFunctionInfo

#Region "メンバー定義"
#End Region

#Region "プロパティ定義"
    Private myDeviceSerialNumber As String = ""
    Public Property DeviceSerialNumber() As String
        Get
            Return myDeviceSerialNumber
        End Get
        Set(ByVal Value As String)
            myDeviceSerialNumber = Value
        End Set
    End Property

    Private myFunctionStatusList As New EnableFunctionInfo.CFunctionStatusList
    ''' <summary>
    ''' Each list entry is serialized as an unqualified FunctionStatus element inside the
    ''' unqualified array element.
    ''' </summary>
    <XmlArrayItem(ElementName:="FunctionStatus", Type:=GetType(CFunctionStatus), Form:=XmlSchemaForm.Unqualified)> _
    <XmlArray(Form:=XmlSchemaForm.Unqualified)> _
    Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
        Get
            Return myFunctionStatusList
        End Get
        Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
            myFunctionStatusList = Value
        End Set
    End Property
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor. The field initializers have already
    ''' set both members by the time it runs.
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "メソッド定義"
    Public Function Copy() As CEnableFunctionInfo
        Dim obj As CEnableFunctionInfo
        obj = New CEnableFunctionInfo()
        With obj
            .DeviceSerialNumber = Me.DeviceSerialNumber
            .FunctionStatusList = Me.FunctionStatusList.Copy()
        End With
        Return obj
    End Function
    Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
        Dim target As CEnableFunctionInfo = CType(objInfo, CEnableFunctionInfo)
        ' The serial number is compared with ordinal String.Equals before the list, so a serial
        ' mismatch returns False without looking at the lists.
        If (Me.DeviceSerialNumber.Equals(target.DeviceSerialNumber) = False) Then Return False
        If (Me.FunctionStatusList.Equals(target.FunctionStatusList) = False) Then Return False
        Return True
    End Function

#End Region

End Class
End Namespace
