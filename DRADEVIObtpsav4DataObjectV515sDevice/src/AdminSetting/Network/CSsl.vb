' Holds a device's SSL certificate settings as strings plus a nested CValidity object, and
' XmlSerializer reads and writes it under the DataObjectV515s.Device.AdminSetting.Network
' namespace. Each public property only wraps one private field. Callers fill the object, compare
' it with another through Equals, and take separate working copies with Copy, which also hands
' Validity to its own Copy method.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network")> _
    Public Class CSsl

        ''' <summary>
        ''' Enable is stored as text and starts as the string "False". The other text fields start
        ''' empty rather than Nothing, so Equals can call String.Equals on a fresh instance without
        ''' a null reference.
        ''' </summary>
        Private myEnable As String = "False"
        Private myOrganization As String = ""
        Private myPost As String = ""
        Private myLocality As String = ""
        Private myState As String = ""
        Private myCountry As String = ""
        Private myEncryptionStrength As String = ""
        Private myRequestString As String = ""
        ''' <summary>
        ''' Created up front so Copy and Equals can call into Validity on a newly constructed
        ''' object; if Nothing is assigned through the Validity property, both of them throw.
        ''' </summary>
        Private myValidity As New CValidity

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        Public Property Organization() As String
            Get
                Return Me.myOrganization
            End Get
            Set(ByVal Value As String)
                Me.myOrganization = Value
            End Set
        End Property
        Public Property Post() As String
            Get
                Return Me.myPost
            End Get
            Set(ByVal Value As String)
                Me.myPost = Value
            End Set
        End Property
        Public Property Locality() As String
            Get
                Return Me.myLocality
            End Get
            Set(ByVal Value As String)
                Me.myLocality = Value
            End Set
        End Property
        Public Property State() As String
            Get
                Return Me.myState
            End Get
            Set(ByVal Value As String)
                Me.myState = Value
            End Set
        End Property
        Public Property Country() As String
            Get
                Return Me.myCountry
            End Get
            Set(ByVal Value As String)
                Me.myCountry = Value
            End Set
        End Property
        Public Property Validity() As CValidity
            Get
                Return Me.myValidity
            End Get
            Set(ByVal Value As CValidity)
                Me.myValidity = Value
            End Set
        End Property
        Public Property EncryptionStrength() As String
            Get
                Return Me.myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                Me.myEncryptionStrength = Value
            End Set
        End Property
        Public Property RequestString() As String
            Get
                Return Me.myRequestString
            End Get
            Set(ByVal Value As String)
                Me.myRequestString = Value
            End Set
        End Property

        Public Sub New()

        End Sub
        ''' <summary>
        ''' Builds a new CSsl and assigns each property. Strings are immutable, so sharing them
        ''' between the two objects has no effect, while Validity gets what CValidity.Copy returns
        ''' instead of the same reference.
        ''' </summary>
        Public Function Copy() As CSsl
            Dim ret As New CSsl
            With ret
                .Enable = Me.Enable
                .Organization = Me.Organization
                .Post = Me.Post
                .Locality = Me.Locality
                .State = Me.State
                .Country = Me.Country
                .Validity = Me.Validity.Copy
                .EncryptionStrength = Me.EncryptionStrength
                .RequestString = Me.RequestString
            End With
            Return ret
        End Function
        ''' <summary>
        ''' Compares properties in declaration order and returns False at the first mismatch, so a
        ''' differing Enable stops the checks before Organization is read. String comparison is
        ''' ordinal and case-sensitive, so "True" and "true" differ. objInfo must not be Nothing,
        ''' because reading .Enable on it throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSsl) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Organization.Equals(.Organization) Then Return False
                If Not Me.Post.Equals(.Post) Then Return False
                If Not Me.Locality.Equals(.Locality) Then Return False
                If Not Me.State.Equals(.State) Then Return False
                If Not Me.Country.Equals(.Country) Then Return False
                ' Hands the nested comparison to CValidity's Equals for a CValidity argument, so
                ' that class's own rules decide whether the validity parts match.
                If Not Me.Validity.Equals(.Validity) Then Return False
                If Not Me.EncryptionStrength.Equals(.EncryptionStrength) Then Return False
                If Not Me.RequestString.Equals(.RequestString) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
