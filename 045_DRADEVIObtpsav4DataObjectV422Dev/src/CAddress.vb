' Bundles an address book: per-model address entries, group entries and program-key buttons, three
' address configurations, default address settings, copy settings and program-key page names.
' Every member is created when the object is built, so a new instance is fully populated and Copy
' and Equals can call into each member without a Nothing check. Copy builds a new CAddress and
' fills each of the nine members with that member's own Copy. Equals walks the same nine in the
' same order and returns False at the first difference. A new member would have to be added to
' both Copy and Equals, or copies would keep its default and comparisons would ignore it.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter
''' <summary>
''' アドレス帳
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device")> _
Public Class CAddress

#Region " プライベート変数 "
       Private myAbbrCollection As New CAbbrCollection()                'モデル毎アドレス帳
       Private myGroupAbbrCollection As New CGroupAbbrCollection()      'モデル毎グループアドレス帳
	Private myProgramKeyCollection As New CProgramKeyCollection()          'モデル毎プログラムキーボタン
	''' <summary>
	''' The same CAddressConfiguration type serves three times, for entries, groups and program
	''' keys. Each field gets its own instance, so the three settings never alias one another.
	''' </summary>
	Private myAbbrConfiguration As New CAddressConfiguration()          'アドレス帳の設定
       Private myGroupAbbrConfiguration As New CAddressConfiguration()     'グループアドレス帳の設定
       Private myProgramKeyConfiguration As New CAddressConfiguration()     'プログラムキー
       Private myDefulatAddressSetting As New CDefulatAddressSetting()     'アドレス帳の初期設定
       ''' <summary>
       ''' This holds copy settings and is unrelated to the Copy method, which itself copies this
       ''' member like the others.
       ''' </summary>
       Private myCopyConfiguration As New CCopyConfiguration()             'アドレス帳やBOXのコピー設定
       ' プログラムキー ボタン名 ( あいうえおうえ.. とか低面全面等 )
       Private myProgramPageNameInf As New CProgramPageNameInf

#End Region

#Region " コンストラクタ "
	''' <summary>
	''' コンストラクタです。
	''' </summary>
	Public Sub New()
	End Sub
#End Region

#Region " パブリックプロパティ "

	''' <summary>
	''' モデル毎アドレス帳を取得/設定します
	''' </summary>
       Public Property AbbrCollection() As CAbbrCollection
           Get
               Return myAbbrCollection
           End Get
           Set(ByVal Value As CAbbrCollection)
               ' Setting any of these properties to Nothing makes Copy and Equals throw, because
               ' both call into every member.
               myAbbrCollection = Value
           End Set
       End Property

       ''' <summary>
       ''' モデル毎グループアドレス帳を取得/設定します
       ''' </summary>
       Public Property GroupAbbrCollection() As CGroupAbbrCollection
           Get
               Return myGroupAbbrCollection
           End Get
           Set(ByVal Value As CGroupAbbrCollection)
               myGroupAbbrCollection = Value
           End Set
       End Property

       ''' <summary>
       ''' モデル毎プログラムキーボタンを取得/設定します
       ''' </summary>
       Public Property ProgramKeyCollection() As CProgramKeyCollection
           Get
               Return myProgramKeyCollection
           End Get
           Set(ByVal Value As CProgramKeyCollection)
               myProgramKeyCollection = Value
           End Set
       End Property

       ''' <summary>
       ''' アドレス帳の設定を取得/設定します
       ''' </summary>
       Public Property AbbrConfiguration() As CAddressConfiguration
           Get
               Return myAbbrConfiguration
           End Get
           Set(ByVal Value As CAddressConfiguration)
               myAbbrConfiguration = Value
           End Set
       End Property

       ''' <summary>
       ''' グループアドレス帳の設定を取得/設定します
       ''' </summary>
       Public Property GroupAbbrConfiguration() As CAddressConfiguration
           Get
               Return myGroupAbbrConfiguration
           End Get
           Set(ByVal Value As CAddressConfiguration)
               myGroupAbbrConfiguration = Value
           End Set
       End Property

       ''' <summary>
       ''' プログラムキーボタンの設定を取得/設定します
       ''' </summary>
       Public Property ProgramKeyConfiguration() As CAddressConfiguration
           Get
               Return myProgramKeyConfiguration
           End Get
           Set(ByVal Value As CAddressConfiguration)
               myProgramKeyConfiguration = Value
           End Set
       End Property


       ''' <summary>
       ''' アドレス帳の初期設定を取得/設定します
       ''' </summary>
       Public Property DefulatAddressSetting() As CDefulatAddressSetting
           Get
               Return myDefulatAddressSetting
           End Get
           Set(ByVal Value As CDefulatAddressSetting)
               myDefulatAddressSetting = Value
           End Set
       End Property


       ''' <summary>
       ''' コピー設定を取得/設定します
       ''' </summary>
       Public Property CopyConfiguration() As CCopyConfiguration
           Get
               Return myCopyConfiguration
           End Get
           Set(ByVal Value As CCopyConfiguration)
               Me.myCopyConfiguration = Value
           End Set
       End Property


       ''' <summary>
       ''' プログラムキー ボタン名を取得/設定します
       ''' </summary>
       Public Property ProgramPageNameInf() As CProgramPageNameInf
           Get
               Return myProgramPageNameInf
           End Get
           Set(ByVal Value As CProgramPageNameInf)
               myProgramPageNameInf = Value
           End Set
       End Property

