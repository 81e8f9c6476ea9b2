' Defines two holders for a device's enabled-function data, each pairing a device serial number
' with function state. CEnableFunctionInfo keeps the state as a list of CFunctionStatus entries,
' serialized as an array of unqualified FunctionStatus elements. CEnableFunctionInfo2 keeps it as
' a single CFunctionBitStatus object. In both classes the fields get their values at declaration
' and the constructors add nothing. Copy builds a new instance from the serial string and the
' state's own Copy, and Equals compares the serial number and then the state.
Imports System.Xml.Serialization
Namespace AdminInfo

    ''' <summary>
    ''' EnableFunctionInfoクラス
    ''' </summary>
    <XmlType(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo

        '----------------------------------------------------------------
        ' 設定項目
        '----------------------------------------------------------------
        ''' <summary>デバイスシリアル番号</summary>
        Private myDeviceSerialNumber As String = ""
        ''' <summary>有効機能情報リスト</summary>
        Private myFunctionStatusList As EnableFunctionInfo.CFunctionStatusList = New EnableFunctionInfo.CFunctionStatusList

        '****************************************************************
        '
        ' プロパティ定義
        '
        '****************************************************************
        '============================================================
        ' DeviceSerialNumberプロパティ
        '============================================================
        Public Property DeviceSerialNumber() As String
            Get
                ' Starts as "" from its initializer, so Equals can call String.Equals on it for a
                ' new instance.
                Return myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property
        '============================================================
        ' FunctionStatusListプロパティ
        '============================================================
        <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified), _
        XmlArrayItem(ElementName:="FunctionStatus", Type:=GetType(EnableFunctionInfo.CFunctionStatus), Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Get
                ' The attributes on this property write the list as a wrapper element whose
                ' children are FunctionStatus elements of type CFunctionStatus, all in unqualified
                ' form.
                Return myFunctionStatusList
            End Get
            Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
                ' Copy and Equals call into the list without a Nothing check, so it must stay
                ' non-Nothing.
                myFunctionStatusList = Value
            End Set
        End Property

        '****************************************************************
        '
        ' メソッド定義
        '
        '****************************************************************
        '============================================================
        ' コンストラクタ
        '============================================================
        Public Sub New()
            ' 処理なし
        End Sub


        '============================================================
        ' コピー
        '============================================================
        Public Function Copy() As CEnableFunctionInfo
            ' The empty list that the new instance got from its initializer is replaced by
            ' FunctionStatusList.Copy, so the copy does not take this instance's list reference.
            Dim objInfo As New CEnableFunctionInfo
            With objInfo
                .DeviceSerialNumber = DeviceSerialNumber
                .FunctionStatusList = FunctionStatusList.Copy
            End With
            Return objInfo
        End Function

        '============================================================
        ' 比較
        '============================================================
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            With objInfo
                ' The serial numbers are compared first, ordinally and case-sensitively; if they
                ' match, equality rests on CFunctionStatusList.Equals. objInfo must not be
                ' Nothing.
                If Not DeviceSerialNumber.Equals(.DeviceSerialNumber) Then Return False
                If Not FunctionStatusList.Equals(.FunctionStatusList) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' EnableFunctionInfo2クラス
    ''' (CFunctionBitStatus使用用クラス)
    ''' </summary>
    <XmlType(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2

        '----------------------------------------------------------------
        ' 設定項目
        '----------------------------------------------------------------
        ''' <summary>デバイスシリアル番号</summary>
        Private myDeviceSerialNumber As String = ""
        ''' <summary>有効機能情報</summary>
        Private myFunctionBitStatus As EnableFunctionInfo.CFunctionBitStatus = New EnableFunctionInfo.CFunctionBitStatus

        '****************************************************************
        '
        ' プロパティ定義
        '
        '****************************************************************
        '============================================================
        ' DeviceSerialNumberプロパティ
        '============================================================
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property
        '============================================================
        ' FunctionBitStatusプロパティ
        '============================================================
        Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
            Get
                ' Created by the field initializer, so every new instance starts with its own
                ' CFunctionBitStatus rather than Nothing.
                Return myFunctionBitStatus
            End Get
            Set(ByVal Value As EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = Value
            End Set
        End Property

        '****************************************************************
        '
        ' メソッド定義
        '
        '****************************************************************
        '============================================================
        ' コンストラクタ
        '============================================================
        Public Sub New()
            ' 処理なし
        End Sub


        '============================================================
        ' コピー
        '============================================================
        Public Function Copy() As CEnableFunctionInfo2
            Dim objInfo As New CEnableFunctionInfo2
            With objInfo
                ' DeviceSerialNumber() with empty parentheses reads the same property as
                ' DeviceSerialNumber without them.
                .DeviceSerialNumber = DeviceSerialNumber()
                ' Takes the bit-status object's own Copy rather than sharing the reference.
                .FunctionBitStatus = FunctionBitStatus.Copy
            End With
            Return objInfo
        End Function

        '============================================================
        ' 比較
        '============================================================
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            With objInfo
                ' Uses the same order as CEnableFunctionInfo: the serial number, then the state
                ' object's Equals. objInfo must not be Nothing.
                If Not DeviceSerialNumber.Equals(.DeviceSerialNumber) Then Return False
                If Not FunctionBitStatus.Equals(.FunctionBitStatus) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
