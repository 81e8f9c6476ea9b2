' Two serializable certificate detail records: a validity window held as notBefore and notAfter
' strings, and subject public key information held as five strings. Both start every field as an
' empty string. Both copy by assigning each string to a new instance and compare all fields
' ordinally in declaration order, returning False at the first difference. GetTerm joins the
' validity bounds into one display string.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
    <XmlType( _
         Namespace:="DataObjectV52.Device.AdminInfo.Certificate" _
         )> _
    Public Class CCertificateInfValidity

#Region "Property"
        ''' <summary>
        ''' The property names begin with a lower-case letter, and by XmlSerializer's defaults the
        ''' element names follow the property names, so renaming these properties changes the XML.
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

#End Region

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CCertificateInfValidity
            Dim myInfo As CCertificateInfValidity = New _
             CCertificateInfValidity()
            With myInfo
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return myInfo
        End Function

        ''' <summary>
        ''' 有効期間の文字列取得
        ''' </summary>
        Public Function GetTerm() As String
            ' Joins the stored text without parsing it: notBefore X and notAfter Y give X - Y, and
            ' two empty fields give only the separator with a space on each side.
            Return mynotBefore & " - " & mynotAfter
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            With objInfo
                ' Each If Not line returns at the first mismatch; objInfo must not be Nothing,
                ' because its fields are read through With.
                If Not Me.notBefore.Equals(.notBefore) Then Return False
                If Not Me.notAfter.Equals(.notAfter) Then Return False
            End With
            Return True
        End Function

#End Region
    End Class

    <XmlType( _
    Namespace:="DataObjectV52.Device.AdminInfo.Certificate" _
    )> _
    Public Class CSubjectPublicKeyInfo

#Region "Property"
        ''' <summary>
        ''' Each field is kept as text exactly as it was set; no parsing or format check happens
        ''' here.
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

#End Region

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CSubjectPublicKeyInfo
            Dim myInfo As CSubjectPublicKeyInfo = New _
             CSubjectPublicKeyInfo()
            ' All five strings are assigned directly, so the copy compares equal to this instance
            ' under Equals right after it is created.
            With myInfo
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With
            Return myInfo
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            With objInfo
                ' Comparison is ordinal and case-sensitive, so key text that differs only in
                ' letter case or surrounding whitespace makes the records unequal.
                If Not Me.Algorithm.Equals(.Algorithm) Then Return False
                If Not Me.SubjectPublicKey.Equals(.SubjectPublicKey) Then Return False
                If Not Me.IssuerUniqueID.Equals(.IssuerUniqueID) Then Return False
                If Not Me.SubjectUniqueID.Equals(.SubjectUniqueID) Then Return False
                If Not Me.Extension.Equals(.Extension) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
