' Holds an SSL enable switch together with text fields for organization, post, locality, state and
' country, a validity object, an encryption strength and a request string. All of these are
' serialized by XmlSerializer. Copy assigns the strings and duplicates the validity object through
' its own Copy. Equals compares all nine values in declaration order and returns False at the
' first difference.
Namespace AdminSetting.Network

    ''' <summary>
    ''' This type sets an XML namespace instead of a TypeName, so its XML type name defaults to the
    ''' class name CSsl.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.AdminSetting.Network")> _
    Public Class CSsl

        ''' <summary>
        ''' Enable holds "True"/"False" text, and this class offers no Boolean view of it. The other
        ''' strings start empty, and Equals compares that empty text like any other value.
        ''' </summary>
        Private myEnable As String = "False"
        Private myOrganization As String = ""
        Private myPost As String = ""
        Private myLocality As String = ""
        Private myState As String = ""
        Private myCountry As String = ""
        ''' <summary>
        ''' Created eagerly so Copy and Equals can call into it on a new instance; Nothing assigned
        ''' here makes both of them throw NullReferenceException.
        ''' </summary>
        Private myValidity As New Parameter.CValidity
        Private myEncryptionStrength As String = ""
        Private myRequestString As String = ""

        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Organization As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property

        Public Property Post As String
            Get
                Return myPost
            End Get
            Set(ByVal Value As String)
                myPost = Value
            End Set
        End Property

        Public Property Locality As String
            Get
                Return myLocality
            End Get
            Set(ByVal Value As String)
                myLocality = Value
            End Set
        End Property

        Public Property State As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property

        Public Property Country As String
            Get
                Return myCountry
            End Get
            Set(ByVal Value As String)
                myCountry = Value
            End Set
        End Property

        Public Property Validity As Parameter.CValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As Parameter.CValidity)
                myValidity = Value
            End Set
        End Property

        Public Property EncryptionStrength As String
            Get
                Return myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                myEncryptionStrength = Value
            End Set
        End Property

        Public Property RequestString As String
            Get
                Return myRequestString
            End Get
            Set(ByVal Value As String)
                myRequestString = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Sharing the string references is harmless because strings are immutable. Only Validity
        ''' needs its own Copy to keep the two objects independent.
        ''' </summary>
        Public Overloads Function Copy() As CSsl
            Dim obj As New CSsl

            obj.Enable = Me.Enable
            obj.Organization = Me.Organization
            obj.Post = Me.Post
            obj.Locality = Me.Locality
            obj.State = Me.State
            obj.Country = Me.Country
            obj.Validity = Me.Validity.Copy
            obj.EncryptionStrength = Me.EncryptionStrength
            obj.RequestString = Me.RequestString

            Return obj
        End Function

        ''' <summary>
        ''' Returns False at the first differing field, using ordinal, case-sensitive comparison;
        ''' for example, Country "abc" against "ABC" is a mismatch. A Nothing argument raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSsl) As Boolean
            Dim objTarget As CSsl = objInfo

            If Me.Enable.Equals(objTarget.Enable) = False Then Return False
            If Me.Organization.Equals(objTarget.Organization) = False Then Return False
            If Me.Post.Equals(objTarget.Post) = False Then Return False
            If Me.Locality.Equals(objTarget.Locality) = False Then Return False
            If Me.State.Equals(objTarget.State) = False Then Return False
            If Me.Country.Equals(objTarget.Country) = False Then Return False
            If Me.Validity.Equals(objTarget.Validity) = False Then Return False
            If Me.EncryptionStrength.Equals(objTarget.EncryptionStrength) = False Then Return False
            If Me.RequestString.Equals(objTarget.RequestString) = False Then Return False

            objTarget = Nothing
            Return True
        End Function

    End Class

End Namespace
