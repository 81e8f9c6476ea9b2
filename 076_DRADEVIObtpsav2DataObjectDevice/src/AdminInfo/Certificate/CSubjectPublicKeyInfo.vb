' Stores five string fields as an XML-serializable record. New sets each field to an empty string,
' and Copy assigns all five onto a new instance. Equals compares them one by one with exact string
' equality and returns False at the first mismatch.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
    <XmlType(NameSpace:="DataObject.Device.AdminInfo.Certificate")> _
Public Class CSubjectPublicKeyInfo

#Region " Variable "
    ''' <summary>
    ''' Each value is kept as text exactly as given; the class neither parses nor validates any of
    ''' them.
    ''' </summary>
    Private myAlgorithm As String
    Private mySubjectPublicKey As String
    Private myIssuerUniqueID As String
    Private mySubjectUniqueID As String
    Private myExtension As String
#End Region

#Region " Public Property "
    Public Property Algorithm() As String
        Get
            Return Me.myAlgorithm
        End Get
        Set(ByVal Value As String)
            Me.myAlgorithm = Value
        End Set
    End Property

    Public Property SubjectPublicKey() As String
        Get
            Return Me.mySubjectPublicKey
        End Get
        Set(ByVal Value As String)
            Me.mySubjectPublicKey = Value
        End Set
    End Property

    Public Property IssuerUniqueID() As String
        Get
            Return Me.myIssuerUniqueID
        End Get
        Set(ByVal Value As String)
            Me.myIssuerUniqueID = Value
        End Set
    End Property

    Public Property SubjectUniqueID() As String
        Get
            Return Me.mySubjectUniqueID
        End Get
        Set(ByVal Value As String)
            Me.mySubjectUniqueID = Value
        End Set
    End Property

    Public Property Extension() As String
        Get
            Return Me.myExtension
        End Get
        Set(ByVal Value As String)
            Me.myExtension = Value
        End Set
    End Property
#End Region

#Region "Constructor/Finalizer"
    ''' <summary>
    ''' Empty strings rather than Nothing let Equals call String.Equals on the fields of a fresh
    ''' object without failing.
    ''' </summary>
    Public Sub New()
        Me.myAlgorithm = ""
        Me.mySubjectPublicKey = ""
        Me.myIssuerUniqueID = ""
        Me.mySubjectUniqueID = ""
        Me.myExtension = ""
    End Sub
#End Region

#Region "Public methods"
    ''' <summary>
    ''' Strings are immutable, so copying the references gives a result fully independent of Me.
    ''' </summary>
    Public Function Copy() As CSubjectPublicKeyInfo
        Dim objNewA2 As New CSubjectPublicKeyInfo
        With objNewA2
            .Algorithm = Me.Algorithm
            .SubjectPublicKey = Me.SubjectPublicKey
            .IssuerUniqueID = Me.IssuerUniqueID
            .SubjectUniqueID = Me.SubjectUniqueID
            .Extension = Me.Extension
        End With
        Copy = objNewA2
    End Function

    ''' <summary>
    ''' Comparison is ordinal and case-sensitive, so values that differ only in letter case or
    ''' surrounding spaces count as different. objInfo must not be Nothing; a Nothing field on Me
    ''' throws, while a Nothing field on objInfo compares as False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
        With objInfo
            If (Me.Algorithm.Equals(.Algorithm) = False) Then
                Return False
            End If
            If (Me.SubjectPublicKey.Equals(.SubjectPublicKey) = False) Then
                Return False
            End If
            If (Me.IssuerUniqueID.Equals(.IssuerUniqueID) = False) Then
                Return False
            End If
            If (Me.SubjectUniqueID.Equals(.SubjectUniqueID) = False) Then
                Return False
            End If
            If (Me.Extension.Equals(.Extension) = False) Then
                Return False
            End If
        End With
        Equals = True
    End Function
#End Region

End Class

End Namespace
