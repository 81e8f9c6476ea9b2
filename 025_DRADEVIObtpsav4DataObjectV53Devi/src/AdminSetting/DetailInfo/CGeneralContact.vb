Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo
''' <summary>
''' The XML type name is GeneralContact, not the class name CGeneralContact. Unlike the sibling
''' classes, no Namespace is set here. Changing either changes the serialized form.
''' </summary>
<XmlTypeAttribute(TypeName:="GeneralContact")> _
Public Class CGeneralContact
#Region "Constructor"

    ''' <summary>
    ''' Default constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' All ten fields start as "" so that Equals can call .Equals on Me's values. XmlSerializer
        ' keeps these defaults for elements missing from the XML.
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
#End Region

#Region "Public Method"
    ''' <summary>
    ''' copy from this instance and make another instance
    ''' </summary>
    ''' <returns>new instance</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CGeneralContact
        ' Every field is a String, so assigning each one gives a complete copy with nothing
        ' mutable shared. A new field needs a line here and in Equals.
        Dim Info As New CGeneralContact
        With Info
            'SiteName
            .SiteName = Me.SiteName
            'Info
            .Info = Me.Info
            'ProductHelpUrl
            .ProductHelpUrl = Me.ProductHelpUrl
            'CorpUrl
            .CorpUrl = Me.CorpUrl
            'SupplyInfo
            .SupplyInfo = Me.SupplyInfo
            'PhoneNumber
            .PhoneNumber = Me.PhoneNumber
            'EmailAddress
            .EmailAddress = Me.EmailAddress
            'UtilityLink
            .UtilityLink = Me.UtilityLink
            'OnlineHelpUrl
            .OnlineHelpUrl = Me.OnlineHelpUrl
            'DriverUrl
            .DriverUrl = Me.DriverUrl
        End With
        Return Info
    End Function

    ''' <summary>
    ''' Check other object and Return true if same
    ''' </summary>
    ''' <param name="objInfo">object to compare from me</param>
    ''' <returns>true:all values of argument are same as my values false:any value of argument is different</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean

        ' The comparison is ordinal and case-sensitive. For example, two URLs that differ only in
        ' host-name case count as different. A Nothing argument throws. A Nothing field on Me
        ' throws, while one only on the argument gives False.
        With objInfo
            'SiteName
            If Me.SiteName.Equals(.SiteName) = False Then
                Return False
            End If
            'Info
            If Me.Info.Equals(.Info) = False Then
                Return False
            End If
            'ProductHelpUrl
            If Me.ProductHelpUrl.Equals(.ProductHelpUrl) = False Then
                Return False
            End If
            'CorpUrl
            If Me.CorpUrl.Equals(.CorpUrl) = False Then
                Return False
            End If
            'SupplyInfo
            If Me.SupplyInfo.Equals(.SupplyInfo) = False Then
                Return False
            End If
            'PhoneNumber
            If Me.PhoneNumber.Equals(.PhoneNumber) = False Then
                Return False
            End If
            'EmailAddress
            If Me.EmailAddress.Equals(.EmailAddress) = False Then
                Return False
            End If
            'UtilityLink
            If Me.UtilityLink.Equals(.UtilityLink) = False Then
                Return False
            End If
            'OnlineHelpUrl
            If Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) = False Then
                Return False
            End If
            'DriverUrl
            If Me.DriverUrl.Equals(.DriverUrl) = False Then
                Return False
            End If
        End With
        Return True
    End Function

#End Region

#Region "Public Properties"
    ''' <summary>
    ''' SiteName Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SiteName() As String
        Set(ByVal Value As String)
            Me.mySiteName = Value
        End Set
        Get
            Return Me.mySiteName
        End Get
    End Property
    Private mySiteName As String

    ''' <summary>
    ''' Info Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Info() As String
        Set(ByVal Value As String)
            Me.myInfo = Value
        End Set
        Get
            Return Me.myInfo
        End Get
    End Property
    Private myInfo As String

    ''' <summary>
    ''' ProductHelpUrl Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ProductHelpUrl() As String
        Set(ByVal Value As String)
            Me.myProductHelpUrl = Value
        End Set
        Get
            Return Me.myProductHelpUrl
        End Get
    End Property
    Private myProductHelpUrl As String

    ''' <summary>
    ''' CorpUrl Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CorpUrl() As String
        Set(ByVal Value As String)
            Me.myCorpUrl = Value
        End Set
        Get
            Return Me.myCorpUrl
        End Get
    End Property
    Private myCorpUrl As String

    ''' <summary>
    ''' SupplyInfo Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SupplyInfo() As String
        Set(ByVal Value As String)
            Me.mySupplyInfo = Value
        End Set
        Get
            Return Me.mySupplyInfo
        End Get
    End Property
    Private mySupplyInfo As String

    ''' <summary>
    ''' PhoneNumber Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PhoneNumber() As String
        Set(ByVal Value As String)
            Me.myPhoneNumber = Value
        End Set
        Get
            Return Me.myPhoneNumber
        End Get
    End Property
    Private myPhoneNumber As String

    ''' <summary>
    ''' EmailAddress Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EmailAddress() As String
        Set(ByVal Value As String)
            Me.myEmailAddress = Value
        End Set
        Get
            Return Me.myEmailAddress
        End Get
    End Property
    Private myEmailAddress As String

    ''' <summary>
    ''' UtilityLink Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UtilityLink() As String
        Set(ByVal Value As String)
            Me.myUtilityLink = Value
        End Set
        Get
            Return Me.myUtilityLink
        End Get
    End Property
    Private myUtilityLink As String

    ''' <summary>
    ''' OnlineHelpUrl Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OnlineHelpUrl() As String
        Set(ByVal Value As String)
            Me.myOnlineHelpUrl = Value
        End Set
        Get
            Return Me.myOnlineHelpUrl
        End Get
    End Property
    Private myOnlineHelpUrl As String

    ''' <summary>
    ''' DriverUrl Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DriverUrl() As String
        Set(ByVal Value As String)
            Me.myDriverUrl = Value
        End Set
        Get
            Return Me.myDriverUrl
        End Get
    End Property
    Private myDriverUrl As String

#End Region

End Class
End Namespace
