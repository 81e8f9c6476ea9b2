' Defines two serializable records, each pairing a device serial number string with one nested
' object: CEnableFunctionInfo holds a CFunctionStatusList and CEnableFunctionInfo2 holds a
' CFunctionBitStatus. Both follow the same pattern. Members start as an empty string and a new
' object, and Copy builds a new record with the serial assigned and the nested object copied
' through its own Copy. Equals compares the serial first and then the nested object. Their XmlType
' names keep them apart in XML as EnableFunctionInfo and EnableFunctionInfo2.
Option Strict On
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminInfo.EnableFunctionInfo

Namespace AdminInfo

    '********************************************************************************
    '機能概要：EnableFunctionのコレクション
    '備考：
    '処理：
    '修正履歴：
    ' 2011.06.02 ロリ0018対応
    ' 2014.04.01 PMC対応追加
    '********************************************************************************

    <XmlType(TypeName:="EnableFunctionInfo")>
    Public Class CEnableFunctionInfo

        ' <EnableFunctionInfo>

        Private myDeviceSerialNumber As String = ""
        ''' <summary>
        ''' Created with New, so the list is not Nothing on a new instance; Copy and Equals rely on
        ''' this.
        ''' </summary>
        Private myFunctionStatusList As New CFunctionStatusList


        ''' <summary>
        ''' 機器シリアル番号(String)
        ''' </summary>
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property

        ''' <summary>
        ''' 機能の一覧
        ''' </summary>
        <XmlArray(Form:=XmlSchemaForm.Unqualified), XmlArrayItem(Form:=XmlSchemaForm.Unqualified, Type:=GetType(CFunctionStatus), ElementName:="FunctionStatus")> _
        Public Property FunctionStatusList() As CFunctionStatusList
            Get
                ' Serialized as the attributes above direct: a wrapper element without namespace
                ' qualification, holding one unqualified FunctionStatus element per
                ' CFunctionStatus item.
                Return myFunctionStatusList
            End Get
            Set(ByVal value As CFunctionStatusList)
                myFunctionStatusList = value
            End Set
        End Property

        Public Sub New()
        End Sub


        '********************************************************************************
        '処理概要： 複製
        '引数：
        'パラメータ: 
        '戻り値：CEnableFunctionInfo  =複製したインスタンス
        '備考： 
        '********************************************************************************
        Public Function Copy() As CEnableFunctionInfo
            ' The serial string is assigned directly. The list is copied through its own Copy, so
            ' the two records do not hold the same list reference.
            Dim ret As New CEnableFunctionInfo
            With ret
                .DeviceSerialNumber = Me.DeviceSerialNumber
                .FunctionStatusList = Me.FunctionStatusList.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The serial is compared ordinally first, so records with
        ''' different serials are unequal without the list being examined.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then
                    Return False
                End If
                If Me.FunctionStatusList.Equals(.FunctionStatusList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ' </EnableFunctionInfo>

    End Class

    '********************************************************************************
    '機能概要：EnableFunctionのコレクション
    '備考：
    '処理：
    '修正履歴：
    ' 2011.06.02 ロリ0018対応
    ' 2014.04.01 PMC対応追加
    '********************************************************************************

    ''' <summary>
    ''' 機能毎の対応状況
    ''' </summary>
    <XmlType(TypeName:="EnableFunctionInfo2")>
    Public Class CEnableFunctionInfo2

        '<EnableFunctionInfo2>

        Private myDeviceSerialNumber As String = ""
        ''' <summary>
        ''' Created with New, so FunctionBitStatus is available to Copy and Equals on a new
        ''' instance.
        ''' </summary>
        Private myFunctionBitStatus As New CFunctionBitStatus

        ''' <summary>
        ''' 機器シリアル番号(String)
        ''' </summary>
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property


        ''' <summary>
        ''' 機能毎の対応状況
        ''' </summary>
        Public Property FunctionBitStatus() As CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(ByVal value As CFunctionBitStatus)
                myFunctionBitStatus = value
            End Set
        End Property

        Public Sub New()
        End Sub


        '********************************************************************************
        '処理概要： 複製
        '引数：
        'パラメータ: 
        '戻り値：CEnableFunctionInfo2  =複製したインスタンス
        '備考： 
        '********************************************************************************
        Public Function Copy() As CEnableFunctionInfo2
            ' Mirrors CEnableFunctionInfo.Copy, with the bit status object in place of the list.
            Dim ret As New CEnableFunctionInfo2
            With ret
                .DeviceSerialNumber = Me.DeviceSerialNumber
                .FunctionBitStatus = Me.FunctionBitStatus.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Same rule as the first record: the serial is compared first, then the nested bit status
        ''' through its own Equals. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            With objInfo
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then
                    Return False
                End If
                If Me.FunctionBitStatus.Equals(.FunctionBitStatus) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ' </EnableFunctionInfo2>

    End Class

End Namespace
