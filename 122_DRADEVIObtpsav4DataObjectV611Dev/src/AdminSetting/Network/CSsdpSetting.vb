' Holds the SSDP on/off switch and the multicast TTL as XML text, and can copy them, compare them
' and show the switch as a Boolean. The switch uses "On" and "Off" through private constants; the
' TTL is unchecked text.
Namespace AdminSetting.Network


    ''' <summary>
    ''' SSDP設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="SsdpSetting")> _
    Public Class CSsdpSetting

#Region "Constant"

        '接続制御
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' Only the text "On" is read as enabled by IsEnableSsdp; "Off" is what its setter writes
        ''' for False.
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"

#End Region

#Region "Member"

        Private myEnableSsdp As String
        Private myMulticastTtlValue As String

#End Region


#Region "Properties"

        Public Property EnableSsdp() As String
            Get
                Return myEnableSsdp
            End Get
            Set(ByVal Value As String)
                myEnableSsdp = Value
            End Set
        End Property

        Public Property MulticastTtlValue() As String
            Get
                Return myMulticastTtlValue
            End Get
            Set(ByVal Value As String)
                myMulticastTtlValue = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' SSDP starts as "", which IsEnableSsdp reads as off, and the TTL starts at "1". Equals
        ''' treats "" and "Off" as different even though both read as off.
        ''' </summary>
        Public Sub New()

            myEnableSsdp = ""
            myMulticastTtlValue = "1"

        End Sub

        ''' <summary>
        ''' オブジェクト複製
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSsdpSetting

            ' Both fields are strings, so assigning them field by field gives an object that
            ' shares no mutable state with this one.
            Dim objInfo As New CSsdpSetting

            With objInfo
                .EnableSsdp = Me.EnableSsdp
                .MulticastTtlValue = Me.MulticastTtlValue
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' オブジェクトの一致
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSsdpSetting) As Boolean

            ' objInfo and both fields on this side must be non-Nothing, otherwise this throws
            ' NullReferenceException.
            With objInfo
                If Me.EnableSsdp.Equals(.EnableSsdp) = False Then Return False
                If Me.MulticastTtlValue.Equals(.MulticastTtlValue) = False Then Return False
            End With

            Return True

        End Function

#End Region

#Region "Logic"

        ''' <summary>
        ''' SSDP ON/OFF 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Get
                ' Nothing and empty are tested first, so the Equals call below never runs on
                ' Nothing.
                If myEnableSsdp Is Nothing OrElse myEnableSsdp.Length = 0 Then Return False

                ' Ordinal, case-sensitive match: "on" or "ON" read as False.
                If myEnableSsdp.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnableSsdp = COMMON_ON
                Else
                    myEnableSsdp = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
