' Carries a device serial number together with that device's function-enable state, in two forms.
' CEnableFunctionInfo holds the state as a list of function status entries, and
' CEnableFunctionInfo2 holds it as a single bit-status object; each serializes under its own XML
' type name. In both classes the constructor sets the serial to an empty string and creates the
' state object. Copy builds a new instance and deep-copies the state through its Copy method.
' Equals compares the serial first and then the state.
Namespace AdminInfo

<System.Xml.Serialization.XmlType("EnableFunctionInfo")> Public Class CEnableFunctionInfo


#Region "プライベート変数"
    Private myDeviceSerialNumber As String
    ''' <summary>
    ''' The constructor creates this list, and Copy and Equals call into it, so it must not be set
    ''' to Nothing. The attributes on the property serialize it as an unqualified XML array whose
    ''' items are FunctionStatus elements of type CFunctionStatus, so renaming them changes the XML
    ''' shape.
    ''' </summary>
    Private myFunctionStatusList As EnableFunctionInfo.CFunctionStatusList
#End Region

#Region "パブリックプロパティ"

    ''' <summary>エンジン機器のシリアル番号</summary>
    Public Property DeviceSerialNumber() As String
        Get
            Return myDeviceSerialNumber
        End Get
        Set(ByVal Value As String)
            myDeviceSerialNumber = Value
        End Set
    End Property


    ''' <summary>機能有効状態(うるふ用)</summary>
    <System.Xml.Serialization.XmlArrayItem("FunctionStatus", GetType( _
    EnableFunctionInfo.CFunctionStatus), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
    System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
        Get
            Return myFunctionStatusList
        End Get
        Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
            myFunctionStatusList = Value
        End Set
    End Property

#End Region

#Region "コンストラクター(CEnableFunctionInfo)"
    ''' <summary>コンストラクター</summary>
    Public Sub New()
        myDeviceSerialNumber = ""
        myFunctionStatusList = New EnableFunctionInfo.CFunctionStatusList()
    End Sub
#End Region


#Region "パブリックメソッド"
    'オペレータ'＝'のオーバーロードができないのでメソッドとして代用
    ''' <summary>機能有効状態(うるふ用)のコピーをします</summary>
    ''' <returns>同一のプロパティーを持つCEnableFunctionInfoオブジェクト</returns>
    ''' <remarks>メンバー変数がコピーされたCEnableFunctionInfoオブジェクトを返します</remarks>
    Public Function Copy() As CEnableFunctionInfo
        Dim objCopy As New CEnableFunctionInfo()
        With objCopy
            ' Strings are immutable, so the source and the copy can share the same string
            ' instance.
            .DeviceSerialNumber = DeviceSerialNumber
            .FunctionStatusList = FunctionStatusList.Copy
        End With
        Return objCopy
    End Function

    ''' <summary>機能有効状態(うるふ用)の比較をします</summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks>メンバー変数の比較をします</remarks>
    Public Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
        With objInfo
            ' String.Equals is ordinal and case sensitive, so serial "ab12" does not match "AB12".
            ' objInfo must not be Nothing.
            If Not DeviceSerialNumber.Equals(.DeviceSerialNumber) Then Return False
            If Not FunctionStatusList.Equals(.FunctionStatusList) Then Return False
        End With
        Return True
    End Function
#End Region

End Class


<System.Xml.Serialization.XmlType("EnableFunctionInfo2")> Public Class CEnableFunctionInfo2


#Region "プライベート変数"
    Private myDeviceSerialNumber As String
    ''' <summary>
    ''' Same rule as the list form: it is created up front because Copy and Equals use it without a
    ''' null check.
    ''' </summary>
    Private myFunctionBitStatus As EnableFunctionInfo.CFunctionBitStatus
#End Region

#Region "パブリックプロパティ"

    ''' <summary>エンジン機器のシリアル番号</summary>
    Public Property DeviceSerialNumber() As String
        Get
            Return myDeviceSerialNumber
        End Get
        Set(ByVal Value As String)
            myDeviceSerialNumber = Value
        End Set
    End Property


    ''' <summary>機能有効状態(NGB用)</summary>
    Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
        Get
            Return myFunctionBitStatus
        End Get
        Set(ByVal Value As EnableFunctionInfo.CFunctionBitStatus)
            myFunctionBitStatus = Value
        End Set
    End Property

#End Region

#Region "コンストラクター(CEnableFunctionInfo2)"
    ''' <summary>コンストラクター</summary>
    Public Sub New()
        myDeviceSerialNumber = ""
        myFunctionBitStatus = New EnableFunctionInfo.CFunctionBitStatus()
    End Sub
#End Region


#Region "パブリックメソッド"
    'オペレータ'＝'のオーバーロードができないのでメソッドとして代用
    ''' <summary>機能有効状態(NGB用)のコピーをします</summary>
    ''' <returns>同一のプロパティーを持つCEnableFunctionInfo2オブジェクト</returns>
    ''' <remarks>メンバー変数がコピーされたCEnableFunctionInfo2オブジェクトを返します</remarks>
    Public Function Copy() As CEnableFunctionInfo2
        Dim objCopy As New CEnableFunctionInfo2()
        With objCopy
            .DeviceSerialNumber = DeviceSerialNumber
            .FunctionBitStatus = FunctionBitStatus.Copy
        End With
        Return objCopy
    End Function

    ''' <summary>機能有効状態(NGB用)の比較をします</summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks>メンバー変数の比較をします</remarks>
    Public Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
        With objInfo
            ' Same ordinal, case-sensitive serial check as in CEnableFunctionInfo. It runs first,
            ' so a serial mismatch returns False without comparing the bit status.
            If Not DeviceSerialNumber.Equals(.DeviceSerialNumber) Then Return False
            If Not FunctionBitStatus.Equals(.FunctionBitStatus) Then Return False
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
