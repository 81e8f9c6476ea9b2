' Keeps ten free-text contact and link fields in one XML-serializable object, from site name and
' phone number to help, corporate and driver URLs. Copy and Equals both visit the same ten
' properties in the same order. Copy moves each string to a fresh instance, and Equals compares
' each one exactly, returning False at the first difference.
Namespace AdminSetting.DetailInfo

''' <summary>
''' In the XML, XmlSerializer uses the type name GeneralContact instead of CGeneralContact.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

        ''' <summary>
        ''' Fields start as "" so Equals works on a fresh instance. If one is later set to Nothing,
        ''' Equals throws when this instance is the receiver.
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


        ''' <summary>
        ''' The setters accept any string, including Nothing, with no trimming or format checks on
        ''' URLs, phone numbers or addresses.
        ''' </summary>
        Public Property SiteName() As String
            Get
                Return Me.mySiteName
            End Get
            Set(ByVal value As String)

                Me.mySiteName = value
            End Set
        End Property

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
        ''' XmlSerializer needs this public parameterless constructor.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Every member is a string, and strings are immutable, so direct assignment yields an
        ''' independent instance.
        ''' </summary>
        Public Function Copy() As CGeneralContact

            Dim objCopyInstance As New CGeneralContact
            With objCopyInstance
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
            Return objCopyInstance
        End Function

        ''' <summary>
        ''' Being an overload rather than an override, this runs only for a CGeneralContact-typed
        ''' argument, which must not be Nothing. Each check is an ordinal, case-sensitive
        ''' String.Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            With objInfo
                ' For example, SiteName "Main" compared with "main" returns False here, and the
                ' other nine fields are never checked.
                If Not Me.SiteName.Equals(.SiteName) Then
                    Return False
                End If
                If Not Me.Info.Equals(.Info) Then
                    Return False
                End If
                If Not Me.ProductHelpUrl.Equals(.ProductHelpUrl) Then
                    Return False
                End If
                If Not Me.CorpUrl.Equals(.CorpUrl) Then
                    Return False
                End If
                If Not Me.SupplyInfo.Equals(.SupplyInfo) Then
                    Return False
                End If
                If Not Me.PhoneNumber.Equals(.PhoneNumber) Then
                    Return False
                End If
                If Not Me.EmailAddress.Equals(.EmailAddress) Then
                    Return False
                End If
                If Not Me.UtilityLink.Equals(.UtilityLink) Then
                    Return False
                End If
                If Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) Then
                    Return False
                End If
                If Not Me.DriverUrl.Equals(.DriverUrl) Then
                    Return False
                End If
            End With
            ' Reaching here means all ten strings matched exactly.
            Return True
        End Function
    End Class

End Namespace
