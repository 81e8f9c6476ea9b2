' Stores NTP client settings (whether NTP is on, the server address and the port) as strings for
' XML serialization. Copy and Equals walk the three strings. The XmlIgnore IsEnable property gives
' a Boolean view over the same Enable field.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    'NTP設定用情報オブジェクト
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CNtp

        '----メンバ変数------------------------------------------------------------------
        Private myEnable As String = "False"
        ''' <summary>
        ''' The address and port start empty and stay free text; this class makes no format or range
        ''' check on them.
        ''' </summary>
        Private myServerAddress As String = ""
        Private myPortNo As String = ""

        '----定数------------------------------------------------------------------------

        '定数の追加

        '----Public---------------------------------------------------------------------
        ''' <summary>
        ''' NTP使用可否
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' NTPサーバーアドレス
        ''' </summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        '----Functions------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CNtp
            ' Copying member by member is complete here because every field is an immutable
            ' string.
            Dim ret As New CNtp
            With ret
                .Enable = Enable
                .ServerAddress = ServerAddress
                .PortNo = PortNo

            End With
            Return ret
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo">このオブジェクトと比較するオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CNtp) As Boolean
            ' Compares with ordinal, case-sensitive String.Equals in the order Enable,
            ' ServerAddress, PortNo, returning False at the first mismatch. A Nothing field on
            ' this object, or a Nothing argument, throws NullReferenceException.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If ServerAddress.Equals(.ServerAddress) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False

            End With

            Return True
        End Function

        ''' <summary>
        ''' NTPの使用可否
        ''' </summary>
        ''' <value></value>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses "True" or "False" in any case; other text in Enable throws
                ' InvalidCastException. The setter writes "True" or "False", so Enable and
                ' IsEnable stay in step.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

    End Class

End Namespace
