' Holds a device's general contact details as nine independent strings that are read and written
' through plain properties and serialized by XmlSerializer under the namespace set on the class.
' Copy builds a fresh instance by assigning each property in turn. Equals walks the same nine
' properties in the same order and stops at the first mismatch. The two methods share nothing but
' the fields, so a property added to the class must be added to both, or copies will lose it and
' comparisons will ignore it.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' 機器の連絡先情報
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo")> _
    Public Class CGeneralContact

        ''' <summary>
        ''' Each field starts as an empty string rather than Nothing, so Equals can run on a freshly
        ''' constructed instance. If a setter stores Nothing, Equals throws NullReferenceException
        ''' when that field is read on this object.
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

        ''' <summary>
        ''' サイト名
        ''' </summary>
        Public Property SiteName() As String
            Get
                Return mySiteName
            End Get
            Set(ByVal value As String)
                mySiteName = value
            End Set
        End Property

        ''' <summary>
        ''' 情報
        ''' </summary>
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property

        ''' <summary>
        ''' 製品ヘルプURL
        ''' </summary>
        Public Property ProductHelpUrl() As String
            Get
                Return myProductHelpUrl
            End Get
            Set(ByVal value As String)
                myProductHelpUrl = value
            End Set
        End Property

        ''' <summary>
        ''' 企業URL
        ''' </summary>
        Public Property CorpUrl() As String
            Get
                Return myCorpUrl
            End Get
            Set(ByVal value As String)
                myCorpUrl = value
            End Set
        End Property

        ''' <summary>
        ''' 消耗品情報
        ''' </summary>
        Public Property SupplyInfo() As String
            Get
                Return mySupplyInfo
            End Get
            Set(ByVal value As String)
                mySupplyInfo = value
            End Set
        End Property

        ''' <summary>
        ''' 電話番号
        ''' </summary>
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal value As String)
                myPhoneNumber = value
            End Set
        End Property

        ''' <summary>
        ''' メールアドレス
        ''' </summary>
        Public Property EmailAddress() As String
            Get
                Return myEmailAddress
            End Get
            Set(ByVal value As String)
                myEmailAddress = value
            End Set
        End Property

        ''' <summary>
        ''' ユーティリティリンク
        ''' </summary>
        Public Property UtilityLink() As String
            Get
                Return myUtilityLink
            End Get
            Set(ByVal value As String)
                myUtilityLink = value
            End Set
        End Property

        ''' <summary>
        ''' オンラインヘルプURL
        ''' </summary>
        Public Property OnlineHelpUrl() As String
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal value As String)
                myOnlineHelpUrl = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトと同じ値を持つオブジェクトを生成します.
        ''' </summary>
        ''' <returns>生成された値を持つオブジェクト</returns>
        Public Function Copy() As CGeneralContact

            ' Strings are immutable, so copying the references gives the new object independent
            ' values, and changing a property on either instance later leaves the other unchanged.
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
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 指定されたオブジェクトと値が等しいかどうかを判定します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>値が等しい場合、Trueを返します.</returns>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            ' String.Equals is ordinal and case-sensitive, so "Support" and "support" differ, and
            ' an empty string differs from Nothing. Passing Nothing as objInfo raises
            ' NullReferenceException at the first property read inside the With block, whereas the
            ' collection types return False for Nothing.
            With objInfo
                ' The checks run in declaration order and return at the first difference. For
                ' example, two contacts that differ only in PhoneNumber pass the first five checks
                ' and return False at the sixth.
                If Not Me.SiteName.Equals(.SiteName) Then Return False
                If Not Me.Info.Equals(.Info) Then Return False
                If Not Me.ProductHelpUrl.Equals(.ProductHelpUrl) Then Return False
                If Not Me.CorpUrl.Equals(.CorpUrl) Then Return False
                If Not Me.SupplyInfo.Equals(.SupplyInfo) Then Return False
                If Not Me.PhoneNumber.Equals(.PhoneNumber) Then Return False
                If Not Me.EmailAddress.Equals(.EmailAddress) Then Return False
                If Not Me.UtilityLink.Equals(.UtilityLink) Then Return False
                If Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) Then Return False
            End With
            ' Reached only when all nine properties matched.
            Return True
        End Function
    End Class
End Namespace
