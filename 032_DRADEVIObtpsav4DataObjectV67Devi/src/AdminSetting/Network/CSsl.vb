' Holds SSL-related settings as XML-serializable text fields: an enable flag, the organization,
' post, locality, state and country texts, a nested validity object, an encryption strength and a
' request string. The constructor sets every field. Copy rebuilds an instance field by field,
' taking the validity object from its own Copy, and Equals compares the same fields in the same
' order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Unlike the sibling classes, this sets an XML namespace rather than a type name, so the XML
    ''' type keeps the class name CSsl.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV67.Device.AdminSetting.Network")> _
    Public Class CSsl

        ''' <summary>
        ''' Enable starts as "False" and has no Boolean wrapper in this class, so it is read and
        ''' written only as text.
        ''' </summary>
        Private myEnable As String
        Private myOrganization As String
        Private myPost As String
        Private myLocality As String
        Private myState As String
        Private myCountry As String
        Private myValidity As CValidity
        Private myEncryptionStrength As String
        Private myRequestString As String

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

        ''' <summary>
        ''' Every string starts blank and Validity starts as a new object, so Copy and Equals meet
        ''' no Nothing field on a new instance, and XmlSerializer can use this parameterless
        ''' constructor.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myOrganization = ""
            myPost = ""
            myLocality = ""
            myState = ""
            myCountry = ""
            myValidity = New CValidity
            myEncryptionStrength = ""
            myRequestString = ""
        End Sub

        ''' <summary>
        ''' String fields are shared as immutable references; Validity goes through its own Copy,
        ''' and a Nothing Validity throws NullReferenceException.
        ''' </summary>
        Public Function Copy() As CSsl
            Dim objCopy As New CSsl
            With objCopy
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

            Return objCopy
        End Function
        ''' <summary>
        ''' Returns False at the first field whose ordinal, case-sensitive String.Equals fails, and
        ''' leaves Validity to its own Equals. As an Overloads method, it is used only for arguments
        ''' typed CSsl, and a Nothing argument or field throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSsl) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Organization.Equals(.Organization) Then Return False
                If Not Me.Post.Equals(.Post) Then Return False
                If Not Me.Locality.Equals(.Locality) Then Return False
                If Not Me.State.Equals(.State) Then Return False
                If Not Me.Country.Equals(.Country) Then Return False
                ' Validity is compared only after all the name texts before it have matched.
                If Not Me.Validity.Equals(.Validity) Then Return False
                If Not Me.EncryptionStrength.Equals(.EncryptionStrength) Then Return False
                If Not Me.RequestString.Equals(.RequestString) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
