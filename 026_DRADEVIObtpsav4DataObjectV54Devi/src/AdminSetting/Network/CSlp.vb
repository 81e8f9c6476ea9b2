' Holds SLP settings as six text fields for XML serialization under the type name Slp, and offers
' a field-by-field clone and a field-by-field comparison. Nothing is parsed or range-checked: the
' on/off switch and the network parameters are kept exactly as given. The constructor gives every
' field a non-Nothing string, and Copy and Equals depend on that because they call String methods
' on each value. No Boolean view of the switch is provided, so callers read and write its text
' directly, and the default is "False".
Option Explicit On
Option Strict On

Namespace AdminSetting.Network
    ''' <summary>
    ''' SLPオブジェクトを表す
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Slp")> _
    Public Class CSlp

        ' Properties
#Region "プロパティ"

        ''' <summary>
        ''' SLPを表す(On/Off)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Stored as text rather than Boolean, with "False" as the default; because Equals is
        ''' case-sensitive, "false" or "Off" stored here compares unequal to that default.
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' ポート番号を表す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' Port kept as text with an empty default; nothing here checks that it is numeric or in
        ''' range.
        ''' </summary>
        Private myPortNo As String

        ''' <summary>
        ''' MTUの最大転送単位の大きさを表す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Mtu() As String
            Get
                Return myMtu
            End Get
            Set(ByVal value As String)
                myMtu = value
            End Set
        End Property
        Private myMtu As String

        ''' <summary>
        ''' TTL
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ttl() As String
            Get
                Return myTtl
            End Get
            Set(ByVal value As String)
                myTtl = value
            End Set
        End Property
        Private myTtl As String

        ''' <summary>
        ''' Broadcast
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Broadcast() As String
            Get
                Return myBroadcast
            End Get
            Set(ByVal value As String)
                myBroadcast = value
            End Set
        End Property
        Private myBroadcast As String

        ''' <summary>
        ''' Multicast
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Multicast() As String
            Get
                Return myMulticast
            End Get
            Set(ByVal value As String)
                myMulticast = value
            End Set
        End Property
        Private myMulticast As String

#End Region


        ' Constructors
#Region "コンストラクタ"

        ''' <summary>
        ''' The non-Nothing defaults matter because Equals calls .Equals on this instance's fields,
        ''' and a Nothing field would raise NullReferenceException there.
        ''' </summary>
        Public Sub New()
            'プロパティ
            myEnable = "False"
            myPortNo = ""
            myMtu = ""
            myTtl = ""
            myBroadcast = ""
            myMulticast = ""
        End Sub

#End Region


        ' Functions
#Region "機能"

        ''' <summary>
        ''' メンバの値をコピーする
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CSlp
            '変数宣言
            Dim objValue As CSlp

            'オブジェクトのインスタンス生成
            objValue = New CSlp

            ' Direct assignment gives an independent clone because .NET strings are immutable, so
            ' later assigning a property on either object does not affect the other.
            With objValue
                '全てのメンバの値をコピーする
                .Enable = Enable
                .PortNo = PortNo
                .Mtu = Mtu
                .Ttl = Ttl
                .Broadcast = Broadcast
                .Multicast = Multicast
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' パラメータオブジェクト比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSlp) As Boolean

            ' objInfo must not be Nothing. Each pair is compared with String.Equals, which is
            ' ordinal and case-sensitive, so Mtu "1500" against "1500 ", or Enable "False" against
            ' "false", returns False. The first mismatch returns at once.
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Mtu.Equals(.Mtu) = False Then
                    Return False
                End If
                If Ttl.Equals(.Ttl) = False Then
                    Return False
                End If
                If Broadcast.Equals(.Broadcast) = False Then
                    Return False
                End If
                If Multicast.Equals(.Multicast) = False Then
                    Return False
                End If
            End With

            ' Reached only when all six fields matched exactly.
            Return True
        End Function

#End Region

    End Class
End Namespace
