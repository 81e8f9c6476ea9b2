' Holds a set of general contact and web-link texts as ten string properties for XML
' serialization. Each field starts as an empty string. Copy builds a new instance and assigns all
' ten values, and Equals compares the same ten in the same order with case-sensitive
' String.Equals, stopping at the first difference.
Namespace AdminSetting.DetailInfo
''' <summary>
''' Renames the XML type to GeneralContact and sets a type name but no XML namespace.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="GeneralContact")> _
Public Class CGeneralContact

    ''' <summary>
    ''' Empty-string defaults keep Equals usable on a new or partly deserialized instance, since it
    ''' calls Equals on these values.
    ''' </summary>
    Private mySiteName As String = ""
    Private myInfo As String = ""
    Private myProductHelpUrl As String = ""
    Private myCorpUrl As String = ""
    Private mySupplyInfo As String = ""
    Private myPhoneNumber As String = ""
    Private myEmailAddress As String = ""
    Private myUtilityLink As String = ""
    Private myOnlineHelpUrl As String = ""
    Private myDriverUrl As String = ""

    Public Property SiteName() As String
        Get
            Return Me.mySiteName
        End Get
        Set(ByVal value As String)
            Me.mySiteName = value
        End Set
    End Property
    ''' <summary>
    ''' Info is a plain string property; inside Copy's With block, .Info refers to the new object's
    ''' property, while Me.Info reads this one.
    ''' </summary>
    Public Property Info() As String
        Get
            Return Me.myInfo
        End Get
        Set(ByVal value As String)
            Me.myInfo = value
        End Set
    End Property
    Public Property ProductHelpUrl() As String
        Get
            Return Me.myProductHelpUrl
        End Get
        Set(ByVal value As String)
            Me.myProductHelpUrl = value
        End Set
    End Property
    Public Property CorpUrl() As String
        Get
            Return Me.myCorpUrl
        End Get
        Set(ByVal value As String)
            Me.myCorpUrl = value
        End Set
    End Property
    Public Property SupplyInfo() As String
        Get
            Return Me.mySupplyInfo
        End Get
        Set(ByVal value As String)
            Me.mySupplyInfo = value
        End Set
    End Property
    Public Property PhoneNumber() As String
        Get
            Return Me.myPhoneNumber
        End Get
        Set(ByVal value As String)
            Me.myPhoneNumber = value
        End Set
    End Property
    Public Property EmailAddress() As String
        Get
            Return Me.myEmailAddress
        End Get
        Set(ByVal value As String)
            Me.myEmailAddress = value
        End Set
    End Property
    Public Property UtilityLink() As String
        Get
            Return Me.myUtilityLink
        End Get
        Set(ByVal value As String)
            Me.myUtilityLink = value
        End Set
    End Property
    Public Property OnlineHelpUrl() As String
        Get
            Return Me.myOnlineHelpUrl
        End Get
        Set(ByVal value As String)
            Me.myOnlineHelpUrl = value
        End Set
    End Property
    Public Property DriverUrl() As String
        Get
            Return Me.myDriverUrl
        End Get
        Set(ByVal value As String)
            Me.myDriverUrl = value
        End Set
    End Property


    ''' <summary>
    ''' Strings are immutable, so assigning them is enough to make the copy independent of this
    ''' instance. A new field must be added both here and in Equals.
    ''' </summary>
    Public Function Copy() As CGeneralContact
        Dim Info As New CGeneralContact()

        With Info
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

        Return Info
    End Function
    ''' <summary>
    ''' objInfo must not be Nothing. A Nothing string on objInfo's side compares as unequal, while a
    ''' Nothing on this side raises NullReferenceException. Example: PhoneNumber "123" against "123
    ''' " fails at the sixth check and returns False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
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

        Return True
    End Function

End Class
End Namespace
