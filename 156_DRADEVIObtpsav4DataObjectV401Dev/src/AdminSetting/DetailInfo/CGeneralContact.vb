Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' Class General Contact information
    ''' </summary>
    ''' <remarks>Treated as data class</remarks>
    <XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

#Region "Member variable"
        ''' <summary>D Site Name</summary>
        Private mySiteName As String = ""
        ''' <summary>D Info</summary>
        Private myInfo As String = ""
        ''' <summary>D Product Help URL</summary>
        Private myProductHelpUrl As String = ""
        ''' <summary>D Corp URL</summary>
        Private myCorpUrl As String = ""
        ''' <summary>D Supply Info</summary>
        Private mySupplyInfo As String = ""
        ''' <summary>D Phone Number</summary>
        Private myPhoneNumber As String = ""
        ''' <summary>D Email Address</summary>
        Private myEmailAddress As String = ""
        ''' <summary>D Utility Link</summary>
        Private myUtilityLink As String = ""
        ''' <summary>D Online Help URL</summary>
        Private myOnlineHelpUrl As String = ""
        ''' <summary>D Driver URL</summary>
        Private myDriverUrl As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' R Site Name
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property SiteName() As String
            Get
                ' XmlType maps this class to the XML type name GeneralContact instead of
                ' CGeneralContact. Changing TypeName changes the type name in the serialized XML.
                ' Every field starts as "", so two new instances compare equal.
                Return mySiteName
            End Get
            Set(ByVal Value As String)
                ' Nothing is stored as given, and Equals then throws on this field. Keep the value
                ' a string, possibly "".
                mySiteName = Value
            End Set
        End Property

        ''' <summary>
        ''' R Info
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' R Product Help URL
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property ProductHelpUrl() As String
            Get
                Return myProductHelpUrl
            End Get
            Set(ByVal Value As String)
                myProductHelpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' R Corp URL
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property CorpUrl() As String
            Get
                Return myCorpUrl
            End Get
            Set(ByVal Value As String)
                myCorpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' R Supply Info
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property SupplyInfo() As String
            Get
                Return mySupplyInfo
            End Get
            Set(ByVal Value As String)
                mySupplyInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' R Phone Number
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal Value As String)
                myPhoneNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' R EmailAddress
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property EmailAddress() As String
            Get
                Return myEmailAddress
            End Get
            Set(ByVal Value As String)
                myEmailAddress = Value
            End Set
        End Property


        ''' <summary>
        ''' R Utility Link
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property UtilityLink() As String
            Get
                Return myUtilityLink
            End Get
            Set(ByVal Value As String)
                myUtilityLink = Value
            End Set
        End Property

        ''' <summary>
        ''' R Online Help URL
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property OnlineHelpUrl() As String
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal Value As String)
                myOnlineHelpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' R Driver URL
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property DriverUrl() As String
            Get
                Return myDriverUrl
            End Get
            Set(ByVal Value As String)
                myDriverUrl = Value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' Copy Method (deep copy)
        ''' </summary>
        ''' <returns>Copy object</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CGeneralContact
            ' All ten members are immutable strings, so plain assignment yields a copy that shares
            ' nothing changeable with the source.
            Dim objWork As New CGeneralContact
            With objWork
                .SiteName = SiteName
                .Info = Info
                .ProductHelpUrl = ProductHelpUrl
                .CorpUrl = CorpUrl
                .SupplyInfo = SupplyInfo
                .PhoneNumber = PhoneNumber
                .EmailAddress = EmailAddress
                .UtilityLink = UtilityLink
                .OnlineHelpUrl = OnlineHelpUrl
                ' A new field must be added both here and in Equals.
                .DriverUrl = DriverUrl
            End With
            Copy = objWork
        End Function

        ''' <summary>
        ''' Determine whether this object and the specified object are equivalent.
        ''' </summary>
        ''' <param name="objInfo">Target object to compare against.</param>
        ''' <returns>True is returned if values of the properties are equal. overwise False is returned.</returns>
        ''' <remarks>If object itself are equivalent, use ReferenceEquals method.</remarks>
        Public Overloads Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            ' Compares all ten fields in declaration order, ordinally and case-sensitively, and
            ' returns at the first difference. objInfo must not be Nothing. Because this is
            ' Overloads, Object.Equals(Object) still compares references.
            With objInfo
                If (Not SiteName.Equals(.SiteName)) Then
                    Return False
                ElseIf (Not Info.Equals(.Info)) Then
                    Return False
                ElseIf (Not ProductHelpUrl.Equals(.ProductHelpUrl)) Then
                    Return False
                ElseIf (Not CorpUrl.Equals(.CorpUrl)) Then
                    Return False
                ElseIf (Not SupplyInfo.Equals(.SupplyInfo)) Then
                    Return False
                ElseIf (Not PhoneNumber.Equals(.PhoneNumber)) Then
                    Return False
                ElseIf (Not EmailAddress.Equals(.EmailAddress)) Then
                    Return False
                ElseIf (Not UtilityLink.Equals(.UtilityLink)) Then
                    Return False
                ElseIf (Not OnlineHelpUrl.Equals(.OnlineHelpUrl)) Then
                    Return False
                ElseIf (Not DriverUrl.Equals(.DriverUrl)) Then
                    Return False
                End If
            End With
            ' All ten fields matched.
            Return True
        End Function
#End Region
    End Class
End Namespace