#End Region

       ''' <summary>
       ''' コピー処理を行います。
       ''' </summary>
       ''' <returns></returns>
       ''' <remarks></remarks>
       Public Function Copy() As CAddress
           Dim objCopy As New CAddress()

           With objCopy
               ' Each member uses its own Copy, so how deep the copy goes for these collections
               ' depends on those types' Copy methods.
               .AbbrCollection = Me.AbbrCollection.Copy()
               .GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
               .ProgramKeyCollection = Me.ProgramKeyCollection.Copy()
               .AbbrConfiguration = Me.AbbrConfiguration.Copy()
               .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
               .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()
               .DefulatAddressSetting = Me.DefulatAddressSetting.Copy()
               .CopyConfiguration = Me.CopyConfiguration.Copy()
               .ProgramPageNameInf = Me.ProgramPageNameInf.Copy()
           End With
           Return objCopy
       End Function

	''' <summary>
	''' 同一性の比較を行います。
	''' </summary>
	''' <param name="objInfo">比較を行うクラス</param>
	''' <returns>true:一致,false:不一致</returns>
	''' <remarks></remarks>
       Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
           ' objInfo must not be Nothing. Each member is compared with its own Equals, so whether
           ' it is compared by value or by reference depends on whether its type declares an
           ' Equals for itself.
           Dim obj As CAddress = objInfo

           If Not Me.AbbrCollection.Equals(obj.AbbrCollection) Then
               Return False
           End If
           If Not Me.GroupAbbrCollection.Equals(obj.GroupAbbrCollection) Then
               Return False
           End If
           If Not Me.ProgramKeyCollection.Equals(obj.ProgramKeyCollection) Then
               Return False
           End If
           If Not Me.AbbrConfiguration.Equals(obj.AbbrConfiguration) Then
               Return False
           End If
           If Not Me.GroupAbbrConfiguration.Equals(obj.GroupAbbrConfiguration) Then
               Return False
           End If
           If Not Me.ProgramKeyConfiguration.Equals(obj.ProgramKeyConfiguration) Then
               Return False
           End If
           If Not Me.DefulatAddressSetting.Equals(obj.DefulatAddressSetting) Then
               Return False
           End If
           If Not Me.CopyConfiguration.Equals(obj.CopyConfiguration) Then
               Return False
           End If
           If Not Me.ProgramPageNameInf.Equals(obj.ProgramPageNameInf) Then
               Return False
           End If

           ' Only this local reference is cleared; the argument passed in is unaffected.
           obj = Nothing
           Return True
       End Function

End Class
