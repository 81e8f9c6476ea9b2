' Declares two holders of a device's enabled-function data, both keyed by a serial number string.
' CEnableFunctionInfo keeps a CFunctionStatusList, while CEnableFunctionInfo2 keeps a single
' CFunctionBitStatus, and each has its own XML type name. Both follow the same pattern: Copy
' copies the serial string and calls the member's Copy, and Equals compares the serial number
' ordinally before calling the member's Equals.
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.EnableFunctionInfo

Namespace AdminInfo

    ''' <summary>
    ''' 有効機能情報クラス。
    ''' </summary>
    <XmlType(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property
        Private myDeviceSerialNumber As String = ""

        ''' <summary>
        ''' Written as an unqualified FunctionStatusList element whose child elements are
        ''' unqualified FunctionStatus elements. Each child is read back as
        ''' EnableFunctionInfo.CFunctionStatus.
        ''' </summary>
        <XmlArrayItem(ElementName:="FunctionStatus", _
                     Type:=GetType(EnableFunctionInfo.CFunctionStatus), _
                     Form:=XmlSchemaForm.Unqualified), _
        XmlArray(Form:=XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(ByVal value As CFunctionStatusList)
                myFunctionStatusList = value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty rather than Nothing, so a new instance can be copied and compared.
        ''' </summary>
        Private myFunctionStatusList As New CFunctionStatusList

        Public Function Copy() As CEnableFunctionInfo
            Dim objInfo As New CEnableFunctionInfo
            With objInfo
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' Copies the list through its own Copy, so the new instance does not hold this
                ' instance's list object.
                .FunctionStatusList = Me.FunctionStatusList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 等価関数。
        ''' </summary>
        ''' <param name="objInfo">比較インスタンス</param>
        ''' <returns>True:等価、False:非等価</returns>
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                ' objInfo must be non-Nothing. The serial number check runs first and is
                ' case-sensitive, so the list comparison is skipped when the serials differ.
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then
                    Return False
                End If
                If Me.FunctionStatusList.Equals(.FunctionStatusList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' 有効機能情報クラス。
    ''' </summary>
    <XmlType(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property
        Private myDeviceSerialNumber As String = ""

        ''' <summary>
        ''' Has no XML attributes, so XmlSerializer writes it as an element named FunctionBitStatus,
        ''' unlike the configured array in CEnableFunctionInfo.
        ''' </summary>
        Public Property FunctionBitStatus() As CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(ByVal value As CFunctionBitStatus)
                myFunctionBitStatus = value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance so Copy and Equals can call into it. Setting it to Nothing
        ''' makes both of them fail.
        ''' </summary>
        Private myFunctionBitStatus As New CFunctionBitStatus

        Public Function Copy() As CEnableFunctionInfo2
            Dim objInfo As New CEnableFunctionInfo2
            With objInfo
                .DeviceSerialNumber = Me.DeviceSerialNumber
                .FunctionBitStatus = Me.FunctionBitStatus.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 等価関数。
        ''' </summary>
        ''' <param name="objInfo">比較インスタンス</param>
        ''' <returns>True:等価、False:非等価</returns>
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            With objInfo
                ' Follows the same order as CEnableFunctionInfo.Equals: the serial number first,
                ' then the bit status object's own Equals.
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then
                    Return False
                End If
                If Me.FunctionBitStatus.Equals(.FunctionBitStatus) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
