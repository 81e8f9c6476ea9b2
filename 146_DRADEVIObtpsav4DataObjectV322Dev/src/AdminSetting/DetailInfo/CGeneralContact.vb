' Holds ten contact and link strings for the device as a data object that XmlSerializer writes
' under the type name GeneralContact. Copy returns a new instance with the same ten values. Equals
' compares those ten fields one by one with ordinal, case-sensitive string comparison and returns
' False at the first difference. CDeviceGeneralInfo calls both methods when it copies or compares
' its GeneralContact property.
Namespace AdminSetting.DetailInfo
    ''' <summary>ジェネラルコンタクト</summary>
    ''' <remarks>カスタマーコンタクト情報</remarks>
    <System.Xml.Serialization.XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact
        ''' <summary>
        ''' Each field starts as an empty string rather than Nothing, which lets Equals call
        ''' String.Equals on every field of a fresh instance.
        ''' </summary>
        Private mySiteName As String = ""
        ''' <summary>オフィス名</summary>
        ''' <value>[String] オフィス名</value>
        ''' <returns>[String] オフィス名</returns>
        Public Property SiteName() As String
            Get
                Return mySiteName
            End Get
            Set(ByVal Value As String)
                mySiteName = Value
            End Set
        End Property

        Private myInfo As String = ""
        ''' <summary>ジェネラルコンタクト</summary>
        ''' <value>[String] ジェネラルコンタクト</value>
        ''' <returns>[String] ジェネラルコンタクト</returns>
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' The URL fields are plain strings; no property here checks that the text is a well-formed
        ''' URL.
        ''' </summary>
        Private myProductHelpUrl As String = ""
        ''' <summary>プロダクトヘルプURL</summary>
        ''' <value>[String] プロダクトヘルプURL</value>
        ''' <returns>[String] プロダクトヘルプURL</returns>
        Public Property ProductHelpUrl() As String
            Get
                Return myProductHelpUrl
            End Get
            Set(ByVal Value As String)
                myProductHelpUrl = Value
            End Set
        End Property

        Private myCorpUrl As String = ""
        ''' <summary>コーポレートURL</summary>
        ''' <value>[String] コーポレートURL</value>
        ''' <returns>[String] コーポレートURL</returns>
        Public Property CorpUrl() As String
            Get
                Return myCorpUrl
            End Get
            Set(ByVal Value As String)
                myCorpUrl = Value
            End Set
        End Property

        Private mySupplyInfo As String = ""
        ''' <summary>消耗品情報</summary>
        ''' <value>[String] 消耗品情報</value>
        ''' <returns>[String] 消耗品情報</returns>
        Public Property SupplyInfo() As String
            Get
                Return mySupplyInfo
            End Get
            Set(ByVal Value As String)
                mySupplyInfo = Value
            End Set
        End Property

        Private myPhoneNumber As String = ""
        ''' <summary>電話番号</summary>
        ''' <value>[String] 電話番号</value>
        ''' <returns>[String] 電話番号</returns>
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal Value As String)
                myPhoneNumber = Value
            End Set
        End Property

        Private myEmailAddress As String = ""
        ''' <summary>E-メールアドレス</summary>
        ''' <value>[String] E-メールアドレス</value>
        ''' <returns>[String] E-メールアドレス</returns>
        Public Property EmailAddress() As String
            Get
                Return myEmailAddress
            End Get
            Set(ByVal Value As String)
                myEmailAddress = Value
            End Set
        End Property

        Private myUtilityLink As String = ""
        ''' <summary>ユーティリティリンク</summary>
        ''' <value>[String] ユーティリティリンク</value>
        ''' <returns>[String] ユーティリティリンク</returns>
        Public Property UtilityLink() As String
            Get
                Return myUtilityLink
            End Get
            Set(ByVal Value As String)
                myUtilityLink = Value
            End Set
        End Property

        Private myOnlineHelpUrl As String = ""
        ''' <summary>オンラインへルプURL</summary>
        ''' <value>[String] オンラインへルプURL</value>
        ''' <returns>[String] オンラインへルプURL</returns>
        Public Property OnlineHelpUrl() As String
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal Value As String)
                myOnlineHelpUrl = Value
            End Set
        End Property

        Private myDriverUrl As String = ""
        ''' <summary>ドライバーのURL</summary>
        ''' <value>[String] ドライバーのURL</value>
        ''' <returns>[String] ドライバーのURL</returns>
        Public Property DriverUrl() As String
            Get
                Return myDriverUrl
            End Get
            Set(ByVal Value As String)
                myDriverUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' Builds an independent copy; all ten members are immutable strings, so assigning them
        ''' directly is enough to keep the copy separate from the source.
        ''' </summary>
        Public Function Copy() As CGeneralContact

            Dim instance As New CGeneralContact

            With instance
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

            Return instance

        End Function

        ''' <summary>
        ''' Requires objInfo and this instance's fields to be non-Nothing, otherwise a
        ''' NullReferenceException is thrown on the first access. Two contacts that differ only in
        ''' letter case, for example in EmailAddress, compare as not equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean

            With objInfo
                If (Me.SiteName.Equals(.SiteName) = False) Then
                    Return False
                End If
                If (Me.Info.Equals(.Info) = False) Then
                    Return False
                End If
                If (Me.ProductHelpUrl.Equals(.ProductHelpUrl) = False) Then
                    Return False
                End If
                If (Me.CorpUrl.Equals(.CorpUrl) = False) Then
                    Return False
                End If
                If (Me.SupplyInfo.Equals(.SupplyInfo) = False) Then
                    Return False
                End If
                If (Me.PhoneNumber.Equals(.PhoneNumber) = False) Then
                    Return False
                End If
                If (Me.EmailAddress.Equals(.EmailAddress) = False) Then
                    Return False
                End If
                If (Me.UtilityLink.Equals(.UtilityLink) = False) Then
                    Return False
                End If
                If (Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) = False) Then
                    Return False
                End If
                If (Me.DriverUrl.Equals(.DriverUrl) = False) Then
                    Return False
                End If
            End With

            ' Reached only after all ten fields matched.
            Return True
        End Function

    End Class
End Namespace
