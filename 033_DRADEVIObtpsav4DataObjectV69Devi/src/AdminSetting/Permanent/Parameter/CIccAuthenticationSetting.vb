' Keeps eight per-card-type authentication entries as plain strings with no validation, plus a
' field-by-field Copy and Equals. Every field starts as an empty string, so a new instance has all
' entries present; an entry becomes absent only when a caller assigns Nothing to it. Copy and
' Equals both carry Nothing through as a distinct value, so a dropped entry stays dropped in a
' copy and never equals an empty one.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' IC card authentication setting (CAuthDeviceSetting.IccAuthenticatonSetting): one entry a
    ''' card type, which SdkLibV69 drops (sets to Nothing) for the card types the device does not
    ''' enable before it sends the setting. No version holds the entries' contents, so each is
    ''' kept as its text; a dropped entry is left out of the XML.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CIccAuthenticationSetting

        ''' <summary>
        ''' Starting at "" rather than Nothing means a fresh instance serializes all eight entries
        ''' as empty elements; only an explicit Nothing removes one, which is how a disabled card
        ''' type is marked.
        ''' </summary>
        Private myFelicaIdmAuthInfo As String = ""
        Private mySsfcAuthInfo As String = ""
        Private myFcfAuthInfo As String = ""
        Private myFcfCampusAuthInfo As String = ""
        Private myFelicaPrivateAuthInfo As String = ""
        Private myMifareUidAuthInfo As String = ""
        Private myMifarePidAuthInfo As String = ""
        Private myNfcAuthInfo As String = ""

        Public Property FelicaIdmAuthInfo() As String
            Get
                Return myFelicaIdmAuthInfo
            End Get
            Set(ByVal value As String)
                myFelicaIdmAuthInfo = value
            End Set
        End Property

        Public Property SsfcAuthInfo() As String
            Get
                Return mySsfcAuthInfo
            End Get
            Set(ByVal value As String)
                mySsfcAuthInfo = value
            End Set
        End Property

        Public Property FcfAuthInfo() As String
            Get
                Return myFcfAuthInfo
            End Get
            Set(ByVal value As String)
                myFcfAuthInfo = value
            End Set
        End Property

        Public Property FcfCampusAuthInfo() As String
            Get
                Return myFcfCampusAuthInfo
            End Get
            Set(ByVal value As String)
                myFcfCampusAuthInfo = value
            End Set
        End Property

        Public Property FelicaPrivateAuthInfo() As String
            Get
                Return myFelicaPrivateAuthInfo
            End Get
            Set(ByVal value As String)
                myFelicaPrivateAuthInfo = value
            End Set
        End Property

        Public Property MifareUidAuthInfo() As String
            Get
                Return myMifareUidAuthInfo
            End Get
            Set(ByVal value As String)
                myMifareUidAuthInfo = value
            End Set
        End Property

        Public Property MifarePidAuthInfo() As String
            Get
                Return myMifarePidAuthInfo
            End Get
            Set(ByVal value As String)
                myMifarePidAuthInfo = value
            End Set
        End Property

        Public Property NfcAuthInfo() As String
            Get
                Return myNfcAuthInfo
            End Get
            Set(ByVal value As String)
                myNfcAuthInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new instance and assigns each property in turn; strings are immutable, so
        ''' sharing them is enough for an independent copy, and a Nothing entry is copied as
        ''' Nothing. Any property added to the class must also be added here and in Equals, or
        ''' copies and comparisons will silently ignore it.
        ''' </summary>
        Public Function Copy() As CIccAuthenticationSetting
            Dim obj As New CIccAuthenticationSetting
            With obj
                .FelicaIdmAuthInfo = Me.FelicaIdmAuthInfo
                .SsfcAuthInfo = Me.SsfcAuthInfo
                .FcfAuthInfo = Me.FcfAuthInfo
                .FcfCampusAuthInfo = Me.FcfCampusAuthInfo
                .FelicaPrivateAuthInfo = Me.FelicaPrivateAuthInfo
                .MifareUidAuthInfo = Me.MifareUidAuthInfo
                .MifarePidAuthInfo = Me.MifarePidAuthInfo
                .NfcAuthInfo = Me.NfcAuthInfo
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CIccAuthenticationSetting) As Boolean
            ' A Nothing argument compares as unequal instead of raising an error.
            If objInfo Is Nothing Then
                Return False
            End If
            With objInfo
                ' The shared String.Equals is ordinal and case-sensitive and accepts Nothing on
                ' either side: Nothing equals Nothing, but Nothing differs from "". For example,
                ' an instance whose NfcAuthInfo was dropped to Nothing is not equal to a fresh one
                ' holding "" there, and "ABC" differs from "abc".
                Return String.Equals(Me.FelicaIdmAuthInfo, .FelicaIdmAuthInfo) _
                    AndAlso String.Equals(Me.SsfcAuthInfo, .SsfcAuthInfo) _
                    AndAlso String.Equals(Me.FcfAuthInfo, .FcfAuthInfo) _
                    AndAlso String.Equals(Me.FcfCampusAuthInfo, .FcfCampusAuthInfo) _
                    AndAlso String.Equals(Me.FelicaPrivateAuthInfo, .FelicaPrivateAuthInfo) _
                    AndAlso String.Equals(Me.MifareUidAuthInfo, .MifareUidAuthInfo) _
                    AndAlso String.Equals(Me.MifarePidAuthInfo, .MifarePidAuthInfo) _
                    AndAlso String.Equals(Me.NfcAuthInfo, .NfcAuthInfo)
            End With
        End Function

    End Class

End Namespace
