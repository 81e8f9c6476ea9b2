' Holds ten text fields describing a support contact as an XML-serializable object: a site name,
' info text, several web addresses, supply information, a phone number, an email address and a
' utility link. It is nested in CDeviceGeneralInfo, which clones it through Copy and compares it
' through Equals, so both methods must cover every field. All fields default to an empty string
' and are stored exactly as given, with no format check on the addresses or the phone number.
Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' ProductSupportのデータクラスです。
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo")> _
    Public Class CGeneralContact

#Region "Member"

        ''' <summary>
        ''' Every field starts as an empty string, so Copy and Equals work on a new instance; Equals
        ''' dereferences each field on this side, so a Nothing assigned through a setter makes it
        ''' throw.
        ''' </summary>
        Private mySiteName As String = ""
        Private myInfo As String = ""
        ''' <summary>
        ''' The URL fields are plain strings; nothing here checks that they are well-formed
        ''' addresses.
        ''' </summary>
        Private myProductHelpUrl As String = ""
        Private myCorpUrl As String = ""
        Private mySupplyInfo As String = ""
        Private myPhoneNumber As String = ""
        Private myEmailAddress As String = ""
        Private myUtilityLink As String = ""
        Private myOnlineHelpUrl As String = ""
        Private myDriverUrl As String = ""

#End Region

#Region "Property"

        ''' <summary>Site Name</summary>
        ''' <value>Site Name</value>
        ''' <returns>Site Name</returns>
        ''' <remarks></remarks>
        Public Property SiteName() As String
            Get
                Return Me.mySiteName
            End Get
            Set(ByVal Value As String)
                ' Getters and setters pass values through without trimming, so surrounding
                ' whitespace is kept and takes part in Equals.
                Me.mySiteName = Value
            End Set
        End Property

        ''' <summary>Infoのデータ</summary>
        ''' <value>Infoのデータ</value>
        ''' <returns>Infoのデータ</returns>
        ''' <remarks></remarks>
        Public Property Info() As String
            Get
                Return Me.myInfo
            End Get
            Set(ByVal Value As String)
                Me.myInfo = Value
            End Set
        End Property

        ''' <summary>ProductHelpUrlのデータ</summary>
        ''' <value>ProductHelpUrlのデータ</value>
        ''' <returns>ProductHelpUrlのデータ</returns>
        ''' <remarks></remarks>
        Public Property ProductHelpUrl() As String
            Get
                Return Me.myProductHelpUrl
            End Get
            Set(ByVal Value As String)
                Me.myProductHelpUrl = Value
            End Set
        End Property

        ''' <summary>CorpUrlのデータ</summary>
        ''' <value>CorpUrlのデータ</value>
        ''' <returns>CorpUrlのデータ</returns>
        ''' <remarks></remarks>
        Public Property CorpUrl() As String
            Get
                Return Me.myCorpUrl
            End Get
            Set(ByVal Value As String)
                Me.myCorpUrl = Value
            End Set
        End Property

        ''' <summary>SupplyInfoのデータ</summary>
        ''' <value>SupplyInfoのデータ</value>
        ''' <returns>SupplyInfoのデータ</returns>
        ''' <remarks></remarks>
        Public Property SupplyInfo() As String
            Get
                Return Me.mySupplyInfo
            End Get
            Set(ByVal Value As String)
                Me.mySupplyInfo = Value
            End Set
        End Property

        ''' <summary>PhoneNumberのデータ</summary>
        ''' <value>PhoneNumberのデータ</value>
        ''' <returns>PhoneNumberのデータ</returns>
        ''' <remarks></remarks>
        Public Property PhoneNumber() As String
            Get
                Return Me.myPhoneNumber
            End Get
            Set(ByVal Value As String)
                Me.myPhoneNumber = Value
            End Set
        End Property

        ''' <summary>EmailAddressのデータ</summary>
        ''' <value>EmailAddressのデータ</value>
        ''' <returns>EmailAddressのデータ</returns>
        ''' <remarks></remarks>
        Public Property EmailAddress() As String
            Get
                Return Me.myEmailAddress
            End Get
            Set(ByVal Value As String)
                Me.myEmailAddress = Value
            End Set
        End Property

        ''' <summary>UtilityLinkのデータ</summary>
        ''' <value>UtilityLinkのデータ</value>
        ''' <returns>UtilityLinkのデータ</returns>
        ''' <remarks></remarks>
        Public Property UtilityLink() As String
            Get
                Return Me.myUtilityLink
            End Get
            Set(ByVal Value As String)
                Me.myUtilityLink = Value
            End Set
        End Property

        ''' <summary>OnlineHelpUrlのデータ</summary>
        ''' <value>OnlineHelpUrlのデータ</value>
        ''' <returns>OnlineHelpUrlのデータ</returns>
        ''' <remarks></remarks>
        Public Property OnlineHelpUrl() As String
            Get
                Return Me.myOnlineHelpUrl
            End Get
            Set(ByVal Value As String)
                Me.myOnlineHelpUrl = Value
            End Set
        End Property

        ''' <summary>DriverUrlのデータ</summary>
        ''' <value>DriverUrlのデータ</value>
        ''' <returns>DriverUrlのデータ</returns>
        ''' <remarks></remarks>
        Public Property DriverUrl() As String
            Get
                Return Me.myDriverUrl
            End Get
            Set(ByVal Value As String)
                Me.myDriverUrl = Value
            End Set
        End Property

#End Region

#Region "constructor"
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'プロパティー初期設定
        End Sub
#End Region

#Region "method"
        ''' <summary>
        ''' データー複製処理
        ''' </summary>
        ''' <returns>複製本体</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CGeneralContact
            ' Copies field by field through the properties; strings are immutable, so sharing them
            ' does not tie the clone to later edits of this object.
            Dim objCopy As New CGeneralContact

            With objCopy
                .SiteName = Me.SiteName
                .Info = Me.Info
                .ProductHelpUrl = Me.ProductHelpUrl
                .CorpUrl = Me.CorpUrl
                .SupplyInfo = Me.SupplyInfo
                .PhoneNumber = Me.PhoneNumber
                .EmailAddress = Me.EmailAddress
                .UtilityLink = Me.UtilityLink
                .OnlineHelpUrl = Me.OnlineHelpUrl
                ' Any new field must also be copied here, or the clone comes back with that field
                ' empty, the constructor default.
                .DriverUrl = Me.DriverUrl
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean

            ' objInfo must not be Nothing, since the first check reads .SiteName from it. Fields
            ' are compared with ordinal, case-sensitive String.Equals in the same order as Copy,
            ' returning False at the first mismatch.
            With objInfo
                If Not Me.SiteName.Equals(.SiteName) Then Return False

                If Not Me.Info.Equals(.Info) Then Return False

                ' URLs are compared as raw text, so addresses that differ only in letter case or a
                ' trailing slash count as different.
                If Not Me.ProductHelpUrl.Equals(.ProductHelpUrl) Then Return False

                If Not Me.CorpUrl.Equals(.CorpUrl) Then Return False

                If Not Me.SupplyInfo.Equals(.SupplyInfo) Then Return False

                ' Phone numbers are compared as text too, so "12-34" and "1234" do not match.
                If Not Me.PhoneNumber.Equals(.PhoneNumber) Then Return False

                If Not Me.EmailAddress.Equals(.EmailAddress) Then Return False

                If Not Me.UtilityLink.Equals(.UtilityLink) Then Return False

                If Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) Then Return False

                ' DriverUrl is the last field checked.
                If Not Me.DriverUrl.Equals(.DriverUrl) Then Return False

            End With
            ' Reached only when all ten fields are equal; two new instances compare equal because
            ' every field is an empty string.
            Return True
        End Function

#End Region

    End Class

End Namespace
