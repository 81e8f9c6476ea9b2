' Holds the SSL section of the admin settings: an enable flag, several free-text fields, a nested
' validity object, an encryption-strength value and a request string, all as XML-serializable
' properties. Copy assigns each string and duplicates Validity through its own Copy. Equals
' compares the nine values in declaration order and stops at the first mismatch. Unlike the
' sibling classes, there is no Boolean IsEnable view, so Enable is available only as text.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CSsl

#Region " Const Section "
#End Region

#Region " Field Section "
        ''' <summary>
        ''' Defaults to the text "False"; callers that need a Boolean must convert it themselves.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Empty strings rather than Nothing matter, because Equals calls .Equals on each of these
        ''' values.
        ''' </summary>
        Private myOrganization As String = ""
        Private myPost As String = ""
        Private myLocality As String = ""
        Private myState As String = ""
        Private myCountry As String = ""
        ''' <summary>
        ''' Created eagerly so Copy and Equals can call into it on a fresh instance.
        ''' </summary>
        Private myValidity As New Parameter.CValidity
        Private myEncryptionStrength As String = ""
        Private myRequestString As String = ""
#End Region

#Region " Property Section "
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property
        Public Property Post() As String
            Get
                Return myPost
            End Get
            Set(ByVal Value As String)
                myPost = Value
            End Set
        End Property
        Public Property Locality() As String
            Get
                Return myLocality
            End Get
            Set(ByVal Value As String)
                myLocality = Value
            End Set
        End Property
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property
        Public Property Country() As String
            Get
                Return myCountry
            End Get
            Set(ByVal Value As String)
                myCountry = Value
            End Set
        End Property
        ''' <summary>
        ''' Stores the reference as given; assigning Nothing makes later Copy and Equals calls fail.
        ''' </summary>
        Public Property Validity() As Parameter.CValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As Parameter.CValidity)
                myValidity = Value
            End Set
        End Property
        Public Property EncryptionStrength() As String
            Get
                Return myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                myEncryptionStrength = Value
            End Set
        End Property
        Public Property RequestString() As String
            Get
                Return myRequestString
            End Get
            Set(ByVal Value As String)
                myRequestString = Value
            End Set
        End Property
#End Region

#Region " Constructor Section "
        Public Sub New()

        End Sub
#End Region

#Region " Method Section "
        ''' <summary>
        ''' Strings are shared directly since they are immutable; only Validity goes through its own
        ''' Copy to avoid sharing the reference.
        ''' </summary>
        Public Function Copy() As CSsl
            Dim objNew As New CSsl
            With objNew
                .Enable = Me.Enable
                .Organization = Me.Organization
                .Post = Me.Post
                .Locality = Me.Locality
                .State = Me.State
                .Country = Me.Country
                .Validity = Me.Validity.Copy()
                .EncryptionStrength = Me.EncryptionStrength
                .RequestString = Me.RequestString
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' Ordinal, case-sensitive comparison: Country "JP" against "jp" returns False. objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSsl) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.Organization.Equals(.Organization) Then
                    Return False
                ElseIf Not Me.Post.Equals(.Post) Then
                    Return False
                ElseIf Not Me.Locality.Equals(.Locality) Then
                    Return False
                ElseIf Not Me.State.Equals(.State) Then
                    Return False
                ElseIf Not Me.Country.Equals(.Country) Then
                    Return False
                ElseIf Not Me.Validity.Equals(.Validity) Then
                    Return False
                ElseIf Not Me.EncryptionStrength.Equals(.EncryptionStrength) Then
                    Return False
                ElseIf Not Me.RequestString.Equals(.RequestString) Then
                    Return False
                End If
            End With
            ' Reached only after all nine comparisons matched.
            Return True
        End Function
#End Region

    End Class
End Namespace
