#Region "NameSpace"
Namespace AdminInfo.ExternalCertificateInfo
#End Region


''' <summary>
''' Issuerエレメントを表すクラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(TypeName:="Issuer")> _
Public Class CIssuer

#Region " Field Declarations "

    ''' <summary>CommonName値の変数定義</summary>
    Private myCommonName As [String]

#End Region

#Region " Property "

    ''' <summary>
    '''   Gets or sets the value of CommonName attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property CommonName() As [String]

        Get
            Return Me.myCommonName
        End Get
        Set(ByVal Value As [String])
            Me.myCommonName = Value
        End Set

    End Property

    ''' <summary>OrganizationName値の変数定義</summary>
    Private myOrganization As [String]

    ''' <summary>
    '''   Gets or sets the value of Organization attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property Organization() As [String]
        Get
            Return Me.myOrganization
        End Get
        Set(ByVal Value As [String])
            Me.myOrganization = Value
        End Set
    End Property

    ''' <summary>OrganizationUnit値の変数定義</summary>
    Private myOrganizationUnit As [String]

    ''' <summary>
    '''   Gets or sets the value of OrganizationUnit attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property OrganizationUnit() As [String]
        Get
            Return Me.myOrganizationUnit
        End Get
        Set(ByVal Value As [String])
            Me.myOrganizationUnit = Value
        End Set
    End Property

    ''' <summary>CityName値の変数定義</summary>
    Private myCityName As [String]

    ''' <summary>
    '''   Gets or sets the value of CityName attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property CityName() As [String]
        Get
            Return Me.myCityName
        End Get
        Set(ByVal Value As [String])
            Me.myCityName = Value
        End Set
    End Property

    ''' <summary>StateName値の変数定義</summary>
    Private myStateName As [String]

    ''' <summary>
    '''   Gets or sets the value of StateName attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property StateName() As [String]
        Get
            Return Me.myStateName
        End Get
        Set(ByVal Value As [String])
            Me.myStateName = Value
        End Set
    End Property

    ''' <summary>CountryCode値の変数定義</summary>
    Private myCountryCode As [String]

    ''' <summary>
    '''   Gets or sets the value of CountryCode attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property CountryCode() As [String]
        Get
            ' CountryCode is stored exactly as given. Its length and case are not checked.
            Return Me.myCountryCode
        End Get
        Set(ByVal Value As [String])
            Me.myCountryCode = Value
        End Set
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' 初期コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' This type is written to XML as Issuer. All six name parts start as empty strings because
        ' Copy and Equals use them without a null check.
        Me.CommonName = ""
        Me.Organization = ""
        Me.OrganizationUnit = ""
        Me.CityName = ""
        Me.StateName = ""
        Me.CountryCode = ""
    End Sub

    ''' <summary>
    ''' オブジェクト複製メソッド
    ''' </summary>
    ''' <returns>オブジェクト</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CIssuer

        ' The copy is a new object holding the same six strings. Strings cannot change in place,
        ' so sharing them cannot let one object alter the other.
        Dim objInfo As New CIssuer

        With objInfo
            .CommonName = Me.CommonName
            .Organization = Me.Organization
            .OrganizationUnit = Me.OrganizationUnit
            .CityName = Me.CityName
            .StateName = Me.StateName
            .CountryCode = Me.CountryCode
        End With

        Return objInfo

    End Function

    ''' <summary>
    ''' オブジェクト比較メソッド
    ''' </summary>
    ''' <param name="objInfo">比較先オブジェクト</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CIssuer) As Boolean
        ' Two issuers are equal only when all six parts match exactly under ordinal,
        ' case-sensitive comparison; "Tokyo" and "tokyo" differ. objInfo must not be Nothing, and
        ' a part set to Nothing throws here.
        With objInfo
            If Not Me.CommonName.Equals(.CommonName) Then
                Return False
            ElseIf Not Me.Organization.Equals(.Organization) Then
                Return False
            ElseIf Not Me.OrganizationUnit.Equals(.OrganizationUnit) Then
                Return False
            ElseIf Not Me.CityName.Equals(.CityName) Then
                Return False
            ElseIf Not Me.StateName.Equals(.StateName) Then
                Return False
            ElseIf Not Me.CountryCode.Equals(.CountryCode) Then
                Return False
            End If
        End With
        Return True
    End Function

#End Region

End Class

End Namespace
