' Holds the SSL settings as eight strings plus one nested validity object. Copy carries the
' strings over and calls the validity object's own Copy. Equals compares all nine properties in
' declaration order and returns False at the first difference. The enable flag is plain
' "True"/"False" text with no Boolean wrapper in this class.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
    Public Class CSsl
        ''' <summary>
        ''' Starts as "False"; every other string field starts as "". Callers that need a Boolean
        ''' must convert the text themselves.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        Private myOrganization As String = ""
        Private myPost As String = ""
        Private myLocality As String = ""
        Private myState As String = ""
        Private myCountry As String = ""
        ''' <summary>
        ''' Created at construction so Copy and Equals can call into it without a null check.
        ''' Setting Validity to Nothing makes both methods throw.
        ''' </summary>
        Private myValidity As Parameter.CValidity = New Parameter.CValidity()
        Private myEncryptionStrength As String = ""
        Private myRequestString As String = ""

#Region "Property"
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

#Region "Operator"
        ''' <summary>
        ''' copy object.
        ''' </summary>
        ''' <returns>instance of CSsl</returns>
        Public Function Copy() As CSsl

            ' Eight fields are immutable strings and can be assigned directly. Only Validity needs
            ' its own Copy to avoid sharing the object with this instance.
            Dim objInfo As CSsl = New CSsl
            With objInfo
                .Enable = Me.Enable
                .Organization = Me.Organization
                .Post = Me.Post
                .Locality = Me.Locality
                .State = Me.State
                .Country = Me.Country
                ' The new instance's default validity object is replaced by the copy, so later
                ' edits to this instance's Validity do not show up in the result.
                .Validity = Me.Validity.Copy
                .EncryptionStrength = Me.EncryptionStrength
                .RequestString = Me.RequestString
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the object's property is same as  current object or not
        ''' </summary>
        ''' <param name="objInfo">The object you want to compare</param>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CSsl) As Boolean
            ' objInfo must not be Nothing, and no string field of this instance may be Nothing.
            ' String comparisons are ordinal and case-sensitive.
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
                    ' What counts as equal here is decided by the validity type's Equals.
                    Return False
                ElseIf Not Me.Validity.Equals(.Validity) Then
                    Return False
                ElseIf Not Me.EncryptionStrength.Equals(.EncryptionStrength) Then
                    Return False
                ElseIf Not Me.RequestString.Equals(.RequestString) Then
                    ' RequestString is part of equality, so two instances that agree on every
                    ' setting but differ only in this text compare unequal.
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
