' Holds an SSDP setting as two XML-serialized strings: an enable flag and a multicast TTL value.
' Callers can read and write the flag as a Boolean through IsEnableSsdp, which stores the text
' "On" or "Off". Copy builds a fresh instance and assigns both strings. Equals compares the two
' strings exactly, so instances match only when both are identical.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="SsdpSetting")> _
    Public Class CSsdpSetting
        Private myEnableSsdp As String
        Private myMulticastTtlValue As String

        '共通定数にしたいが、場所がない・・・
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property EnableSsdp() As String
            Get
                Return Me.myEnableSsdp
            End Get

            Set(ByVal Value As String)
                Me.myEnableSsdp = Value
            End Set
        End Property

        Public Property MulticastTtlValue() As String
            Get
                Return Me.myMulticastTtlValue
            End Get

            Set(ByVal Value As String)
                Me.myMulticastTtlValue = Value
            End Set
        End Property

        Public Sub New()
            ' Empty means not yet set. IsEnableSsdp reads it as False, yet Equals still treats it
            ' as different from "Off".
            Me.myEnableSsdp = ""
            Me.myMulticastTtlValue = "1"
        End Sub

        Public Function Copy() As CSsdpSetting
            Dim objCopy As New CSsdpSetting
            With objCopy
                .EnableSsdp = Me.EnableSsdp
                .MulticastTtlValue = Me.MulticastTtlValue
            End With

            Return objCopy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CSsdpSetting) As Boolean
            With objInfo
                If Not Me.EnableSsdp.Equals(.EnableSsdp) Then Return False
                If Not Me.MulticastTtlValue.Equals(.MulticastTtlValue) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only EnableSsdp carries the flag
        ''' when serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Get

                If myEnableSsdp Is Nothing OrElse myEnableSsdp.Length = 0 Then Return False

                ' Only the exact, case-sensitive text "On" counts as enabled. "on", "Off" or any
                ' other text gives False.
                If myEnableSsdp.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnableSsdp = COMMON_ON
                Else
                    myEnableSsdp = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
