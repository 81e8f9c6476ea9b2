' Holds certificate details as XML-serializable string data: a validity period and public-key
' information. Each class pairs private fields, initialized to empty strings, with public
' properties. Its Copy builds a new instance field by field. Its Equals overload compares every
' field with case-sensitive ordinal String.Equals and stops at the first difference. Because
' fields start as empty strings, Copy and Equals work on fresh instances, but assigning Nothing to
' a property makes Equals on that instance throw.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
    ''' <summary>
    ''' 証明書期間
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity
        ''' <summary>
        ''' Both period bounds are kept as plain text, so nothing in this class parses them as dates
        ''' or checks that the start comes before the end.
        ''' </summary>
        Private mynotBefore As String = ""
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
        End Property

        Private mynotAfter As String = ""
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal Value As String)
                mynotAfter = Value
            End Set
        End Property

        '新インスタンスの生成
        Public Function Copy() As CCertificateInfValidity
            Dim objInfo As New CCertificateInfValidity
            With objInfo
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return objInfo
        End Function

        '情報の比較
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            ' This overload only matches a CCertificateInfValidity argument and does not override
            ' Object.Equals, so comparisons made through Object still use reference equality.
            ' Callers must pass a non-Nothing instance, because its members are read directly.
            With objInfo
                If notBefore.Equals(.notBefore) = False Then Return False
                If notAfter.Equals(.notAfter) = False Then Return False
            End With
            Return True
        End Function

        '証明書期間を返します。
        Public Function GetTerm() As String
            Dim term As String
            ' Joins the bounds with a spaced hyphen: notBefore "A" and notAfter "B" give "A - B".
            ' Neither bound is trimmed or checked, so the separator appears even when a bound is
            ' missing.
            term = mynotBefore & " - " & mynotAfter
            Return term
        End Function
    End Class

    ''' <summary>
    ''' SubjectPublicKeyInfo
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo
        ''' <summary>
        ''' All five public-key items are opaque strings, and this class does no encoding or
        ''' decoding of key material.
        ''' </summary>
        Private myAlgorithm As String = ""
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal Value As String)
                myAlgorithm = Value
            End Set
        End Property

        Private mySubjectPublicKey As String = ""
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal Value As String)
                mySubjectPublicKey = Value
            End Set
        End Property

        Private myIssuerUniqueID As String = ""
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
        End Property

        Private mySubjectUniqueID As String = ""
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
        End Property

        Private myExtension As String = ""
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal Value As String)
                myExtension = Value
            End Set
        End Property

        '新インスタンスの生成
        Public Function Copy() As CSubjectPublicKeyInfo
            ' Strings are immutable, so copying the references field by field gives a copy that
            ' later edits to this instance cannot reach.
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

        '情報の比較
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            With objInfo
                ' Fields are compared in declaration order, and the first mismatch returns False;
                ' for example, differing Algorithm values return before SubjectPublicKey is looked
                ' at.
                If Algorithm.Equals(.Algorithm) = False Then Return False
                If SubjectPublicKey.Equals(.SubjectPublicKey) = False Then Return False
                If IssuerUniqueID.Equals(.IssuerUniqueID) = False Then Return False
                If SubjectUniqueID.Equals(.SubjectUniqueID) = False Then Return False
                If Extension.Equals(.Extension) = False Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
