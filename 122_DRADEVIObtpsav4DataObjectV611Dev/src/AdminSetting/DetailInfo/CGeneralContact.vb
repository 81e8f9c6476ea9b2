' Groups the contact details shown for a device as ten strings serialized under the XML type name
' GeneralContact: site name, info text, help, corporate, supply, utility, online-help and driver
' addresses, phone number and email. The constructor sets all ten to "", Copy moves each string to
' a new instance, and Equals compares them one by one. All three must therefore list the same ten
' properties.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' TypeName GeneralContact sets the XML type name apart from the class name, so renaming the
    ''' class leaves the XML unchanged.
    ''' </summary>
    <XmlType(TypeName:="GeneralContact")> Public Class CGeneralContact

        ''' <summary>
        ''' 【プロパティ】Site Name
        ''' </summary>
        Private mySiteName As String
        ''' <summary>
        ''' No property checks its value; any string, including Nothing, is stored as given. A
        ''' Nothing value on this instance makes Equals throw when it calls String.Equals on it.
        ''' </summary>
        Public Property SiteName() As String
            Get
                SiteName = mySiteName
            End Get
            Set(ByVal value As String)
                mySiteName = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Info
        ''' </summary>
        Private myInfo As String
        Public Property Info As String
            Get
                Info = myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Product Help
        ''' </summary>
        Private myProductHelpUrl As String
        ''' <summary>
        ''' URL-like values are kept as plain strings, and nothing parses or checks their format.
        ''' </summary>
        Public Property ProductHelpUrl() As String
            Get
                ProductHelpUrl = myProductHelpUrl
            End Get
            Set(ByVal value As String)
                myProductHelpUrl = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Corpo Http
        ''' </summary>
        Private myCorpUrl As String
        Public Property CorpUrl() As String
            Get
                CorpUrl = myCorpUrl
            End Get
            Set(ByVal value As String)
                myCorpUrl = value
            End Set
        End Property


        ''' <summary>
        ''' 【プロパティ】Supply Info
        ''' </summary>
        Private mySupplyInfo As String
        Public Property SupplyInfo() As String
            Get
                SupplyInfo = mySupplyInfo
            End Get
            Set(ByVal value As String)
                mySupplyInfo = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Phone Number
        ''' </summary>
        Private myPhoneNumber As String
        ''' <summary>
        ''' PhoneNumber and EmailAddress are also unchecked text, compared exactly by Equals.
        ''' </summary>
        Public Property PhoneNumber() As String
            Get
                PhoneNumber = myPhoneNumber
            End Get
            Set(ByVal value As String)
                myPhoneNumber = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Email Address
        ''' </summary>
        Private myEmailAddress As String
        Public Property EmailAddress() As String
            Get
                EmailAddress = myEmailAddress
            End Get
            Set(ByVal value As String)
                myEmailAddress = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Utility Link
        ''' </summary>
        Private myUtilityLink As String
        Public Property UtilityLink() As String
            Get
                UtilityLink = myUtilityLink
            End Get
            Set(ByVal value As String)
                myUtilityLink = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Online Help
        ''' </summary>
        Private myOnlineHelpUrl As String
        Public Property OnlineHelpUrl() As String
            Get
                OnlineHelpUrl = myOnlineHelpUrl
            End Get
            Set(ByVal value As String)
                myOnlineHelpUrl = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Driver Url
        ''' </summary>
        Private myDriverUrl As String
        ''' <summary>
        ''' DriverUrl is last in the constructor, Copy and Equals. A new property must be added to
        ''' all three to be copied and compared.
        ''' </summary>
        Public Property DriverUrl() As String
            Get
                DriverUrl = myDriverUrl
            End Get
            Set(ByVal value As String)
                myDriverUrl = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Starting every field at "" lets Equals call String.Equals on a new instance without
            ' a null check. Elements missing from the XML keep this empty value.
            Me.mySiteName = ""
            Me.myInfo = ""
            Me.myProductHelpUrl = ""
            Me.myCorpUrl = ""
            Me.mySupplyInfo = ""
            Me.myPhoneNumber = ""
            Me.myEmailAddress = ""
            Me.myUtilityLink = ""
            Me.myOnlineHelpUrl = ""
            Me.myDriverUrl = ""
        End Sub

        ''' <summary>
        ''' コピーメソッド。属性値を全てコピーする。
        ''' </summary>
        Public Function Copy() As CGeneralContact
            ' The new instance's "" defaults are all overwritten below. Because strings are
            ' immutable, sharing the references gives the copy independent values.
            Dim ret As New CGeneralContact

            With ret
                .SiteName = Me.SiteName
                .Info = Me.Info
                .ProductHelpUrl = Me.ProductHelpUrl
                .CorpUrl = Me.CorpUrl
                .SupplyInfo = Me.SupplyInfo
                .PhoneNumber = Me.PhoneNumber
                .EmailAddress = Me.EmailAddress
                .UtilityLink = Me.UtilityLink
                .OnlineHelpUrl = Me.OnlineHelpUrl
                .DriverUrl = Me.DriverUrl
            End With
            Copy = ret
        End Function

        ''' <summary>
        ''' オブジェクトが等しいかの判定を行う
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            ' objInfo must not be Nothing. Each check is an ordinal, case-sensitive String.Equals
            ' that returns False at the first difference. For example, two contacts that are equal
            ' except for PhoneNumber return False on the sixth check. This is not an override, so
            ' calls through an Object reference use the inherited Equals.
            With objInfo

                If Not Me.SiteName.Equals(.SiteName) Then Return False
                If Not Me.Info.Equals(.Info) Then Return False
                If Not Me.ProductHelpUrl.Equals(.ProductHelpUrl) Then Return False
                If Not Me.CorpUrl.Equals(.CorpUrl) Then Return False
                If Not Me.SupplyInfo.Equals(.SupplyInfo) Then Return False
                If Not Me.PhoneNumber.Equals(.PhoneNumber) Then Return False
                If Not Me.EmailAddress.Equals(.EmailAddress) Then Return False
                If Not Me.UtilityLink.Equals(.UtilityLink) Then Return False
                If Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) Then Return False
                If Not Me.DriverUrl.Equals(.DriverUrl) Then Return False
            End With
            ' Reached only when all ten strings match.
            Return True
        End Function


    End Class

End Namespace
