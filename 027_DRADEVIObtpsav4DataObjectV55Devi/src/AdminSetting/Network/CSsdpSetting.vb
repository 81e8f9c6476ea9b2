' Holds SSDP settings, an on/off switch and a multicast TTL, as text for XML serialization under
' the type name SsdpSetting. It offers a clone, an ordinal comparison and an XmlIgnore Boolean
' view of the switch. The switch starts empty rather than "Off", and the TTL starts at "1".
Namespace AdminSetting.Network
    ''' <summary>
    ''' SsdpSettingオブジェクトを表す
    ''' </summary>
    <System.Xml.Serialization.XmlType("SsdpSetting")> _
    Public Class CSsdpSetting
        ' Methode
#Region "定数"
        ''' <summary>オン</summary>
        Private Const COMMON_ON As String = "On"
        ''' <summary>オフ</summary>
        Private Const COMMON_OFF As String = "Off"
#End Region
        ' Propaty
#Region "プロパティ"
        ''' <summary>
        ''' SSDPを利用するのか(ON/OFF)
        ''' </summary>
        Public Property EnableSsdp() As String
            Get
                Return myEnableSsdp
            End Get
            Set(ByVal value As String)
                myEnableSsdp = value
            End Set
        End Property
        ''' <summary>
        ''' Holds "" from the constructor, or "On" or "Off" once IsEnableSsdp is set. Writing False
        ''' stores "Off", so a fresh instance and one set to False both read False but are unequal
        ''' under Equals.
        ''' </summary>
        Private myEnableSsdp As String

        ''' <summary>
        ''' マルチキャストのTTL値を表す
        ''' </summary>
        Public Property MulticastTtlValue() As String
            Get
                Return myMulticastTtlValue
            End Get
            Set(ByVal value As String)
                myMulticastTtlValue = value
            End Set
        End Property
        Private myMulticastTtlValue As String
#End Region

        ' Constructors
#Region "コンストラクタ"
        Public Sub New()
            'プロパティ
            myEnableSsdp = ""
            ' The TTL is text; "1" is the default and no range check is made here.
            myMulticastTtlValue = "1"
        End Sub
#End Region

        ' Functions
#Region "機能"

        ''' <summary>
        ''' メンバの値をコピーする
        ''' </summary>
        Public Function Copy() As CSsdpSetting
            '変数宣言
            Dim objValue As CSsdpSetting

            'オブジェクトのインスタンス生成
            objValue = New CSsdpSetting

            ' Strings are immutable, so direct assignment gives an independent clone.
            With objValue
                '全てのメンバの値をコピーする
                .EnableSsdp = Me.EnableSsdp
                .MulticastTtlValue = Me.MulticastTtlValue
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' パラメータオブジェクト比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        Public Function Equals(ByVal objInfo As CSsdpSetting) As Boolean

            ' objInfo must not be Nothing, and neither may this instance's fields, since .Equals
            ' is called on them. The comparison is ordinal and case-sensitive.
            With objInfo
                If Me.EnableSsdp.Equals(.EnableSsdp) = False Then
                    Return False
                End If
                If Me.MulticastTtlValue.Equals(.MulticastTtlValue) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
        ' Methods
#Region "プロパティ"
        ''' <summary>
        ''' SSDPを利用するのか(ON/OFF)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Get
                ' Nothing or "" reads as False first, so the .Equals call below never runs on
                ' Nothing. After that, only the exact, case-sensitive "On" gives True; "on" gives
                ' False.
                If String.IsNullOrEmpty(Me.myEnableSsdp) = True Then
                    Return False
                End If
                If Me.myEnableSsdp.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes the private constants so the stored text is exactly what the getter tests
                ' for.
                If value Then
                    Me.myEnableSsdp = COMMON_ON
                Else
                    Me.myEnableSsdp = COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
