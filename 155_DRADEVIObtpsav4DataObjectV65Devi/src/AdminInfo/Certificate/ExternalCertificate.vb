' Defines two string holders for certificate details. CCertificateInfValidity keeps the validity
' bounds, and CSubjectPublicKeyInfo keeps the algorithm, key, unique IDs and extension text.
' Neither class parses or checks its strings; every value is stored as given. Each class has a
' Copy that builds a new instance field by field and an Equals that compares the same fields in
' declaration order as exact, case-sensitive text, stopping at the first mismatch. Both share the
' XML namespace DataObjectV65.Device.AdminInfo.Certificate, so XmlSerializer places them together.
Option Explicit On
Option Strict On

Imports System

Namespace AdminInfo.Certificate
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Certificate")> _
  Public Class CCertificateInfValidity
        ''' <summary>
        ''' The fields start empty rather than Nothing, so Copy, Equals and GetTerm work on a fresh
        ''' instance.
        ''' </summary>
        Private mynotBefore As String = ""
        Private mynotAfter As String = ""


        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal value As String)
                mynotBefore = value
            End Set
        End Property


        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal value As String)
                mynotAfter = value
            End Set
        End Property

        Public Function Copy() As CCertificateInfValidity
            Dim objInfo As New CCertificateInfValidity()

            With objInfo
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' The argument must not be Nothing, since its fields are read without a check.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            With objInfo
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
        ''' Joins the two bounds with " - " exactly as they are stored, with no date formatting. For
        ''' example, notBefore "A" and notAfter "B" give "A - B", and a fresh instance gives " - ".
        ''' </summary>
        Public Function GetTerm() As String
            Return Me.mynotBefore & " - " & Me.mynotAfter
        End Function
    End Class
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Certificate")> _
  Public Class CSubjectPublicKeyInfo
        ''' <summary>
        ''' All five fields start empty, so two fresh instances compare equal.
        ''' </summary>
        Private myAlgorithm As String = ""
        Private mySubjectPublicKey As String = ""
        Private myIssuerUniqueID As String = ""
        Private mySubjectUniqueID As String = ""
        Private myExtension As String = ""

        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal Value As String)
                myAlgorithm = Value
            End Set
        End Property


        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal Value As String)
                mySubjectPublicKey = Value
            End Set
        End Property


        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
        End Property


        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
        End Property


        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal Value As String)
                myExtension = Value
            End Set
        End Property

        ''' <summary>
        ''' Assigning the strings directly is enough, because .NET strings cannot be changed in
        ''' place.
        ''' </summary>
        Public Function Copy() As CSubjectPublicKeyInfo
            Dim objInfo As New CSubjectPublicKeyInfo()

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
        ''' True requires all five fields to match exactly, so a difference in case or whitespace in
        ''' any one of them, for example Algorithm, makes the instances unequal.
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
