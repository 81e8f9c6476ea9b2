' Holds five certificate text fields, all starting as empty strings, under the
' DataObjectV5211.Device.AdminInfo.Certificate XML namespace: the algorithm, the subject public
' key, the issuer and subject unique IDs, and the extension. Copy and Equals treat them as opaque
' strings, so no value is parsed or checked for format.
Namespace AdminInfo.Certificate
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Certificate")> _
Public Class CSubjectPublicKeyInfo
#Region "メンバー定義"

    Private myAlgorithm As String = ""
    Private mySubjectPublicKey As String = ""
    Private myIssuerUniqueID As String = ""
    Private mySubjectUniqueID As String = ""
    Private myExtension As String = ""

#End Region

#Region "プロパティ定義"

    ''' <summary>
    ''' These properties have no access modifier and so are Public. With no XML attributes, each one
    ''' is written under its own property name.
    ''' </summary>
    Property Algorithm() As String
        Get
            Return myAlgorithm
        End Get
        Set(ByVal Value As String)
            myAlgorithm = Value
        End Set
    End Property

    Property SubjectPublicKey() As String
        Get
            Return mySubjectPublicKey
        End Get
        Set(ByVal Value As String)
            mySubjectPublicKey = Value
        End Set
    End Property

    Property IssuerUniqueID() As String
        Get
            Return myIssuerUniqueID
        End Get
        Set(ByVal Value As String)
            myIssuerUniqueID = Value
        End Set
    End Property

    Property SubjectUniqueID() As String
        Get
            Return mySubjectUniqueID
        End Get
        Set(ByVal Value As String)
            mySubjectUniqueID = Value
        End Set
    End Property

    Property Extension() As String
        Get
            Return myExtension
        End Get
        Set(ByVal Value As String)
            myExtension = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "メソッド定義"

    ' メソッド
    Public Function Copy() As CSubjectPublicKeyInfo
        ' Strings are immutable, so copying the five references gives an object that later changes
        ' here cannot affect.
        Dim obj As CSubjectPublicKeyInfo
        obj = New CSubjectPublicKeyInfo()
        With obj
            .Algorithm = Me.Algorithm
            .SubjectPublicKey = Me.SubjectPublicKey
            .IssuerUniqueID = Me.IssuerUniqueID
            .SubjectUniqueID = Me.SubjectUniqueID
            .Extension = Me.Extension
        End With
        Return obj
    End Function
    ''' <summary>
    ''' Compares the five values in declared order with ordinal, case-sensitive String.Equals and
    ''' returns False at the first difference, so the texts "AB" and "ab" count as unequal. objInfo
    ''' must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
        Dim target As CSubjectPublicKeyInfo = CType(objInfo, CSubjectPublicKeyInfo)

        If (Me.Algorithm.Equals(target.Algorithm) = False) Then Return False
        If (Me.SubjectPublicKey.Equals(target.SubjectPublicKey) = False) Then Return False
        If (Me.IssuerUniqueID.Equals(target.IssuerUniqueID) = False) Then Return False
        If (Me.SubjectUniqueID.Equals(target.SubjectUniqueID) = False) Then Return False
        If (Me.Extension.Equals(target.Extension) = False) Then Return False
        Return True
    End Function

#End Region
End Class
End Namespace
