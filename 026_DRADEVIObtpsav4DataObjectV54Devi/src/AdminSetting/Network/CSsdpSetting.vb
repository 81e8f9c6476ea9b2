' Holds the SSDP settings as two XML-serialized strings: an on/off switch that starts empty and a
' multicast TTL that starts at "1". IsEnableSsdp is kept out of the XML and maps the switch to a
' Boolean through the "On"/"Off" constants. Copy duplicates both strings into a new instance, and
' Equals compares them ordinally.
Namespace AdminSetting.Network
    '===============================================================================
    ''' <summary>
    ''' SSDP設定クラス
    ''' </summary>
    '''----------------------------------------------------------------------------
    ''' <vsixej>
    ''' <history>
    ''' </history>
    ''' </vsixej>
    <System.Xml.Serialization.XmlType(TypeName:="SsdpSetting")> _
    Public Class CSsdpSetting

#Region "プライベート変数"
        ''' <summary>
        ''' SSDP機能 On/Off を保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableSsdp As String = String.Empty

        ''' <summary>
        ''' ジャンプカウントを保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myMulticastTtlValue As String = "1"
#End Region

#Region "プロパティ"

        ''' <summary>
        ''' SSDP機能プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableSsdp() As String
            Get
                Return myEnableSsdp
            End Get
            Set(ByVal Value As String)
                ' Any text is accepted, including Nothing. IsEnableSsdp copes with Nothing, but
                ' Equals calls .Equals on this value, so it has to be non-Nothing there.
                myEnableSsdp = Value
            End Set
        End Property

        ''' <summary>
        ''' ジャンプカウントプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MulticastTtlValue() As String
            Get
                ' The TTL is kept as text with no numeric or range check. Its default is "1".
                Return myMulticastTtlValue
            End Get
            Set(ByVal Value As String)
                myMulticastTtlValue = Value
            End Set
        End Property
#End Region

#Region "定数"
        ''' <summary>
        ''' ON
        ''' </summary>
        ''' <remarks></remarks>
        Const COMMON_ON As String = "On"

        ''' <summary>
        ''' OFF
        ''' </summary>
        ''' <remarks></remarks>
        Const COMMON_OFF As String = "Off"
#End Region

#Region "コンストラクタ"
        '===============================================================================
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        '''----------------------------------------------------------------------------
        ''' <vsixej>
        ''' <overview></overview>
        ''' <history>
        ''' </history>
        ''' </vsixej>
        Public Sub New()

        End Sub
#End Region

#Region "メソッド"
        '―――――――――――――――――――――――――――――――――――――――――――――――
        ' List  : Copy()
        ' Input : new けし
        ' Output： 自クラス
        '-----------------------------------------------------------------------
        ' 機能  : Copyを行う
        ' <vsixej>
        ' <history>
        '  Date0：2013.3.28      Create v3.1
        ' </history>
        ' </vsixej>
        '―――――――――――――――――――――――――――――――――――――――――――――――
        Public Function Copy() As CSsdpSetting

            ' The new instance starts with an empty switch and TTL "1", and both values are then
            ' overwritten from this instance.
            Dim workDestination As CSsdpSetting = New CSsdpSetting
            With workDestination
                .EnableSsdp = EnableSsdp
                .MulticastTtlValue = MulticastTtlValue
            End With
            Return workDestination
        End Function

        '―――――――――――――――――――――――――――――――――――――――――――――――
        ' List  : Equals()
        ' Input :  objInfo：検査値--CSsdpSetting
        ' Output:  =しているかのフラグ--Boolean
        '-----------------------------------------------------------------------
        ' 機能  : =による比較
        ' <vsixej>
        ' <history>
        ' Date0：2013.3.28      Create     v3.1
        ' </history>
        ' </vsixej>
        '―――――――――――――――――――――――――――――――――――――――――――――――
        Public Overloads Function Equals(ByVal objInfo As CSsdpSetting) As Boolean

            ' objInfo must not be Nothing, because its properties are read directly.
            With objInfo
                ' This is an ordinal string check. An empty switch and "Off" both read False
                ' through IsEnableSsdp, yet they are unequal here.
                If Not EnableSsdp.Equals(.EnableSsdp) Then Return False
                If Not MulticastTtlValue.Equals(.MulticastTtlValue) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "プロパティ(変換用)"

        ''' <summary>
        ''' SSDP機能（変換用）プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Get
                ' Nothing or an empty string reads as disabled, so a freshly built instance
                ' reports False without any exception.
                If myEnableSsdp Is Nothing OrElse myEnableSsdp.Length = 0 Then
                    Return False
                Else
                    ' Only an exact, case-sensitive "On" counts as enabled. "on", "ON" or any
                    ' other text reads False.
                    If myEnableSsdp.Equals(COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always writes one of the two constants, so after any Boolean
                ' assignment the field is never empty again. For example, on a new instance the
                ' getter reads False. Setting False then stores "Off", and the instance no longer
                ' Equals an untouched new one, whose field is still empty.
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
