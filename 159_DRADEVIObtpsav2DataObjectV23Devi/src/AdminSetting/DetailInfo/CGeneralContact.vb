Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' This class is used to store the general contact information of a device
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo")> _
    Public Class CGeneralContact
        ''' <summary>
        ''' All nine strings start empty so Equals works on a new object. The setters accept Nothing
        ''' and Copy passes it through. Equals then throws NullReferenceException if this object
        ''' holds the Nothing; if only objInfo holds it, the comparison returns False.
        ''' </summary>
        Private mySiteName As String = ""
        Private myInfo As String = ""
        ''' <summary>
        ''' The URL and link fields are stored exactly as given. Nothing here checks their format.
        ''' </summary>
        Private myProductHelpUrl As String = ""
        Private myCorpUrl As String = ""
        Private mySupplyInfo As String = ""
        Private myPhoneNumber As String = ""
        Private myEmailAddress As String = ""
        Private myUtilityLink As String = ""
        Private myOnlineHelpUrl As String = ""


        ''' <summary>
        ''' Get or Set the SiteName setting of a device.
        ''' </summary>
        Public Property SiteName() As String
            Get
                Return mySiteName
            End Get
            Set(ByVal Value As String)
                mySiteName = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or Set the Info of a device.
        ''' </summary>
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or Set the ProductHelpUrl of a device.
        ''' </summary>
        Public Property ProductHelpUrl() As String
            Get
                Return myProductHelpUrl
            End Get
            Set(ByVal Value As String)
                myProductHelpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or Set the CorpUrl of a device.
        ''' </summary>
        Public Property CorpUrl() As String
            Get
                Return myCorpUrl
            End Get
            Set(ByVal Value As String)
                myCorpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or Set the SupplyInfo of a device.
        ''' </summary>
        Public Property SupplyInfo() As String
            Get
                Return mySupplyInfo
            End Get
            Set(ByVal Value As String)
                mySupplyInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or Set the service PhoneNumber information of a device.
        ''' </summary>
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal Value As String)
                myPhoneNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or Set the service EmailAddress information of a device.
        ''' </summary>
        Public Property EmailAddress() As String
            Get
                Return myEmailAddress
            End Get
            Set(ByVal Value As String)
                myEmailAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or Set the Webservice UtilityLink setting of a device.
        ''' </summary>
        Public Property UtilityLink() As String
            Get
                Return myUtilityLink
            End Get
            Set(ByVal Value As String)
                myUtilityLink = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or Set the Webservice OnlineHelpUrl setting of a device.
        ''' </summary>
        Public Property OnlineHelpUrl() As String
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal Value As String)
                myOnlineHelpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' Make a deep copy of this object 
        ''' </summary>
        ''' <returns>new cloned object</returns>
        Public Function Copy() As CGeneralContact
            ' Every member is an immutable string, so copying the references gives a fully
            ' independent object.
            Dim objInfo As New CGeneralContact

            With objInfo
                .SiteName = SiteName
                .Info = Info
                .ProductHelpUrl = ProductHelpUrl
                .CorpUrl = CorpUrl
                .SupplyInfo = SupplyInfo
                .PhoneNumber = PhoneNumber
                .EmailAddress = EmailAddress
                .UtilityLink = UtilityLink
                .OnlineHelpUrl = OnlineHelpUrl
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' Overloaded equal function.  Two objects will be equal when they have same values
        ''' </summary>
        ''' <param name="objInfo">the object will be compared with the current object.</param>
        ''' <returns><em>true</em> when they are same values, otherwise <em>false</em></returns>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean

            ' objInfo must not be Nothing. Each field is compared ordinally and case-sensitively,
            ' so addresses or URLs that differ only in letter case count as different. The first
            ' mismatch returns False.
            With objInfo
                If Not SiteName.Equals(.SiteName) Then Return False
                If Not Info.Equals(.Info) Then Return False
                If Not ProductHelpUrl.Equals(.ProductHelpUrl) Then Return False
                If Not CorpUrl.Equals(.CorpUrl) Then Return False
                If Not SupplyInfo.Equals(.SupplyInfo) Then Return False
                If Not PhoneNumber.Equals(.PhoneNumber) Then Return False
                If Not EmailAddress.Equals(.EmailAddress) Then Return False
                If Not UtilityLink.Equals(.UtilityLink) Then Return False
                If Not OnlineHelpUrl.Equals(.OnlineHelpUrl) Then Return False
            End With

            Return True

        End Function

    End Class
End Namespace
