' Carries the SSDP enable flag and the multicast TTL as strings for XML serialization. It also
' offers a Boolean view of the flag that is kept out of the XML. IsEnableSsdp reads and writes the
' same field as EnableSsdp, so the two views always agree. Copy and Equals work only on the two
' serialized strings.
Namespace AdminSetting.Network
    ''' <summary>SSDPの情報を取得します。</summary>
    <System.Xml.Serialization.XmlType("SsdpSetting")> _
    Public Class CSsdpSetting

        '----------------------------------------
        ' メンバー変数
        '----------------------------------------

        ''' <summary>SSDP有効無効</summary>
        Private myEnableSsdp As String

        ''' <summary>TTL値</summary>
        Private myMulticastTtlValue As String


        '----------------------------------------
        ' 定数
        '----------------------------------------
        ''' <summary>コモン有効可変</summary>
        Const COMMON_ON As String = "On"
        ''' <summary>コモン無効可変</summary>
        Const COMMON_OFF As String = "Off"


        '----------------------------------------
        ' プロパティ
        '----------------------------------------
        ''' <summary>SSDP有効無効</summary>
        ''' <value>SSDP有効無効</value>
        ''' <returns>SSDP有効無効</returns>
        Public Property EnableSsdp() As String
            Get
                Return myEnableSsdp
            End Get
            Set(ByVal Value As String)
                myEnableSsdp = Value
            End Set
        End Property

        ''' <summary>TTL値</summary>
        ''' <value>TTL値</value>
        ''' <returns>TTL値</returns>
        Public Property MulticastTtlValue() As String
            Get
                Return myMulticastTtlValue
            End Get
            Set(ByVal Value As String)
                myMulticastTtlValue = Value
            End Set
        End Property


        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' The flag starts as an empty string, which IsEnableSsdp reads as False. The TTL text
            ' starts at "1".
            myEnableSsdp = String.Empty
            myMulticastTtlValue = "1"

        End Sub

        ''' <summary>コピー機能</summary>
        Public Function Copy() As CSsdpSetting

            ' Both fields are strings, so copying the references through the setters gives a fully
            ' separate object.
            Dim ReturnInfo As New CSsdpSetting

            With ReturnInfo
                .EnableSsdp = Me.EnableSsdp
                .MulticastTtlValue = Me.MulticastTtlValue
            End With

            Return ReturnInfo

        End Function

        ''' <summary>等価判定機能</summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>[True]：等価である [False]：等価でない</returns>
        Public Function Equals(ByVal objInfo As CSsdpSetting) As Boolean

            With objInfo

                ' Compares the raw text ordinally. A fresh object ("") and one whose IsEnableSsdp
                ' was set to False ("Off") are unequal, although both read as disabled. A Nothing
                ' field on this instance raises NullReferenceException.
                If Not Me.EnableSsdp.Equals(.EnableSsdp) Then Return False
                If Not Me.MulticastTtlValue.Equals(.MulticastTtlValue) Then Return False

            End With

            Return True

        End Function

        '----------------------------------------
        ' プロパティ
        '----------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Get
                ' Nothing and the empty string are both treated as disabled, so the default state
                ' reads False without any special handling.
                If myEnableSsdp Is Nothing OrElse myEnableSsdp.Length.Equals(0) Then
                    Return False
                Else
                    ' Only the exact text "On" counts as enabled. "Off", "on" or "True" all give
                    ' False.
                    If myEnableSsdp.Equals(COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes only one of the two constants, so after any set the field holds "On" or
                ' "Off", never an empty string.
                If value Then
                    myEnableSsdp = COMMON_ON
                Else
                    myEnableSsdp = COMMON_OFF
                End If
            End Set
        End Property


    End Class
End Namespace
