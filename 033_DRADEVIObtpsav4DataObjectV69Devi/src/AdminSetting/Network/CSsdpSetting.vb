' Holds the SSDP settings for XML serialization: whether SSDP is used, stored as text, and the
' multicast TTL, also kept as text and starting at "1". IsEnableSsdp is excluded from XML and maps
' the enable text to a Boolean. Copy and Equals cover both stored fields.
Namespace AdminSetting.Network

    ''' <summary>
    ''' SSDP各種設定
    ''' </summary>
    ''' <remarks>対象／OFFICE_PS_AP_FC_158新Ncデータ構造の規定_フェーズ1_1.0  付録8._SSDP設定のリクエスト</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="SsdpSetting")> _
    Public Class CSsdpSetting

#Region " # Constant # "
        '//共通定数
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' The Boolean setter writes only these two values; the field starts as an empty string,
        ''' which is neither.
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region " # Variable # "
        'SSDPの使用
        Private myEnableSsdp As String = "" '無効
        'マルチキャストのTTL値
        Private myMulticastTtlValue As String = "1"
#End Region

#Region " # Constructor # "

        Public Sub New()
        End Sub

#End Region

#Region " # Public Function # "

        Public Function Copy() As CSsdpSetting
            Dim cResult As New CSsdpSetting
            With cResult
                .EnableSsdp = Me.EnableSsdp
                .MulticastTtlValue = Me.MulticastTtlValue
            End With
            Return cResult
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Checks are ordinal and called on this instance's values, so
        ''' a Nothing EnableSsdp here throws even though IsEnableSsdp tolerates it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSsdpSetting) As Boolean

            With objInfo
                If Not Me.EnableSsdp.Equals(.EnableSsdp) Then Return False
                If Not Me.MulticastTtlValue.Equals(.MulticastTtlValue) Then Return False
            End With
            Return True
        End Function

#End Region

#Region " # Properties # "
        'SSDP使用
        Public Property EnableSsdp() As String
            Get
                Return myEnableSsdp
            End Get
            Set(ByVal Value As String)
                myEnableSsdp = Value
            End Set
        End Property
        'マルチキャストのTTL値
        Public Property MulticastTtlValue() As String
            Get
                Return myMulticastTtlValue
            End Get
            Set(ByVal Value As String)
                myMulticastTtlValue = Value
            End Set
        End Property
        ''' <summary>
        ''' SSDP使用
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Get
                ' Only exactly "On" reads True, unlike the S/MIME class where only "Off" reads
                ' False. Example: the initial "" reads False, and so do "on" and "Off".
                If myEnableSsdp Is Nothing OrElse myEnableSsdp.Length = 0 Then
                    Return False
                End If
                If myEnableSsdp.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnableSsdp = COMMON_ON
                Else
                    myEnableSsdp = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
