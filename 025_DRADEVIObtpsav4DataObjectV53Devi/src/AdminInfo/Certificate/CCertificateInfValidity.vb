' Two XML-serializable certificate detail records in the
' DataObjectV53.Device.AdminInfo.Certificate namespace: a certificate's validity window and its
' subject public key fields. Every value is kept as an uninterpreted string, so nothing here
' parses dates, keys or algorithm names. Each class has a Copy that moves its strings into a new
' instance. Each also has an Equals that compares the strings field by field with exact,
' case-sensitive matching and returns False at the first difference.
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.Certificate

    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity

#Region "Xml Field"
        ''' <summary>
        ''' Both bounds start empty so that Equals and GetTerm work on a new instance. The text is
        ''' stored as received and never checked for format or order.
        ''' </summary>
        Private mynotBefore As String = ""
        Private mynotAfter As String = ""
#End Region

#Region "Xml Property"
        Public Property notBefore() As String
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
            Get
                Return mynotBefore
            End Get
        End Property

        Public Property notAfter() As String
            Set(ByVal Value As String)
                mynotAfter = Value
            End Set
            Get
                Return mynotAfter
            End Get
        End Property
#End Region

        Public Function Copy() As CCertificateInfValidity

            Dim info As New CCertificateInfValidity
            With info
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return info
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean

            With objInfo

                ' Because the bounds are compared as text, the same instant written in two formats
                ' counts as a difference.
                If Me.notBefore.Equals(.notBefore) = False Then
                    Return False
                End If
                If Me.notAfter.Equals(.notAfter) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' Joins the two bounds with " - " as display text: notBefore "A" and notAfter "B" give "A
        ''' - B". It reads the fields directly, does not trim or format them, and emits the
        ''' separator even when a bound is unset.
        ''' </summary>
        Public Function GetTerm() As String
            Return mynotBefore & " - " & mynotAfter
        End Function
    End Class

    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

#Region "Xml Field"
        ''' <summary>
        ''' All five fields default to empty, which keeps Equals from throwing on a fresh instance.
        ''' A property set to Nothing on this side makes the matching Equals call throw.
        ''' </summary>
        Private myAlgorithm As String = ""
        Private mySubjectPublicKey As String = ""
        Private myIssuerUniqueID As String = ""
        Private mySubjectUniqueID As String = ""
        Private myExtension As String = ""
#End Region

#Region "Xml Property"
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

        Public Function Copy() As CSubjectPublicKeyInfo

            Dim info As New CSubjectPublicKeyInfo
            With info
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With
            Return info
        End Function

        ''' <summary>
        ''' Fields are compared in declaration order, and objInfo must not be Nothing. The public
        ''' key text is matched exactly, so any difference in its encoding or letter case is a
        ''' mismatch.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean

            With objInfo

                If Me.Algorithm.Equals(.Algorithm) = False Then
                    Return False
                End If
                If Me.SubjectPublicKey.Equals(.SubjectPublicKey) = False Then
                    Return False
                End If
                If Me.IssuerUniqueID.Equals(.IssuerUniqueID) = False Then
                    Return False
                End If
                If Me.SubjectUniqueID.Equals(.SubjectUniqueID) = False Then
                    Return False
                End If
                If Me.Extension.Equals(.Extension) = False Then
                    Return False
                End If

            End With

            Return True

        End Function
    End Class

End Namespace
