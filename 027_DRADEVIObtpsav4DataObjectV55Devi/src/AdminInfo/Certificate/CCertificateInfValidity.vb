' Holds certificate details for XML serialization as plain strings: a validity period and a
' subject public key block. Neither class parses or checks its values; each field starts as an
' empty string and takes whatever text a setter or the serializer gives it. Copy builds a fresh
' instance carrying the same strings, and Equals compares the fields one after another with
' ordinal string comparison, returning False at the first mismatch. GetTerm is the only member
' that derives a value, joining the two validity bounds for display.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate

    '---------------------------------------------------------------
    'クラス名:	CCertificateInfValidity
    '---------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity
        ''' <summary>
        ''' Both bounds are raw text, so no date order is enforced; notAfter may hold a value
        ''' earlier than notBefore.
        ''' </summary>
        Private mynotBefore As String = ""
        Private mynotAfter As String = ""

        '----------------------------------------------------------------------
        'プロパティ設定
        '----------------------------------------------------------------------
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
        '----------------------------------------------------------------------
        Public Function Copy() As CCertificateInfValidity
            ' Copy and Equals go through the properties, which read and write the same fields
            ' GetTerm uses.
            Dim rtn As New CCertificateInfValidity

            With rtn
                .notBefore = notBefore
                .notAfter = notAfter
            End With

            Return rtn
        End Function

        Public Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            ' objInfo must be non-Nothing. A Nothing field on this instance throws, while a
            ' Nothing field on objInfo alone just gives False, since String.Equals returns False
            ' for Nothing.
            With objInfo
                'notBefore
                If notBefore.Equals(.notBefore) = False Then
                    Return False
                End If
                'notAfter
                If notAfter.Equals(.notAfter) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        Public Function GetTerm() As String
            ' Reads the fields directly and puts " - " between them: notBefore "A" and notAfter
            ' "B" give "A - B"; two empty bounds give " - ", so the result is never an empty
            ' string.
            Return mynotBefore & " - " & mynotAfter
        End Function

    End Class

    '---------------------------------------------------------------
    'クラス名:	CSubjectPublicKeyInfo
    '---------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo
        ''' <summary>
        ''' The five fields are independent strings with empty defaults; none is decoded or checked
        ''' against another.
        ''' </summary>
        Private myAlgorithm As String = ""
        Private mySubjectPublicKey As String = ""
        Private myIssuerUniqueID As String = ""
        Private mySubjectUniqueID As String = ""
        Private myExtension As String = ""
        '----------------------------------------------------------------------
        'プロパティ設定
        '----------------------------------------------------------------------
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal value As String)
                myAlgorithm = value
            End Set
        End Property

        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal value As String)
                mySubjectPublicKey = value
            End Set
        End Property

        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal value As String)
                myIssuerUniqueID = value
            End Set
        End Property

        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal value As String)
                mySubjectUniqueID = value
            End Set
        End Property

        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal value As String)
                myExtension = value
            End Set
        End Property

        '----------------------------------------------------------------------
        Public Function Copy() As CSubjectPublicKeyInfo
            ' The field order here matches Equals; a field added to the class must be added to
            ' both methods, or copies would lose it and Equals would ignore it.
            Dim rtn As New CSubjectPublicKeyInfo

            With rtn
                .Algorithm = Algorithm
                .SubjectPublicKey = SubjectPublicKey
                .IssuerUniqueID = IssuerUniqueID
                .SubjectUniqueID = SubjectUniqueID
                .Extension = Extension
            End With

            Return rtn
        End Function

        Public Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            ' Each field is compared ordinally and case-sensitively in declared order; the first
            ' difference returns False and later fields are not read. objInfo must not be Nothing.
            With objInfo
                'Algorithm
                If Algorithm.Equals(.Algorithm) = False Then
                    Return False
                End If
                'SubjectPublicKey
                If SubjectPublicKey.Equals(.SubjectPublicKey) = False Then
                    Return False
                End If
                'IssuerUniqueID
                If IssuerUniqueID.Equals(.IssuerUniqueID) = False Then
                    Return False
                End If
                'SubjectUniqueID
                If SubjectUniqueID.Equals(.SubjectUniqueID) = False Then
                    Return False
                End If
                'Extension
                If Extension.Equals(.Extension) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
