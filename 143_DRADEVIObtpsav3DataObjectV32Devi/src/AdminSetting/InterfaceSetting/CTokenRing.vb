' Holds token-ring interface settings as six strings: use setting, type, MAC address, speed
' setting, a second speed value and timeout. The constructor starts every field as an empty
' string. Copy creates a new instance and assigns all six values. Equals compares the same six
' fields in declaration order and returns False on the first difference, so the result depends
' only on exact string equality, not on what the values mean.
Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' DeviceSpecific.Setting.Network.Token Ring設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.InterfaceSetting")> _
    Public Class CTokenRing
        '''<summary>使用設定</summary>
        Private myEnable As String
        '''<summary>Token Ringタイプ</summary>
        Private myType As String
        '''<summary>MACアドレス</summary>
        Private myMacAddress As String
        '''<summary>Token Ring速度設定</summary>
        Private mySpeedConfig As String
        '''<summary>Token Ring速度設定二</summary>
        Private myCurrentSpeed As String
        '''<summary>タイムアウト</summary>
        Private myTimeOut As String

        '''<summary>使用設定</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        '''<summary>Token Ringタイプ</summary>
        Public Property Type() As String
            Set(ByVal Value As String)
                myType = Value
            End Set
            Get
                Return myType
            End Get
        End Property
        '''<summary>MACアドレス</summary>
        Public Property MacAddress() As String
            Set(ByVal Value As String)
                ' The MAC address is kept as the raw string with no format check. Because Equals
                ' compares it exactly, two spellings of the same address that differ in letter
                ' case or separators count as different.
                myMacAddress = Value
            End Set
            Get
                Return myMacAddress
            End Get
        End Property
        '''<summary>Token Ring速度設定</summary>
        Public Property SpeedConfig() As String
            Set(ByVal Value As String)
                mySpeedConfig = Value
            End Set
            Get
                Return mySpeedConfig
            End Get
        End Property
        '''<summary>Token Ring速度設定二</summary>
        Public Property CurrentSpeed() As String
            Set(ByVal Value As String)
                myCurrentSpeed = Value
            End Set
            Get
                Return myCurrentSpeed
            End Get
        End Property
        '''<summary>タイムアウト</summary>
        Public Property TimeOut() As String
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
            Get
                Return myTimeOut
            End Get
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing keep Copy and Equals working on an object whose
        ''' properties were never set; for example, two new instances compare equal.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.myType = ""
            Me.myMacAddress = ""
            Me.mySpeedConfig = ""
            Me.myCurrentSpeed = ""
            Me.myTimeOut = ""
        End Sub

        ' 機能      : 値コピー
        '
        ' 返り値    : DeviceInfoオブジェクト  コピーされたオブジェクト
        '
        ' 機能説明  : このオブジェクトの値をコピーして新しいオブジェクトに設定し返します。
        '
        ' 備考      :
        Public Function Copy() As CTokenRing
            ' Strings are immutable, so this field-by-field assignment gives the copy values that
            ' cannot change through the original.
            Dim obj As New CTokenRing
            With obj
                .Enable = Enable
                .Type = Type
                .MacAddress = MacAddress
                .SpeedConfig = SpeedConfig
                .CurrentSpeed = CurrentSpeed
                .TimeOut = TimeOut
            End With
            Return obj
        End Function

        ' 機能      : 等価比較
        '
        ' 返り値    : True=等しい,False=等しくない
        '
        ' 機能説明  : このオブジェクトの値と指定されたオブジェクトの値を等価比較します。
        '
        ' 備考      :
        Public Overloads Function Equals(ByVal objInfo As CTokenRing) As Boolean
            ' Uses ordinal, case-sensitive String.Equals on each field, so Type "A" against "a"
            ' returns False at the second check without reading the rest. objInfo must be
            ' non-Nothing, and so must this object's fields, because each comparison is called on
            ' Me's value.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.MacAddress.Equals(.MacAddress) = False Then Return False
                If Me.SpeedConfig.Equals(.SpeedConfig) = False Then Return False
                If Me.CurrentSpeed.Equals(.CurrentSpeed) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
