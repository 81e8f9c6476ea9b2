' Holds USB interface settings as three strings for XML serialization: use setting, USB version
' and timeout. The constructor starts each one as an empty string. Copy creates a new instance
' with the same values, and Equals compares the three fields in order with exact string
' comparison.
Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' DeviceSpecific.Setting.Network.USB設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.InterfaceSetting")> _
    Public Class CUSB

        '''<summary>使用設定</summary>
        Private myEnable As String
        '''<summary>USBバージョン</summary>
        Private myVersion As String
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
        '''<summary>USBバージョン</summary>
        Public Property Version() As String
            Set(ByVal Value As String)
                myVersion = Value
            End Set
            Get
                Return myVersion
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
        ''' Starting from empty strings lets Copy and Equals run on a new object; two fresh
        ''' instances compare equal.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.myVersion = ""
            Me.myTimeOut = ""
        End Sub

        ' 機能      : 値コピー
        '
        ' 返り値    : DeviceInfoオブジェクト  コピーされたオブジェクト
        '
        ' 機能説明  : このオブジェクトの値をコピーして新しいオブジェクトに設定し返します。
        '
        ' 備考      :
        Public Function Copy() As CUSB
            ' Only immutable strings are held, so copying them field by field is enough for an
            ' independent copy.
            Dim obj As New CUSB
            With obj
                .Enable = Enable
                .Version = Version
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
        Public Overloads Function Equals(ByVal objInfo As CUSB) As Boolean
            ' Case-sensitive comparison stops at the first mismatch; for example Version "2.0"
            ' against "2.00" returns False. objInfo must not be Nothing, and neither may any field
            ' on Me.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Version.Equals(.Version) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
