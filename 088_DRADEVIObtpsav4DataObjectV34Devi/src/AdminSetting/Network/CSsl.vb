' Holds SSL settings: an enable flag, five text fields (Organization, Post, Locality, State,
' Country), a Validity object, an encryption strength and a request string. The XmlType attribute
' sets only an XML namespace, so XmlSerializer keeps the class name as the type name. Copy and
' Equals walk the same nine members and pass the Validity object to its own Copy and Equals.
' Unlike the sibling classes, there is no Boolean view of Enable.
Namespace AdminSetting.Network
    ''' <summary>
    ''' [TCP/IP]-[SSL]
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminSetting.Network")> _
    Public Class CSsl
        ''' <summary>
        ''' Text flag starting as "False". With no Is... property here, callers read and write the
        ''' text directly.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' These text fields start empty, and no length or format is checked before a value is
        ''' stored.
        ''' </summary>
        Private myOrganization As String = ""
        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property
        Private myPost As String = ""
        Public Property Post() As String
            Get
                Return myPost
            End Get
            Set(ByVal Value As String)
                myPost = Value
            End Set
        End Property
        Private myLocality As String = ""
        Public Property Locality() As String
            Get
                Return myLocality
            End Get
            Set(ByVal Value As String)
                myLocality = Value
            End Set
        End Property
        Private myState As String = ""
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property
        Private myCountry As String = ""
        Public Property Country() As String
            Get
                Return myCountry
            End Get
            Set(ByVal Value As String)
                myCountry = Value
            End Set
        End Property

        ''' <summary>
        ''' Created with the instance, so Copy and Equals can call Validity.Copy and Validity.Equals
        ''' without a prior assignment.
        ''' </summary>
        Private myValidity As New Parameter.CValidity

        Public Property Validity() As Parameter.CValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As Parameter.CValidity)
                myValidity = Value
            End Set
        End Property
        Private myEncryptionStrength As String = ""
        Public Property EncryptionStrength() As String
            Get
                Return myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                myEncryptionStrength = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty and is copied and compared as ordinary text, like the other string members.
        ''' </summary>
        Private myRequestString As String = ""
        Public Property RequestString() As String
            Get
                Return myRequestString
            End Get
            Set(ByVal Value As String)
                myRequestString = Value
            End Set
        End Property

        ''' <summary>
        ''' Parameterless constructor for XmlSerializer; the field initializers supply the defaults.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Copied class</returns>
        Public Function Copy() As CSsl
            Try
                Dim obj As New CSsl()

                With obj
                    .Enable = Me.Enable
                    .Organization = Me.Organization
                    .Post = Me.Post
                    .Locality = Me.Locality
                    .State = Me.State
                    .Country = Me.Country
                    ' Validity is the only nested object, so it is the only member copied through
                    ' its own Copy rather than by plain assignment.
                    .Validity = Me.Validity.Copy
                    .EncryptionStrength = Me.EncryptionStrength
                    .RequestString = Me.RequestString
                End With

                Return obj
            Finally

            End Try

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">target instance</param>
        ''' <returns>True/False</returns>
        ''' <remarks>True - equals 
        ''' False - not equal</remarks>
        Public Function Equals(ByVal objInfo As CSsl) As Boolean
            Try
                With objInfo
                    ' Members are compared one by one with an ordinal, case-sensitive check. The
                    ' first mismatch returns False, and later members are not evaluated.
                    If Not Me.Enable.Equals(.Enable) OrElse _
                       Not Me.Organization.Equals(.Organization) OrElse _
                       Not Me.Post.Equals(.Post) OrElse _
                       Not Me.Locality.Equals(.Locality) OrElse _
                       Not Me.State.Equals(.State) OrElse _
                       Not Me.Country.Equals(.Country) OrElse _
                       Not Me.Validity.Equals(.Validity) OrElse _
                       Not Me.EncryptionStrength.Equals(.EncryptionStrength) OrElse _
                       Not Me.RequestString.Equals(.RequestString) _
                   Then
                        Return False
                    End If

                End With
                Return True
            Finally

            End Try


        End Function

    End Class
End Namespace
