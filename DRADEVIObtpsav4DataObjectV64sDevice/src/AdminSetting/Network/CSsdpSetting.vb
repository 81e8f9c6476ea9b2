' Stores two SSDP settings as strings for XmlSerializer under the type name SsdpSetting: an on/off
' flag that starts empty and a multicast TTL kept as text. IsEnableSsdp is the only Boolean view,
' and unlike the raw property it is not serialized.
Imports DRADEVIO.bt.psa.v4

Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="SsdpSetting")> _
    Public Class CSsdpSetting
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' The empty default leaves the flag unset, which is distinct from "Off". Once IsEnableSsdp
        ''' is assigned, the field holds only "On" or "Off".
        ''' </summary>
        Private myEnableSsdp As String = ""
        ''' <summary>
        ''' Kept as text, so "1" is not range-checked or parsed here.
        ''' </summary>
        Private myMulticastTtlValue As String = "1"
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
        Public Function Copy() As CSsdpSetting
            Dim objInfo As New CSsdpSetting
            With objInfo
                .EnableSsdp = Me.EnableSsdp
                .MulticastTtlValue = Me.MulticastTtlValue
            End With
            Return (objInfo)
        End Function
        ''' <summary>
        ''' Compares both fields exactly. This object's EnableSsdp must not be Nothing, because
        ''' Equals is called on it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSsdpSetting) As Boolean
            With objInfo
                If Me.EnableSsdp.Equals(.EnableSsdp) = False Then Return False
                If Me.MulticastTtlValue.Equals(.MulticastTtlValue) = False Then Return False
            End With
            Return True
        End Function

#Region "Property Name (Boolean)"
        ''' <summary>
        ''' Only the exact text "On" reads as True. Nothing, an empty string, "Off" and any other
        ''' text, including "on", read as False.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsEnableSsdp() As Boolean
            Get
                If myEnableSsdp Is Nothing Then
                    Return False
                End If
                If myEnableSsdp.Length = 0 Then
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
#End Region
    End Class
End Namespace
