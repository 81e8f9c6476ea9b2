' Pairs a device serial number with a list of function status entries for XML serialization under
' the type name EnableFunctionInfo. The list is written as a wrapper element holding one
' FunctionStatus element per CFunctionStatus item, both without a namespace qualifier. The
' constructor starts with an empty serial number and an empty list. Copy duplicates the list
' through its own Copy, and the typed Equals compares the serial number, then the list.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo.EnableFunctionInfo

Namespace AdminInfo
    ''' <summary>
    ''' Enable Function Info
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo

#Region "Variable declaration"
        ''' <summary>
        ''' Device Serial No
        ''' </summary>
        Private myDeviceSerialNumber As String

        ''' <summary>
        ''' Function status list
        ''' </summary>
        Private myFunctionStatusList As CFunctionStatusList
#End Region

#Region "public property"
        ''' <summary>
        ''' property DeviceSerialNumber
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
        ''' property FunctionStatusList
        ''' </summary>
        <XmlArray(Form:=XmlSchemaForm.Unqualified), _
           XmlArrayItem(ElementName:="FunctionStatus", _
                        Type:=GetType(CFunctionStatus), _
                        Form:=XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(ByVal Value As CFunctionStatusList)
                myFunctionStatusList = Value
            End Set
        End Property

#End Region

#Region "constructor"
        ''' <summary>
        ''' 初期化
        ''' </summary>
        Sub New()
            ' Starting with "" and a new list keeps Copy and Equals from hitting Nothing until a
            ' setter stores it.
            myDeviceSerialNumber = ""
            myFunctionStatusList = New CFunctionStatusList
        End Sub
#End Region

#Region "public function"
        ''' <summary>
        ''' copy
        ''' </summary>
        Public Function Copy() As CEnableFunctionInfo

            Dim objInfo As CEnableFunctionInfo = Nothing
            objInfo = New CEnableFunctionInfo
            With objInfo
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' The serial number string can be shared because strings are immutable, while the
                ' list is copied through its own Copy.
                .FunctionStatusList = Me.FunctionStatusList.Copy
            End With
            Copy = objInfo
        End Function

        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean

            With objInfo
                ' The comparison is ordinal and case-sensitive. A Nothing argument raises
                ' NullReferenceException, and a mismatch here skips the list check.
                If Not Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) Then Return False
                If Not Me.FunctionStatusList.Equals(.FunctionStatusList) Then Return False
            End With

            Return True
        End Function
#End Region
    End Class


End Namespace
