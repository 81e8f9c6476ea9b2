' Holds the SSDP on/off switch and the multicast TTL as strings serialized under the type name
' SsdpSetting, plus an XmlIgnore Boolean view of the switch.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlTypeAttribute(TypeName:="SsdpSetting")> _
    Public Class CSsdpSetting
        ''' <summary>
        ''' Starts empty rather than "Off". The Boolean view treats empty as false, so a fresh
        ''' instance reads as disabled while its serialized text stays blank until IsEnableSsdp is
        ''' set.
        ''' </summary>
        Private myEnableSsdp As String = ""
        ''' <summary>
        ''' The TTL is kept as text with default "1"; no numeric check is made here.
        ''' </summary>
        Private myMulticastTtlValue As String = "1"

        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property EnableSsdp As String
            Get
                Return myEnableSsdp
            End Get
            Set(ByVal Value As String)
                myEnableSsdp = Value
            End Set
        End Property

        Public Property MulticastTtlValue As String
            Get
                Return myMulticastTtlValue
            End Get
            Set(ByVal Value As String)
                myMulticastTtlValue = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Overloads Function Copy() As CSsdpSetting
            Dim obj As New CSsdpSetting

            obj.EnableSsdp = Me.EnableSsdp
            obj.MulticastTtlValue = Me.MulticastTtlValue

            Return obj
        End Function


        Public Overloads Function Equals(ByVal objInfo As CSsdpSetting) As Boolean
            Dim objTarget As CSsdpSetting = objInfo
            If Me.EnableSsdp.Equals(objTarget.EnableSsdp) = False Then Return False
            If Me.MulticastTtlValue.Equals(objTarget.MulticastTtlValue) = False Then Return False
            objTarget = Nothing
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Get
                ' Only the exact, case-sensitive text "On" is true: "on", "Off", "" and Nothing
                ' all read False. Assigning either Boolean normalizes the field to "On" or "Off".
                If myEnableSsdp Is Nothing OrElse myEnableSsdp.Length = 0 Then
                    Return False
                End If

                If myEnableSsdp.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnableSsdp = COMMON_ON
                Else
                    myEnableSsdp = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
