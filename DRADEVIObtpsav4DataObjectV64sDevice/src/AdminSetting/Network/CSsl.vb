' Holds the SSL settings of the admin network configuration as plain values: eight strings and one
' nested validity period. Callers fill the properties. They take an independent snapshot with
' Copy, and can later compare a snapshot with the live object through Equals to see whether
' anything changed. Copy and Equals walk the same nine properties in the same order. A property
' added to the class must be added to both, or it is lost on copy and ignored in comparison.
Imports DRADEVIO.bt.psa.v4

Namespace AdminSetting.Network
    <Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV64s.Device.AdminSetting.Network")> _
    Public Class CSsl
        ''' <summary>
        ''' Enable is kept as text, not Boolean, and starts as the literal "False". Because Equals
        ''' compares strings exactly, "False" and "false" count as different values.
        ''' </summary>
        Private myEnable As String = "False"
        Private myOrganization As String = ""
        Private myPost As String = ""
        Private myLocality As String = ""
        Private myState As String = ""
        Private myCountry As String = ""
        ''' <summary>
        ''' Created with each instance, so Validity is not Nothing on a new object, which Copy and
        ''' Equals rely on when they call into it.
        ''' </summary>
        Private myValidity As New Parameter.CValidity
        Private myEncryptionStrength As String = ""
        Private myRequestString As String = ""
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
        Public Property Validity() As Parameter.CValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As Parameter.CValidity)
                ' The setter keeps the reference it is given, so the caller's CValidity and this
                ' object share state until Copy is used.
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
        Public Function Copy() As CSsl
            Dim objInfo As New CSsl
            With objInfo
                .Enable = Me.Enable
                .Organization = Me.Organization
                .Post = Me.Post
                .Locality = Me.Locality
                .State = Me.State
                .Country = Me.Country
                ' Validity is the only member that is not a string, so it alone is duplicated
                ' through its own Copy. The string properties can be shared because strings are
                ' immutable.
                .Validity = Me.Validity.Copy()
                .EncryptionStrength = Me.EncryptionStrength
                .RequestString = Me.RequestString
            End With
            Return (objInfo)
        End Function
        Public Function Equals(ByVal objInfo As CSsl) As Boolean
            ' Compares property by property with String.Equals, which is ordinal and
            ' case-sensitive, and returns False at the first difference. objInfo and each property
            ' of Me must not be Nothing, because each check calls Equals on Me's value.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                If Me.Organization.Equals(.Organization) = False Then
                    Return (False)
                End If
                If Me.Post.Equals(.Post) = False Then
                    Return (False)
                End If
                If Me.Locality.Equals(.Locality) = False Then
                    Return (False)
                End If
                If Me.State.Equals(.State) = False Then
                    Return (False)
                End If
                If Me.Country.Equals(.Country) = False Then
                    Return (False)
                End If
                ' Delegates to CValidity.Equals, which compares start time, end time and period.
                If Me.Validity.Equals(.Validity) = False Then
                    Return (False)
                End If
                If Me.EncryptionStrength.Equals(.EncryptionStrength) = False Then
                    Return (False)
                End If
                If Me.RequestString.Equals(.RequestString) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
    End Class
End Namespace
