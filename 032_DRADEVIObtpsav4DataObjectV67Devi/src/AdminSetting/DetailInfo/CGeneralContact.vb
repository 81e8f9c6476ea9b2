' Holds site and support contact text for a device as ten strings, serialized under the XML type
' name GeneralContact. Copy creates a new instance with each string assigned from this one. Equals
' compares the same ten strings in declaration order using ordinal, case-sensitive comparison and
' returns False at the first difference. No value is validated or parsed: URLs, phone number and
' email address are stored exactly as given.
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' TypeName replaces the class name in the XML type, so serialized data refers to
    ''' GeneralContact, and changing it changes the format that readers see.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

        ''' <summary>
        ''' Every field starts as an empty string so Equals can call String.Equals on a fresh
        ''' object. Assigning Nothing through a setter makes Equals throw when this object is the
        ''' left operand.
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
                Return mySiteName
            End Get
            Set(ByVal value As String)
                mySiteName = value
            End Set
        End Property

        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property

        Public Property ProductHelpUrl() As String
            Get
                Return myProductHelpUrl
            End Get
            Set(ByVal value As String)
                myProductHelpUrl = value
            End Set
        End Property

        Public Property CorpUrl() As String
            Get
                Return myCorpUrl
            End Get
            Set(ByVal value As String)
                myCorpUrl = value
            End Set
        End Property

        Public Property SupplyInfo() As String
            Get
                Return mySupplyInfo
            End Get
            Set(ByVal value As String)
                mySupplyInfo = value
            End Set
        End Property

        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal value As String)
                myPhoneNumber = value
            End Set
        End Property
        
        Public Property EmailAddress() As String
            Get
                Return myEmailAddress
            End Get
            Set(ByVal value As String)
                myEmailAddress = value
            End Set
        End Property

        Public Property UtilityLink() As String
            Get
                Return myUtilityLink
            End Get
            Set(ByVal value As String)
                myUtilityLink = value
            End Set
        End Property

        Public Property OnlineHelpUrl() As String
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal value As String)
                myOnlineHelpUrl = value
            End Set
        End Property

        Public Property DriverUrl() As String
            Get
                Return myDriverUrl
            End Get
            Set(ByVal value As String)
                myDriverUrl = value
            End Set
        End Property

        ''' <summary>
        ''' A member-by-member copy. Strings are immutable in .NET, so setting a property on either
        ''' object replaces its own reference without touching the other.
        ''' </summary>
        Public Function Copy() As CGeneralContact
            Dim objInfo As New CGeneralContact
            With objInfo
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
            Return objInfo
        End Function

        ''' <summary>
        ''' Throws NullReferenceException if objInfo is Nothing, because the With block reads its
        ''' properties. Example: two contacts that are equal everywhere except an EmailAddress
        ''' written in different letter case return False at that check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            With objInfo
                If Not SiteName.Equals(.SiteName) Then
                    Return False
                End If
                If Not Info.Equals(.Info) Then
                    Return False
                End If
                If Not ProductHelpUrl.Equals(.ProductHelpUrl) Then
                    Return False
                End If
                If Not CorpUrl.Equals(.CorpUrl) Then
                    Return False
                End If
                If Not SupplyInfo.Equals(.SupplyInfo) Then
                    Return False
                End If
                If Not PhoneNumber.Equals(.PhoneNumber) Then
                    Return False
                End If
                If Not EmailAddress.Equals(.EmailAddress) Then
                    Return False
                End If
                If Not UtilityLink.Equals(.UtilityLink) Then
                    Return False
                End If
                If Not OnlineHelpUrl.Equals(.OnlineHelpUrl) Then
                    Return False
                End If
                ' DriverUrl is the last check; when it matches too, the method falls through to
                ' True.
                If Not DriverUrl.Equals(.DriverUrl) Then
                    Return False
                End If

            End With
            Return True
        End Function

    End Class
End Namespace
