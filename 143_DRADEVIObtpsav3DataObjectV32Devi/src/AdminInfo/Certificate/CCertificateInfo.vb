' Holds two certificate fragments as plain strings. CCertificateInfValidity keeps the start and
' end of the validity period and can join them into one display string. CSubjectPublicKeyInfo
' keeps the key algorithm, key, unique IDs and extension. Both classes seed their fields from
' private constants, copy field by field, and compare with String.Equals in declaration order,
' returning False at the first difference.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate

    ''' <summary>
    ''' CertificateInfノード children<Validity>ノード　構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity
        Inherits Object


#Region "変数"

        ''' <summary>
        ''' Both fields start from the constants below and may later be set to any string, including
        ''' Nothing, through the properties.
        ''' </summary>
        Private mynotBefore As String
        Private mynotAfter As String

#End Region

#Region "定数"

        '有効期間
        Private Const cNotBefore = ""
        Private Const cNotAfter = ""

#End Region


#Region "プロパティ"

        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
        End Property
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal Value As String)
                mynotAfter = Value
            End Set
        End Property

#End Region


#Region "Constructor"

        ''' <summary>
        ''' 初期化
        ''' </summary>
        Public Sub New()
            ' Every field is assigned here from a constant, so no field is left unassigned on a
            ' new instance; Equals relies on Me's fields being non-Nothing.
            mynotBefore = cNotBefore
            mynotAfter = cNotAfter
        End Sub

#End Region

#Region "IEqualable/IClone"

        ''' <summary>
        ''' Strings are immutable, so copying the references gives an object that cannot be changed
        ''' through the original.
        ''' </summary>
        Public Function Copy() As CCertificateInfValidity
            Dim objInfo As New CCertificateInfValidity

            With objInfo
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With

            Return objInfo
        End Function
        ''' <summary>
        ''' 比較 
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            ' String.Equals here is ordinal and case-sensitive. A Nothing field on Me makes the
            ' call throw, while a Nothing field on objInfo just compares unequal. objInfo itself
            ' must not be Nothing.
            With objInfo
                If Not Me.notBefore.Equals(.notBefore) Then
                    Return False
                ElseIf Not Me.notAfter.Equals(.notAfter) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

#Region "独自"
        ''' <summary>
        ''' Joins the two bounds with " - " between them: for notBefore "X" and notAfter "Y" the
        ''' result is "X - Y". Nothing is parsed or checked, so the text appears exactly as stored,
        ''' and a Nothing bound adds no text because VB string concatenation treats Nothing as
        ''' empty.
        ''' </summary>
        Public Function GetTerm() As String
            Dim temp As String = Me.mynotBefore + " - " + Me.mynotAfter
            Return temp
        End Function
#End Region

    End Class

    ''' <summary>
    ''' CertificateInfノード children<SubjectPublicKeyInfo>ノード　構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo
        Inherits Object

#Region "変数"

        ''' <summary>
        ''' All five values are kept as opaque strings; nothing in this class checks or decodes
        ''' them.
        ''' </summary>
        Private myAlgorithm As String
        Private mySubjectPublicKey As String
        Private myIssuerUniqueID As String
        Private mySubjectUniqueID As String
        Private myExtension As String

#End Region

#Region "定数"

        '公開鍵情報
        Private Const cAlgorithm = ""
        Private Const cSubjectPublicKey = ""
        Private Const cIssuerUniqueID = ""
        Private Const cSubjectUniqueID = ""
        Private Const cExtension = ""

#End Region

#Region "プロパティ"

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

#End Region


#Region "Constructor"

        ''' <summary>
        ''' 初期化
        ''' </summary>
        Public Sub New()
            ' Each field is assigned from its constant so a new instance can be compared at once.
            myAlgorithm = cAlgorithm
            mySubjectPublicKey = cSubjectPublicKey
            myIssuerUniqueID = cIssuerUniqueID
            mySubjectUniqueID = cSubjectUniqueID
            myExtension = cExtension
        End Sub

#End Region

#Region "IEqualable/IClone"

        ''' <summary>
        ''' Field-by-field copy; the new object shares only immutable strings with Me.
        ''' </summary>
        Public Function Copy() As CSubjectPublicKeyInfo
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
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            ' Compares Algorithm, SubjectPublicKey, IssuerUniqueID, SubjectUniqueID and Extension
            ' in that order with case-sensitive String.Equals, stopping at the first mismatch. As
            ' in the validity class, Me's fields and objInfo must not be Nothing.
            With objInfo
                If Not Me.Algorithm.Equals(.Algorithm) Then
                    Return False
                ElseIf Not Me.SubjectPublicKey.Equals(.SubjectPublicKey) Then
                    Return False
                ElseIf Not Me.IssuerUniqueID.Equals(.IssuerUniqueID) Then
                    Return False
                ElseIf Not Me.SubjectUniqueID.Equals(.SubjectUniqueID) Then
                    Return False
                ElseIf Not Me.Extension.Equals(.Extension) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region


    End Class

End Namespace
