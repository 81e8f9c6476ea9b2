' Stores five certificate fields as plain strings, Algorithm, SubjectPublicKey, IssuerUniqueID,
' SubjectUniqueID and Extension, each serialized as an element named after its property in the
' Certificate XML namespace. The constructor sets them all to empty strings, and Copy and Equals
' treat the five in the same order, copying the references and comparing the text.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
<XmlType(Namespace:="DataObjectV322.Device.AdminInfo.Certificate")> _
Public Class CSubjectPublicKeyInfo

#Region "Member"
    Private myAlgorithm As String
    Private mySubjectPublicKey As String
    Private myIssuerUniqueID As String
    Private mySubjectUniqueID As String
    Private myExtension As String

#End Region

    ''' <summary>
    ''' Starting every field as a string rather than Nothing lets Equals call .Equals on each
    ''' without a null check.
    ''' </summary>
    Public Sub New()
        myAlgorithm = ""
        mySubjectPublicKey = ""
        myIssuerUniqueID = ""
        mySubjectUniqueID = ""
        myExtension = ""

    End Sub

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
    ''' Copying the string references is enough for an independent copy, because a string cannot be
    ''' changed in place.
    ''' </summary>
    Public Function Copy() As CSubjectPublicKeyInfo
        Dim obj As CSubjectPublicKeyInfo = New CSubjectPublicKeyInfo()
        With obj
            .Algorithm = Algorithm
            .SubjectPublicKey = SubjectPublicKey
            .IssuerUniqueID = IssuerUniqueID
            .SubjectUniqueID = SubjectUniqueID
            .Extension = Extension
        End With
        Return obj
    End Function

    Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
        ' objInfo must not be Nothing, nor may any of this object's five strings, since each one
        ' is the receiver of an Equals call.
        With objInfo
            ' Each comparison is ordinal and case-sensitive, so key text differing only in letter
            ' case makes the objects unequal.
            If Not Algorithm.Equals(.Algorithm) Then
                Return False
            End If
            If Not SubjectPublicKey.Equals(.SubjectPublicKey) Then
                Return False
            End If
            If Not IssuerUniqueID.Equals(.IssuerUniqueID) Then
                Return False
            End If
            If Not SubjectUniqueID.Equals(.SubjectUniqueID) Then
                Return False
            End If
            ' Extension is checked last; Return True means all five strings matched exactly.
            If Not Extension.Equals(.Extension) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
End Namespace
