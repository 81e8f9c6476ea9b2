' Models parts of a certificate as plain string properties for XML serialization: the validity
' period and the subject public key block. Both classes follow the same pattern. Private fields
' start as empty strings, Copy builds a fresh instance and assigns every property, and Equals
' compares the same properties one by one and stops at the first difference. Strings are
' immutable, so a copy shares nothing that either side could change. The validity class also joins
' its two bounds into a single display string.
Namespace AdminInfo.Certificate
    ''' <summary>
    ''' validity
    ''' </summary>
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV61.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity
#Region "Property"
        ''' <summary>
        ''' Both bounds are kept as opaque text and never parsed or ordered, so whatever the setters
        ''' receive is stored as given.
        ''' </summary>
        Private mynotBefore As String = ""
        Private mynotAfter As String = ""
        ''' <summary>
        ''' notBefore
        ''' </summary>
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
        End Property
        ''' <summary>
        ''' notAfter
        ''' </summary>
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal Value As String)
                mynotAfter = Value
            End Set
        End Property

#End Region

#Region "Sub"
        Public Sub New()
            ' do nothing
        End Sub
        ''' <summary>
        ''' copy
        ''' </summary>
        Public Function Copy() As CCertificateInfValidity
            ' Assigning the two strings is enough for an independent copy, because strings cannot
            ' be changed in place.
            Dim objInfo As New CCertificateInfValidity
            With objInfo
                .notBefore = notBefore
                .notAfter = notAfter
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            ' objInfo must not be Nothing. A bound of Nothing on this instance also throws, while
            ' one on objInfo only compares unequal, because String.Equals is called on this side.
            With objInfo
                ' Ordinal, case-sensitive comparison: texts that differ only in letter case count
                ' as different.
                If Not Me.notBefore.Equals(.notBefore) Then
                    Return False
                End If
                If Not Me.notAfter.Equals(.notAfter) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' Joins the bounds with a spaced dash. For example, notBefore A and notAfter B give "A -
        ''' B". The method reads the fields directly, which hold exactly what the properties return.
        ''' </summary>
        Public Function GetTerm() As String
            Return mynotBefore & " - " & mynotAfter
        End Function
#End Region

    End Class
    ''' <summary>
    ''' subjectPublicKeyInfo
    ''' </summary>
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV61.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo
#Region "Property"
        ''' <summary>
        ''' algorithm
        ''' </summary>
        Private myAlgorithm As String = ""
        ''' <summary>
        ''' subjectPublicKey
        ''' </summary>
        Private mySubjectPublicKey As String = ""
        ''' <summary>
        ''' issuerUniqueID
        ''' </summary>
        Private myIssuerUniqueID As String = ""
        ''' <summary>
        ''' subjectUniqueID
        ''' </summary>
        Private mySubjectUniqueID As String = ""
        ''' <summary>
        ''' extension
        ''' </summary>
        Private myExtension As String = ""

        ''' <summary>
        ''' algorithm
        ''' </summary>
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal Value As String)
                myAlgorithm = Value
            End Set
        End Property
        ''' <summary>
        ''' subjectPublicKey
        ''' </summary>
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal Value As String)
                mySubjectPublicKey = Value
            End Set
        End Property
        ''' <summary>
        ''' issuerUniqueID
        ''' </summary>
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
        End Property
        ''' <summary>
        ''' subjectUniqueID
        ''' </summary>
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
        End Property
        ''' <summary>
        ''' extension
        ''' </summary>
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal Value As String)
                myExtension = Value
            End Set
        End Property
#End Region
#Region "Sub"
        Public Sub New()
            ' do nothing
        End Sub
        ''' <summary>
        ''' Copies each of the five strings one by one. A property added to the class must also be
        ''' added here and in Equals, or copies will drop it and comparisons will ignore it.
        ''' </summary>
        Public Function Copy() As CSubjectPublicKeyInfo
            Dim objInfo As New CSubjectPublicKeyInfo
            With objInfo
                .Algorithm = Algorithm
                .SubjectPublicKey = SubjectPublicKey
                .IssuerUniqueID = IssuerUniqueID
                .SubjectUniqueID = SubjectUniqueID
                .Extension = Extension
            End With
            Return objInfo
        End Function
        Public Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            ' Checks the five properties in declaration order and returns False at the first
            ' mismatch. objInfo must not be Nothing, and none of this instance's strings may be
            ' Nothing.
            With objInfo
                If Not Me.Algorithm.Equals(.Algorithm) Then Return False
                If Not Me.SubjectPublicKey.Equals(.SubjectPublicKey) Then Return False
                If Not Me.IssuerUniqueID.Equals(.IssuerUniqueID) Then Return False
                If Not Me.SubjectUniqueID.Equals(.SubjectUniqueID) Then Return False
                If Not Me.Extension.Equals(.Extension) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class

End Namespace
