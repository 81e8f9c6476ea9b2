' Carries ten free-text contact and link values for a device, serialized as a GeneralContact XML
' element with one child element per property. Every backing field starts as an empty string,
' which lets Equals call String.Equals on each value of a newly built instance without a null
' check. Copy transfers all ten values to a new instance. Equals compares them one by one and
' stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' GeneralContact 要素を定義したクラス
    ''' </summary>
    <XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

#Region "プロパティ"
        ''' <summary>
        ''' SiteName 要素
        ''' </summary>
        Private mySiteName As String = ""
        ''' <summary>
        ''' Each property passes straight through to its field with no trimming or validation;
        ''' Nothing can be assigned, and after that Equals on this instance throws when it reaches
        ''' that property.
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
        ''' Info 要素
        ''' </summary>
        Private myInfo As String = ""
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' ProductHelpUrl 要素
        ''' </summary>
        Private myProductHelpUrl As String = ""
        Public Property ProductHelpUrl() As String
            Get
                Return myProductHelpUrl
            End Get
            Set(ByVal Value As String)
                myProductHelpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' CorpUrl 要素
        ''' </summary>
        Private myCorpUrl As String = ""
        Public Property CorpUrl() As String
            Get
                Return myCorpUrl
            End Get
            Set(ByVal Value As String)
                myCorpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' SupplyInfo 要素
        ''' </summary>
        Private mySupplyInfo As String = ""
        Public Property SupplyInfo() As String
            Get
                Return mySupplyInfo
            End Get
            Set(ByVal Value As String)
                mySupplyInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' PhoneNumber 要素
        ''' </summary>
        Private myPhoneNumber As String = ""
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal Value As String)
                myPhoneNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' EmailAddress 要素
        ''' </summary>
        Private myEmailAddress As String = ""
        Public Property EmailAddress() As String
            Get
                Return myEmailAddress
            End Get
            Set(ByVal Value As String)
                myEmailAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' UtilityLink 要素
        ''' </summary>
        Private myUtilityLink As String = ""
        Public Property UtilityLink() As String
            Get
                Return myUtilityLink
            End Get
            Set(ByVal Value As String)
                myUtilityLink = Value
            End Set
        End Property

        ''' <summary>
        ''' OnlineHelpUrl 要素
        ''' </summary>
        Private myOnlineHelpUrl As String = ""
        Public Property OnlineHelpUrl() As String
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal Value As String)
                myOnlineHelpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' DriverUrl 要素
        ''' </summary>
        Private myDriverUrl As String = ""
        Public Property DriverUrl() As String
            Get
                Return myDriverUrl
            End Get
            Set(ByVal Value As String)
                myDriverUrl = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' 初期化を行います。
        ''' </summary>
        Public Sub New()
            ' The field initializers have already set every value to "" before this body runs, so
            ' nothing is left to initialize here.
            Return
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' 自身のコピーを行います。
        ''' </summary>
        ''' <returns>コピー後のCGeneralContactクラス</returns>
        Public Function Copy() As CGeneralContact
            ' Strings are immutable, so assigning them shares nothing through which a change to
            ' one instance could reach the other.
            Dim tmp As CGeneralContact = New CGeneralContact

            With tmp
                ' The list must name every property; a property added to the class but left out
                ' here would stay "" in the copy.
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

            Return tmp
        End Function

        ''' <summary>
        ''' 他のCGeneralContactクラスと比較をして結果を返します。
        ''' </summary>
        ''' <param name="objInfo">比較を行うCGeneralContactクラス</param>
        ''' <returns>比較の結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            ' Comparison is ordinal and case-sensitive, so "Support" and "support" differ. objInfo
            ' must not be Nothing. A Nothing value on objInfo's side just gives False, but a
            ' Nothing value on this side throws because Equals is called on it.
            With objInfo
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
            ' Reached only when all ten values match exactly; a property added to the class must
            ' also be checked above, or differences in it go unnoticed.
            Return True
        End Function
#End Region

    End Class

End Namespace
