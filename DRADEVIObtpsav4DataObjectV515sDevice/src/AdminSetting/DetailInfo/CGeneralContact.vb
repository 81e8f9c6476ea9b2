' Holds ten free-text contact and link strings for a device's general contact details. Copy builds
' a new instance carrying every string over, and Equals compares two instances field by field.
' Every field starts as an empty string, so a fresh instance can be copied or compared straight
' away. The XmlType attribute and the public parameterless constructor let XmlSerializer create
' and fill instances from XML and write them back out.
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' XmlSerializer reads and writes this type under the name GeneralContact rather than the class
    ''' name. Renaming the class leaves the XML unchanged, but changing TypeName changes the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

        'Site Name
        Private mySiteName As String = ""
        ''' <summary>
        ''' Like every property here, this one passes values straight through with no checks. If
        ''' Nothing is stored, a later Equals on this instance throws a NullReferenceException,
        ''' because the comparison calls Equals on the stored value directly.
        ''' </summary>
        Public Property SiteName() As String
            Get
                Return Me.mySiteName
            End Get
            Set(ByVal Value As String)
                Me.mySiteName = Value
            End Set
        End Property

        'Info
        Private myInfo As String = ""
        Public Property Info() As String
            Get
                Return Me.myInfo
            End Get
            Set(ByVal Value As String)
                Me.myInfo = Value
            End Set
        End Property

        'Product Help Url
        Private myProductHelpUrl As String = ""
        Public Property ProductHelpUrl() As String
            Get
                Return Me.myProductHelpUrl
            End Get
            Set(ByVal Value As String)
                Me.myProductHelpUrl = Value
            End Set
        End Property


        'CorpUrl
        Private myCorpUrl As String = ""
        Public Property CorpUrl() As String
            Get
                Return Me.myCorpUrl
            End Get
            Set(ByVal Value As String)
                Me.myCorpUrl = Value
            End Set
        End Property

        'Supply Info
        Private mySupplyInfo As String = ""
        Public Property SupplyInfo() As String
            Get
                Return Me.mySupplyInfo
            End Get
            Set(ByVal Value As String)
                Me.mySupplyInfo = Value
            End Set
        End Property

        'Phone Number
        Private myPhoneNumber As String = ""
        Public Property PhoneNumber() As String
            Get
                Return Me.myPhoneNumber
            End Get
            Set(ByVal Value As String)
                Me.myPhoneNumber = Value
            End Set
        End Property

        'Email Address
        Private myEmailAddress As String = ""
        Public Property EmailAddress() As String
            Get
                Return Me.myEmailAddress
            End Get
            Set(ByVal Value As String)
                Me.myEmailAddress = Value
            End Set
        End Property

        'Utility Help
        Private myUtilityLink As String = ""
        Public Property UtilityLink() As String
            Get
                Return Me.myUtilityLink
            End Get
            Set(ByVal Value As String)
                Me.myUtilityLink = Value
            End Set
        End Property

        'Online Help Url
        Private myOnlineHelpUrl As String = ""
        Public Property OnlineHelpUrl() As String
            Get
                Return Me.myOnlineHelpUrl
            End Get
            Set(ByVal Value As String)
                Me.myOnlineHelpUrl = Value
            End Set
        End Property

        'Driver Url
        Private myDriverUrl As String = ""
        Public Property DriverUrl() As String
            Get
                Return Me.myDriverUrl
            End Get
            Set(ByVal Value As String)
                Me.myDriverUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create the object during
        ''' deserialization; all starting state comes from the field initializers.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Builds a new instance and assigns each of the ten string properties from this one.
        ''' Strings are immutable in .NET, so sharing the references is enough: a later assignment
        ''' on either object replaces its own reference and leaves the other object alone.
        ''' </summary>
        Public Function Copy() As CGeneralContact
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
                .DriverUrl = Me.DriverUrl
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Returns True only when all ten strings match exactly, using ordinal, case-sensitive
        ''' comparison; for example, SiteName "Main" against "main" returns False at the first
        ''' check. It returns at the first difference. objInfo must not be Nothing, since the With
        ''' block reads its members directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            With objInfo
                'SiteName
                If Not Me.SiteName.Equals(.SiteName) Then
                    Return False
                End If

                'Info
                If Not Me.Info.Equals(.Info) Then
                    Return False
                End If

                'Product Help Url
                If Not Me.ProductHelpUrl.Equals(.ProductHelpUrl) Then
                    Return False
                End If

                'CorpUrl
                If Not Me.CorpUrl.Equals(.CorpUrl) Then
                    Return False
                End If

                'Supply Info
                If Not Me.SupplyInfo.Equals(.SupplyInfo) Then
                    Return False
                End If

                'PhoneNumber
                If Not Me.PhoneNumber.Equals(.PhoneNumber) Then
                    Return False
                End If

                'EmailAddress
                If Not Me.EmailAddress.Equals(.EmailAddress) Then
                    Return False
                End If

                'UtilityLink
                If Not Me.UtilityLink.Equals(.UtilityLink) Then
                    Return False
                End If

                'OnlineHelp Url
                If Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) Then
                    Return False
                End If

                'Driver Url
                If Not Me.DriverUrl.Equals(.DriverUrl) Then
                    Return False
                End If

            End With
            ' Reached only after every one of the ten comparisons matched.
            Return True
        End Function

    End Class

   
End Namespace
