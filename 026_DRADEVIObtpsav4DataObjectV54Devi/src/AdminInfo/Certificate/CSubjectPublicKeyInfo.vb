' Stores five strings named for parts of a certificate's subject public key information and
' serializes them in the certificate XML namespace. Copy builds a field-for-field duplicate;
' strings are immutable, so the copy can be changed without affecting the source. Equals checks
' the five values in declaration order with ordinal string comparison and stops at the first
' difference. The constructor sets every field to an empty string, so Equals has a non-Nothing
' value to call on even for a new or partly deserialized instance.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate


    ''' <summary>
    ''' Column SubjectPublicKeyInfo
    ''' </summary>
    <XmlTypeAttribute(NameSpace:="DataObjectV54.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

#Region "Field"

        ''' <summary>
        ''' No format is enforced on any of these strings; the key and IDs are kept exactly as set,
        ''' in whatever text form the caller supplied.
        ''' </summary>
        Private myAlgorithm As String
        Private mySubjectPublicKey As String
        Private myIssuerUniqueID As String
        Private mySubjectUniqueID As String
        Private myExtension As String

#End Region

#Region "Properties"

        Public Property Algorithm() As String
            Set(ByVal Value As String)
                myAlgorithm = Value
            End Set
            Get
                Return myAlgorithm
            End Get
        End Property


        Public Property SubjectPublicKey() As String
            Set(ByVal Value As String)
                mySubjectPublicKey = Value
            End Set
            Get
                Return mySubjectPublicKey
            End Get
        End Property


        Public Property IssuerUniqueID() As String
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
            Get
                Return myIssuerUniqueID
            End Get
        End Property


        Public Property SubjectUniqueID() As String
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
            Get
                Return mySubjectUniqueID
            End Get
        End Property


        Public Property Extension() As String
            Set(ByVal Value As String)
                myExtension = Value
            End Set
            Get
                Return myExtension
            End Get
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Empty strings rather than Nothing let Copy and Equals work on a new instance.
        ''' XmlSerializer runs this constructor first, so elements missing from the XML keep these
        ''' defaults.
        ''' </summary>
        Public Sub New()
            myAlgorithm = ""
            mySubjectPublicKey = ""
            myIssuerUniqueID = ""
            mySubjectUniqueID = ""
            myExtension = ""
        End Sub


#End Region

#Region "Methods"

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CSubjectPublicKeyInfo

            ' Assigning the strings shares the same immutable instances, which is enough for an
            ' independent copy, because setting a property on one object later does not change the
            ' other.
            Dim objInfo As New CSubjectPublicKeyInfo
            With objInfo
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            ' Each of Me's five properties is the instance that String.Equals runs on. Because of
            ' the constructor defaults, two newly built instances compare equal.
            With objInfo
                If Not Me.Algorithm.Equals(.Algorithm) Then
                    Return False
                End If

                If Not Me.SubjectPublicKey.Equals(.SubjectPublicKey) Then
                    Return False
                End If

                If Not Me.IssuerUniqueID.Equals(.IssuerUniqueID) Then
                    Return False
                End If

                If Not Me.SubjectUniqueID.Equals(.SubjectUniqueID) Then
                    Return False
                End If

                ' Extension is compared last, as one whole string, so any difference in its text,
                ' including whitespace, makes the objects unequal.
                If Not Me.Extension.Equals(.Extension) Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region


    End Class

End Namespace
