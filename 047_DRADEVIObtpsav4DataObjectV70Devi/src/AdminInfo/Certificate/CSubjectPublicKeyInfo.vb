' Stores five string fields for a subject public key: its algorithm, the key, issuer and subject
' unique IDs, and an extension. Copy and Equals work over all of them. Copy duplicates every field
' into a new instance, and Equals checks all five in a fixed order, stopping at the first
' difference.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo
#Region " Field "
        ''' <summary>
        ''' All five fields start as empty strings, so a new instance can be compared without
        ''' setting anything, and two fresh instances are equal.
        ''' </summary>
        Private myAlgorithm As String = ""
        Private mySubjectPublicKey As String = ""
        Private myIssuerUniqueID As String = ""
        Private mySubjectUniqueID As String = ""
        Private myExtension As String = ""
#End Region

#Region " Prop"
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
#End Region

#Region " Method "
        Public Function Copy() As CSubjectPublicKeyInfo
            Dim objResult As New CSubjectPublicKeyInfo()
            ' A plain reference copy of each string is enough because strings cannot be changed in
            ' place.
            objResult.Algorithm = Me.Algorithm
            objResult.SubjectPublicKey = Me.SubjectPublicKey
            objResult.IssuerUniqueID = Me.IssuerUniqueID
            objResult.SubjectUniqueID = Me.SubjectUniqueID
            objResult.Extension = Me.Extension

            Return objResult
        End Function
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            ' objInfo must not be Nothing, and none of this instance's properties may be Nothing.
            ' Each comparison is ordinal and case-sensitive, so values differing only in letter
            ' case, such as "ab" and "AB", count as different.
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
                ' Extension is compared as one whole string, so any difference inside it, even
                ' reordered content, makes the two objects unequal.
                If Me.Extension.Equals(.Extension) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
