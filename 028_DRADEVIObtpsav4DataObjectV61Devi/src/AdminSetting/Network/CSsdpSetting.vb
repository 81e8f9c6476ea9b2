' Holds the SSDP settings as two strings that XML serialization writes under the type name
' SsdpSetting. A Boolean view of the enable flag sits beside them, and the serializer skips it.
' Copy builds a new instance field by field, and Equals compares both strings ordinally, so a
' caller can snapshot the settings and later test whether anything changed. IsEnableSsdp converts
' between True/False and the stored "On"/"Off" text, so callers using either property see the same
' state.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    '''     <para>[UDS連携フレーム]TCP/IP用SSDP(簡易サービス探索プロトコル)設定</para>
    '''     <para>Version : 3.0</para>
    ''' </summary>
    <XmlTypeAttribute(TypeName:="SsdpSetting")> _
    Public Class CSsdpSetting
#Region "定数"
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "変数"
        ''' <summary>
        ''' The field starts empty rather than "Off". A fresh instance therefore reads as disabled
        ''' through IsEnableSsdp, yet it is not Equal to an instance whose IsEnableSsdp was set to
        ''' False, because that stores "Off".
        ''' </summary>
        Private myEnableSsdp As String = String.Empty
        ''' <summary>
        ''' The TTL is kept as text and is not checked as a number here, so "1" and "01" are
        ''' different values to Equals.
        ''' </summary>
        Private myMulticastTtlValue As String = "1"
#End Region


#Region "プロパティ"
        ''' <summary>
        ''' SSDP設定
        ''' </summary>
        Public Property EnableSsdp() As String
            Set(ByVal Value As String)
                myEnableSsdp = Value
            End Set
            Get
                Return myEnableSsdp
            End Get
        End Property
        ''' <summary>
        ''' [TTL1] マルチキャストTTL値
        ''' </summary>
        Public Property MulticastTtlValue() As String
            Set(ByVal Value As String)
                myMulticastTtlValue = Value
            End Set
            Get
                Return myMulticastTtlValue
            End Get
        End Property
#End Region

        Public Sub New()
        End Sub


        ''' <summary>
        '''     コピーメソッド
        ''' </summary>
        ''' <returns>コピーされた自身のクローン</returns>
        Public Function Copy() As CSsdpSetting
            Dim tmp As CSsdpSetting = New CSsdpSetting()
            With tmp
                .EnableSsdp = Me.EnableSsdp
                .MulticastTtlValue = Me.MulticastTtlValue
            End With
            Return tmp
        End Function

        ''' <summary>
        '''     同値比較メソッド
        ''' </summary>
        ''' <param name="objInfo">設定情報格納クラスオブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        Overloads Function Equals(ByVal objInfo As CSsdpSetting) As Boolean
            With objInfo
                ' objInfo and both EnableSsdp values must not be Nothing, or a
                ' NullReferenceException is raised. String.Equals is ordinal and case-sensitive,
                ' so "On" and "on" count as different.
                If Me.EnableSsdp.Equals(.EnableSsdp) = False Then Return False
                If Me.MulticastTtlValue.Equals(.MulticastTtlValue) = False Then Return False
            End With

            Return True
        End Function

#Region " I/F互換用 "

        ''' <summary>
        ''' SSDP設定
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.EnableSsdp = COMMON_ON
                Else
                    Me.EnableSsdp = COMMON_OFF
                End If
            End Set
            Get
                ' Nothing or an empty string, including the initial state, reads as disabled. Only
                ' the exact text "On" gives True, so "on" and "Off" both yield False.
                If myEnableSsdp Is Nothing OrElse myEnableSsdp.Length = 0 Then
                    Return False
                End If
                If myEnableSsdp.Equals(COMMON_ON) = True Then
                    Return True
                End If
                Return False
            End Get
        End Property
#End Region

    End Class
End Namespace
