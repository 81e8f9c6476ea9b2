' Gathers the parts of an address book into one XML-serializable object. It holds individual
' addresses, group addresses and program keys, one CAddressConfiguration for each of those three,
' and default address, copy and program page name settings. The constructor creates every member,
' so a new instance has no Nothing property for Copy and Equals to fail on. Copy builds a new
' object and fills each property from the matching member's own Copy. Equals compares the nine
' members in declaration order through their own Equals and stops at the first mismatch, and how
' deep each copy or comparison goes is decided by the member types.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address
''' <summary>
''' アドレス帳オブジェクト
''' </summary>
''' <remarks></remarks>
<Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device")> _
Public Class CAddress

    Private myAbbrCollection As CAbbrCollection
    Private myGroupAbbrCollection As CGroupAbbrCollection
    Private myProgramKeyCollection As CProgramKeyCollection
    ''' <summary>
    ''' Three fields share the CAddressConfiguration type but hold separate settings, one for each
    ''' collection above; the constructor gives each its own instance, so editing one leaves the
    ''' others unchanged.
    ''' </summary>
    Private myAbbrConfiguration As CAddressConfiguration
    Private myGroupAbbrConfiguration As CAddressConfiguration
    Private myProgramKeyConfiguration As CAddressConfiguration
    Private myDefulatAddressSetting As CDefulatAddressSetting
    Private myCopyConfiguration As CCopyConfiguration
    ''' <summary>
    ''' Taken from the Parameter namespace rather than Address, yet it is created, copied and
    ''' compared like every other member here.
    ''' </summary>
    Private myProgramPageNameInf As Parameter.CProgramPageNameInf

#Region "プロパティ"
    ''' <summary>個別アドレスコレクション</summary>
    ''' <value>value</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AbbrCollection() As CAbbrCollection
        Get
            Return myAbbrCollection
        End Get
        Set(ByVal value As CAbbrCollection)
            myAbbrCollection = value
        End Set
    End Property
    ''' <summary>グループアドレスコレクション</summary>
    ''' <value>value</value>
    ''' <returns>グループアドレスコレクション</returns>
    ''' <remarks></remarks>
    Public Property GroupAbbrCollection() As CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get
        Set(ByVal value As CGroupAbbrCollection)
            myGroupAbbrCollection = value
        End Set
    End Property
    ''' <summary>プログラムキーコレクション</summary>
    ''' <value>value</value>
    ''' <returns>プログラムキーコレクション</returns>
    ''' <remarks></remarks>
    Public Property ProgramKeyCollection() As CProgramKeyCollection
        Get
            Return myProgramKeyCollection
        End Get
        Set(ByVal value As CProgramKeyCollection)
            myProgramKeyCollection = value
        End Set
    End Property
    ''' <summary>個別アドレスの設定オブジェクト</summary>
    ''' <value>value</value>
    ''' <returns>個別アドレスの設定オブジェクト</returns>
    ''' <remarks></remarks>
    Public Property AbbrConfiguration() As CAddressConfiguration
        Get
            Return myAbbrConfiguration
        End Get
        Set(ByVal value As CAddressConfiguration)
            myAbbrConfiguration = value
        End Set
    End Property
    ''' <summary>グループアドレスの設定オブジェクト</summary>
    ''' <value>value</value>
    ''' <returns>グループアドレスの設定オブジェクト</returns>
    ''' <remarks></remarks>
    Public Property GroupAbbrConfiguration() As CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get
        Set(ByVal value As CAddressConfiguration)
            myGroupAbbrConfiguration = value
        End Set
    End Property
    ''' <summary>プログラムキーの設定オブジェクト</summary>
    ''' <value>value</value>
    ''' <returns>プログラムキーの設定オブジェクト</returns>
    ''' <remarks></remarks>
    Public Property ProgramKeyConfiguration() As CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get
        Set(ByVal value As CAddressConfiguration)
            myProgramKeyConfiguration = value
        End Set
    End Property
    ''' <summary>初期表示アドレス設定値オブジェクト</summary>
    ''' <value>value</value>
    ''' <returns>初期表示アドレス設定値オブジェクト</returns>
    ''' <remarks></remarks>
    Public Property DefulatAddressSetting() As CDefulatAddressSetting
        Get
            Return myDefulatAddressSetting
        End Get
        Set(ByVal value As CDefulatAddressSetting)
            myDefulatAddressSetting = value
        End Set
    End Property
    ''' <summary>コピー複写設定のオブジェクト</summary>
    ''' <value>value</value>
    ''' <returns>コピー複写設定のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Property CopyConfiguration() As CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get
        Set(ByVal value As CCopyConfiguration)
            myCopyConfiguration = value
        End Set
    End Property
    ''' <summary>プログラムページ名称情報(2014.12.04)</summary>
    ''' <value>value</value>
    ''' <returns>プログラムページ名称情報</returns>
    ''' <remarks></remarks>
    Public Property ProgramPageNameInf() As Parameter.CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get
        Set(ByVal value As Parameter.CProgramPageNameInf)
            myProgramPageNameInf = value
        End Set
    End Property
#End Region

#Region "コンストラクタ、デストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Each of the nine members gets an instance here because Copy and Equals read every
        ' property without checking for Nothing; a property later set to Nothing makes both of
        ' them throw.
        myAbbrCollection = New CAbbrCollection
        myGroupAbbrCollection = New CGroupAbbrCollection
        myProgramKeyCollection = New CProgramKeyCollection
        ' Three distinct instances of one configuration type, matching individual addresses, group
        ' addresses and program keys in that order.
        myAbbrConfiguration = New CAddressConfiguration
        myGroupAbbrConfiguration = New CAddressConfiguration
        myProgramKeyConfiguration = New CAddressConfiguration
        myDefulatAddressSetting = New CDefulatAddressSetting
        myCopyConfiguration = New CCopyConfiguration
        myProgramPageNameInf = New Parameter.CProgramPageNameInf
    End Sub
#End Region

#Region "インスタンスメソッド"
    ''' <summary>
    ''' オブジェクトの複製を作成します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAddress
        ' Each property of the new object is assigned the result of calling Copy on this object's
        ' member, so the new object holds whatever those Copy methods return.
        Dim objCopy As New CAddress

        With objCopy
            ' Members are copied one at a time and each copy depends only on its own source
            ' member, so the order of these assignments does not change the result.
            .AbbrCollection = Me.AbbrCollection.Copy
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy
            .AbbrConfiguration = Me.AbbrConfiguration.Copy
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy
            .CopyConfiguration = Me.CopyConfiguration.Copy
            .ProgramPageNameInf = Me.ProgramPageNameInf.Copy
        End With
        Return objCopy
    End Function
    ''' <summary>
    ''' 内容比較を行います。
    ''' </summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>判定結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        ' objInfo must not be Nothing. Members are compared in this order through their own
        ' Equals, so a difference in AbbrCollection means the other eight are never examined.
        With objInfo
            If Not Me.AbbrCollection.Equals(.AbbrCollection) Then Return False
            If Not Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) Then Return False
            If Not Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) Then Return False
            If Not Me.AbbrConfiguration.Equals(.AbbrConfiguration) Then Return False
            If Not Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) Then Return False
            If Not Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) Then Return False
            If Not Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) Then Return False
            If Not Me.CopyConfiguration.Equals(.CopyConfiguration) Then Return False
            ' This is the last test; reaching the Return below means all nine member comparisons
            ' reported equal.
            If Not Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) Then Return False
        End With

        Return True
    End Function
#End Region

End Class
