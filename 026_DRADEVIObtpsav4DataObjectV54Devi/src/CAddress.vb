' Gathers a device's address-book data into one serializable object: the abbreviation, group
' abbreviation and program-key collections, a configuration object for each of those three, the
' default address setting, the copy configuration and the shared page-name information. The
' constructor fills every member with a new instance. Copy builds a new CAddress from each
' member's own Copy result. Equals walks the members in the same order and returns False at the
' first one that differs.
Imports System.Xml.Serialization

''' <summary>
''' 宛先機能の情報クラス
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV54.Device")> _
Public Class CAddress

    ''' <summary>短縮</summary>
    Private myAbbrCollection As Device.Address.CAbbrCollection
    ''' <summary>グループ短縮</summary>
    Private myGroupAbbrCollection As Device.Address.CGroupAbbrCollection
    ''' <summary>プログラムキー</summary>
    Private myProgramKeyCollection As Device.Address.CProgramKeyCollection

    ''' <summary>短縮設定</summary>
    Private myAbbrConfiguration As Device.Address.CAddressConfiguration
    ''' <summary>グループ短縮設定</summary>
    Private myGroupAbbrConfiguration As Device.Address.CAddressConfiguration
    ''' <summary>プログラムキー設定</summary>
    Private myProgramKeyConfiguration As Device.Address.CAddressConfiguration

    ''' <summary>初期表示アドレス設定</summary>
    Private myDefulatAddressSetting As Device.Address.CDefulatAddressSetting
    ''' <summary>コピー設定</summary>
    Private myCopyConfiguration As Device.Address.CCopyConfiguration

    ''' <summary>機能の表示名情報(短縮,プログラムキー 共通)</summary>
    Private myProgramPageNameInf As Device.Address.Parameter.CProgramPageNameInf

    ''' <summary>短縮</summary>
    Public Property AbbrCollection() As Device.Address.CAbbrCollection
        Get
            Return myAbbrCollection
        End Get
        Set(ByVal Value As Device.Address.CAbbrCollection)
            myAbbrCollection = Value
        End Set
    End Property
    ''' <summary>グループ短縮</summary>
    Public Property GroupAbbrCollection() As Device.Address.CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get
        Set(ByVal Value As Device.Address.CGroupAbbrCollection)
            myGroupAbbrCollection = Value
        End Set
    End Property
    ''' <summary>プログラムキー</summary>
    Public Property ProgramKeyCollection() As Device.Address.CProgramKeyCollection
        Get
            Return myProgramKeyCollection
        End Get
        Set(ByVal Value As Device.Address.CProgramKeyCollection)
            myProgramKeyCollection = Value
        End Set
    End Property

    ''' <summary>短縮設定</summary>
    Public Property AbbrConfiguration() As Device.Address.CAddressConfiguration
        Get
            Return myAbbrConfiguration
        End Get
        Set(ByVal Value As Device.Address.CAddressConfiguration)
            myAbbrConfiguration = Value
        End Set
    End Property
    ''' <summary>グループ短縮設定</summary>
    Public Property GroupAbbrConfiguration() As Device.Address.CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As Device.Address.CAddressConfiguration)
            myGroupAbbrConfiguration = Value
        End Set
    End Property
    ''' <summary>プログラムキー設定</summary>
    Public Property ProgramKeyConfiguration() As Device.Address.CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get
        Set(ByVal Value As Device.Address.CAddressConfiguration)
            myProgramKeyConfiguration = Value
        End Set
    End Property

    ''' <summary>初期表示アドレス設定</summary>
    Public Property DefulatAddressSetting() As Device.Address.CDefulatAddressSetting
        Get
            Return myDefulatAddressSetting
        End Get
        Set(ByVal Value As Device.Address.CDefulatAddressSetting)
            myDefulatAddressSetting = Value
        End Set
    End Property
    ''' <summary>コピー設定</summary>
    Public Property CopyConfiguration() As Device.Address.CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get
        Set(ByVal Value As Device.Address.CCopyConfiguration)
            myCopyConfiguration = Value
        End Set
    End Property

    ''' <summary>機能の表示名情報(短縮,プログラムキー 共通)</summary>
    Public Property ProgramPageNameInf() As Device.Address.Parameter.CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get
        Set(ByVal Value As Device.Address.Parameter.CProgramPageNameInf)
            myProgramPageNameInf = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Every member is created here so Copy and Equals can call into each one directly; a
        ' setter that assigns Nothing makes those calls throw.
        myAbbrCollection = New Device.Address.CAbbrCollection
        myGroupAbbrCollection = New Device.Address.CGroupAbbrCollection
        myProgramKeyCollection = New Device.Address.CProgramKeyCollection

        ' The three configuration members share one type but are separate instances, so changing
        ' one does not affect the others.
        myAbbrConfiguration = New Device.Address.CAddressConfiguration
        myGroupAbbrConfiguration = New Device.Address.CAddressConfiguration
        myProgramKeyConfiguration = New Device.Address.CAddressConfiguration

        myDefulatAddressSetting = New Device.Address.CDefulatAddressSetting


        ' The copy configuration and the page-name information, which serves both the abbreviation
        ' and program-key functions, are likewise never left Nothing by construction.
        myCopyConfiguration = New Device.Address.CCopyConfiguration
        myProgramPageNameInf = New Device.Address.Parameter.CProgramPageNameInf
    End Sub

    ''' <summary>
    ''' オブジェクトをコピーする
    ''' </summary>
    ''' <returns>コピーされたインスタンス</returns>
    Public Function Copy() As CAddress
        ' The constructor's default members are created and then replaced below by copies of this
        ' instance's members.
        Dim copyData As New CAddress

        With copyData
            ' Each collection is replaced by its own Copy, so the new object does not hold this
            ' instance's collection references.
            .AbbrCollection = AbbrCollection.Copy
            .GroupAbbrCollection = GroupAbbrCollection.Copy
            .ProgramKeyCollection = ProgramKeyCollection.Copy

            .AbbrConfiguration = AbbrConfiguration.Copy
            .GroupAbbrConfiguration = GroupAbbrConfiguration.Copy
            .ProgramKeyConfiguration = ProgramKeyConfiguration.Copy

            ' The default address setting is copied the same way as the other members.
            .DefulatAddressSetting = DefulatAddressSetting.Copy

            .CopyConfiguration = CopyConfiguration.Copy
            .ProgramPageNameInf = ProgramPageNameInf.Copy
        End With

        Return copyData
    End Function

    ''' <summary>
    ''' オブジェクトの比較を行う
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns>True:一致 , False:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        ' objInfo must not be Nothing, because every check reads one of its members.
        With objInfo

            ' Members are compared in the order they are declared, and each check uses that member
            ' type's Equals.
            If AbbrCollection.Equals(.AbbrCollection) = False Then Return False
            If GroupAbbrCollection.Equals(.GroupAbbrCollection) = False Then Return False
            If ProgramKeyCollection.Equals(.ProgramKeyCollection) = False Then Return False

            If AbbrConfiguration.Equals(.AbbrConfiguration) = False Then Return False
            If GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False Then Return False
            If ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False Then Return False

            If DefulatAddressSetting.Equals(.DefulatAddressSetting) = False Then Return False
            If CopyConfiguration.Equals(.CopyConfiguration) = False Then Return False

            ' The shared page-name information is checked last.
            If ProgramPageNameInf.Equals(.ProgramPageNameInf) = False Then Return False

        End With
        ' Reached only when all nine member comparisons reported a match.
        Return True
    End Function

End Class
