#Region "NameSpace"
Namespace AdminSetting.ExternalCertificateInfo
#End Region

''' <summary>
''' Summary of one certificate. Issuer and Subject are plain strings here, while ValidStart and
''' ValidEnd are CValidDate objects.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="ExternalCertificateInfo")> _
Public Class CExternalCertificateInfo

#Region " Field Declarations "

    ''' <summary>CertId値の変数定義</summary>
    Private myCertId As [String]

#End Region

#Region " Property "

    ''' <summary>
    '''   Gets or sets the value of CertId attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property CertId() As [String]

        Get
            Return Me.myCertId
        End Get
        Set(ByVal Value As [String])
            Me.myCertId = Value
        End Set

    End Property

    ''' <summary>Issuer値の変数定義</summary>
    Private myIssuer As [String]

    ''' <summary>
    '''   Gets or sets the value of Issuer attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property Issuer() As [String]
        Get
            Return Me.myIssuer
        End Get
        Set(ByVal Value As [String])
            Me.myIssuer = Value
        End Set
    End Property

    ''' <summary>Subject値の変数定義</summary>
    Private mySubject As [String]

    ''' <summary>
    '''   Gets or sets the value of Subject attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property Subject() As [String]
        Get
            Return Me.mySubject
        End Get
        Set(ByVal Value As [String])
            Me.mySubject = Value
        End Set
    End Property

    ''' <summary>ValidStart値の変数定義</summary>
    Private myValidStart As CValidDate

    ''' <summary>
    '''   Gets or sets the value of ValidStart attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(ElementName:="ValidStart")> _
    Public Property ValidStart() As CValidDate
        Get
            ' The XML element names ValidStart and ValidEnd come from the XmlElement attributes.
            ' Renaming these properties leaves the XML unchanged.
            Return Me.myValidStart
        End Get
        Set(ByVal Value As CValidDate)
            Me.myValidStart = Value
        End Set
    End Property

    ''' <summary>ValidEnd値の変数定義</summary>
    Private myValidEnd As CValidDate

    ''' <summary>
    '''   Gets or sets the value of ValidEnd attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(ElementName:="ValidEnd")> _
    Public Property ValidEnd() As CValidDate
        Get
            Return Me.myValidEnd
        End Get
        Set(ByVal Value As CValidDate)
            Me.myValidEnd = Value
        End Set
    End Property

    ''' <summary>
    '''   Gets or sets the value of CertType attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Private myCertType As String

    ''' <summary>
    ''' Known CertType values. The CertType setter accepts any string, so values outside this list
    ''' are stored unchanged.
    ''' </summary>
    Public Const CertTypeRoot As String = "Root"
    Public Const CertTypeIntermediate As String = "Intermediate"
    Public Const CertTypeEntity As String = "Entity"
    Public Const CertTypeRemotePanelRoot As String = "RemotePanelRoot"
    Public Const CertTypeRemotePanelIntermediate As String = "RemotePanelIntermediate"
    Public Const CertTypeUntrusted As String = "Untrusted"
    Public Const CertTypeDevice As String = "Device"

    Public Property CertType() As String
        Get
            Return myCertType
        End Get
        Set(ByVal value As String)
            myCertType = value
        End Set
    End Property

    ''' <summary>
    '''   Gets or sets the value of SubjectEmailAddress attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Private mySubjectEmailAddress As String

    Public Property SubjectEmailAddress() As String
        Get
            Return mySubjectEmailAddress
        End Get
        Set(ByVal value As String)
            mySubjectEmailAddress = value
        End Set
    End Property
    ''' <summary>編集フラグ</summary>
    Public Property EditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NoEdit

    ''' <summary>証明書の生データ</summary>
    Public Property CertRawData() As Byte()

    ''' <summary>発行者・サブジェクトの詳細</summary>
    Public Property ExternalCertificateDetails() As New CExternalCertificateDetails

#End Region

#Region "Method"

    ''' <summary>
    ''' 初期コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Both dates start as empty CValidDate objects and every string starts empty, because Copy
        ' and Equals call into them without null checks.
        Me.CertId = ""
        Me.Issuer = ""
        Me.Subject = ""
        Me.ValidStart = New CValidDate
        Me.ValidEnd = New CValidDate
        Me.CertType = String.Empty
        Me.SubjectEmailAddress = String.Empty
    End Sub

    Public Function Copy() As CExternalCertificateInfo
        Dim objInfo As New CExternalCertificateInfo
        With objInfo
            .CertId = Me.CertId
            .Issuer = Me.Issuer
            .Subject = Me.Subject
            ' The dates are copied with their own Copy so the new object does not share them with
            ' this one.
            .ValidStart = Me.ValidStart.Copy()
            .ValidEnd = Me.ValidEnd.Copy()
            .CertType = Me.CertType
            .SubjectEmailAddress = Me.SubjectEmailAddress
            .EditFlag = Me.EditFlag
            If Me.CertRawData IsNot Nothing Then .CertRawData = CType(Me.CertRawData.Clone(), Byte())
            .ExternalCertificateDetails = Me.ExternalCertificateDetails.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Fields are compared in order with ordinal, case-sensitive equality. ValidStart and ValidEnd
    ''' compare text parts, not parsed dates. objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CExternalCertificateInfo) As Boolean
        With objInfo
            If Not Me.CertId.Equals(.CertId) Then
                Return False
            ElseIf Not Me.Issuer.Equals(.Issuer) Then
                Return False
            ElseIf Not Me.Subject.Equals(.Subject) Then
                Return False
            ElseIf Not Me.ValidStart.Equals(.ValidStart) Then
                Return False
            ElseIf Not Me.ValidEnd.Equals(.ValidEnd) Then
                Return False
            ElseIf Not Me.CertType.Equals(.CertType) Then
                Return False
            ElseIf Not Me.SubjectEmailAddress.Equals(.SubjectEmailAddress) Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' The key that finds one certificate on several devices: its type, issuer, subject and
    ''' validity, which the device's own CertId does not share across devices.
    ''' </summary>
    Public Function GetKeyString() As String
        Return String.Join(vbTab, New String() {Me.CertType, Me.Issuer, Me.Subject, _
            Me.ValidStart.Year & Me.ValidStart.Month & Me.ValidStart.Day & Me.ValidStart.Hour & Me.ValidStart.Minute & Me.ValidStart.Second, _
            Me.ValidEnd.Year & Me.ValidEnd.Month & Me.ValidEnd.Day & Me.ValidEnd.Hour & Me.ValidEnd.Minute & Me.ValidEnd.Second})
    End Function

#End Region

End Class

End Namespace
