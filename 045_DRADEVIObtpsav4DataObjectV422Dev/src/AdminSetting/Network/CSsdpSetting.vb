' Holds the SSDP settings, an enable flag and a multicast TTL, as XML-serializable strings. The
' enable flag is stored as "On" or "Off" text rather than "True" or "False". IsEnableSsdp
' translates that text to and from a Boolean and is left out of the XML. Copy and Equals cover
' both string properties.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' Serialized under the XML type name SsdpSetting.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="SsdpSetting")> _
    Public Class CSsdpSetting
        ' EnableSsdp
        Private myEnableSsdp As String = ""
        ' MulticastTtlValue
        Private myMulticastTtlValue As String = "1"

#Region "Public Const"
        ' Common_On 有効(常に適用)
        Private Const COMMON_ON As String = "On"
        ' Common_Off 無効
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "<プロパティ>"

        ''' <summary>EnableSsdp</summary>
        Public Property EnableSsdp() As String
            Get
                ' Starts as an empty string, which is neither "On" nor "Off".
                Return myEnableSsdp
            End Get
            Set(ByVal value As String)
                myEnableSsdp = value
            End Set
        End Property

        ''' <summary>MulticastTtlValue</summary>
        Public Property MulticastTtlValue() As String
            Get
                ' The TTL is kept as text with a default of "1"; nothing here parses or
                ' range-checks it.
                Return myMulticastTtlValue
            End Get
            Set(ByVal value As String)
                myMulticastTtlValue = value
            End Set
        End Property

#End Region

        '*********************************************************************************
        'Method  :New
        'Function:コンストラクタ
        'Argument:なし
        'Return  :なし   
        'Comment :SsdpSetting初期化処理 ※手動入力
        '*********************************************************************************
        Public Sub New()

        End Sub
        '*********************************************************************************
        'Method  :Copy
        'Function:インスタンス内容複製
        'Argument:なし
        'Return  :CSsdpSetting   
        'Comment :インスタンスのコピー
        '*********************************************************************************
        Public Function Copy() As CSsdpSetting
            Dim myInstance As CSsdpSetting = New CSsdpSetting
            With myInstance
                .EnableSsdp = EnableSsdp
                .MulticastTtlValue = MulticastTtlValue
            End With
            Return myInstance
        End Function
        '*********************************************************************************
        'Method  :Equals
        'Function:情報比較
        'Argument:CSsdpSetting:判定情報
        'Return  :Boolean.True:同一,False:非同一
        'Comment :プロパティ同士比較を行う
        '*********************************************************************************
        Public Function Equals(ByVal objInfo As CSsdpSetting) As Boolean
            With objInfo
                ' The comparison is ordinal, so "On" and "on" differ. It also throws if this
                ' instance's EnableSsdp is Nothing or objInfo is Nothing.
                If EnableSsdp.Equals(.EnableSsdp) = False Then
                    Return False
                End If
                If MulticastTtlValue.Equals(.MulticastTtlValue) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

#Region "Public Property"
        <XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Get
                ' A new instance holds an empty string, so this reads False until the flag is set.
                If myEnableSsdp Is Nothing OrElse myEnableSsdp.Length = 0 Then
                    Return False
                End If
                ' Only the exact, case-sensitive "On" counts as enabled; "on", "True" and "Off"
                ' all give False.
                If myEnableSsdp.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Always writes "On" or "Off", so after any set the empty default is replaced and
                ' the XML carries an explicit value.
                If value = True Then
                    myEnableSsdp = COMMON_ON
                Else
                    myEnableSsdp = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
