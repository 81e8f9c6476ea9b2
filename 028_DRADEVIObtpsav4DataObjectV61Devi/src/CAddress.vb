' Bundles the address data of one device: the AbbrCollection, GroupAbbrCollection and
' ProgramKeyCollection entry collections, a CAddressConfiguration for each of the three, a default
' address-book setting, a copy configuration and the program page name parameters. The constructor
' creates every member, and Copy and Equals walk all nine members in the same fixed order,
' delegating to each member's own Copy and Equals. Because both methods call into every member
' without checking for Nothing, replacing any member with Nothing through its setter makes them
' raise NullReferenceException.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address

''' <summary>アドレス情報格納クラス
''' </summary>
<XmlType(Namespace:="DataObjectV61.Device")> _
Public Class CAddress
    ''' <summary>短縮宛先</summary>
    private myAbbrCollection As CAbbrCollection
    ''' <summary>短縮グループ宛先</summary>
    private myGroupAbbrCollection As CGroupAbbrCollection
    ''' <summary>プログラムキー宛先</summary>
    private myProgramKeyCollection As CProgramKeyCollection

    ''' <summary>宛先表設定</summary>
    private myAbbrConfiguration As CAddressConfiguration
    ''' <summary>グループ宛先表設定</summary>
    private myGroupAbbrConfiguration As CAddressConfiguration
    ''' <summary>プログラムキー設定</summary>
    private myProgramKeyConfiguration As CAddressConfiguration

    ''' <summary>デフォルトのアドレス帳設定</summary>
    private myDefulatAddressSetting As CDefulatAddressSetting
    ''' <summary>
    ''' Created by the constructor and, like the other members, duplicated by Copy and compared by
    ''' Equals.
    ''' </summary>
    private myCopyConfiguration As CCopyConfiguration

    ''' <summary>ユーザー設定パラメーター</summary>
    private myProgramPageNameInf As Address.Parameter.CProgramPageNameInf
    ''' <summary>短縮宛先
    ''' </summary>
    Public Property AbbrCollection() As CAbbrCollection
        Get
            ' Returns the held collection itself, so changes through it alter this object; Copy
            ' gives a detached snapshot.
            Return myAbbrCollection
        End Get
        Set(ByVal Value As CAbbrCollection)
            myAbbrCollection = Value
        End Set
    End Property
    ''' <summary>短縮グループ宛先
    '''  </summary>
    Public Property GroupAbbrCollection() As CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get
        Set(ByVal Value As CGroupAbbrCollection)
            myGroupAbbrCollection = Value
        End Set
    End Property
    ''' <summary>プログラムキー宛先
    ''' </summary>
    Public Property ProgramKeyCollection() As CProgramKeyCollection
        Get
            Return myProgramKeyCollection
        End Get
        Set(ByVal Value As CProgramKeyCollection)
            myProgramKeyCollection = Value
        End Set
    End Property
    ''' <summary>宛先表設定
    ''' </summary>
    Public Property AbbrConfiguration() As CAddressConfiguration
        Get
            ' The three configuration members share the CAddressConfiguration type but are
            ' separate instances, one per entry collection.
            Return myAbbrConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myAbbrConfiguration = Value
        End Set
    End Property
    ''' <summary>グループ宛先表設定
    ''' </summary>
    Public Property GroupAbbrConfiguration() As CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myGroupAbbrConfiguration = Value
        End Set
    End Property
    ''' <summary>プログラムキー設定
    ''' </summary>
    Public Property ProgramKeyConfiguration() As CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myProgramKeyConfiguration = Value
        End Set
    End Property
    ''' <summary>デフォルトのアドレス帳設定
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
    ''' XmlSerializer needs this public getter and setter pair to write and restore the member along
    ''' with the others.
    ''' </summary>
    Public Property CopyConfiguration() As CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get
        Set(ByVal Value As CCopyConfiguration)
            myCopyConfiguration = Value
        End Set
    End Property

    ''' <summary>ユーザー設定パラメーター
    ''' </summary>
    Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf
        Get
            ' Comes from the Address.Parameter namespace, unlike the other members imported from
            ' Address.
            Return myProgramPageNameInf
        End Get
        Set(ByVal Value As Address.Parameter.CProgramPageNameInf)
            myProgramPageNameInf = Value
        End Set
    End Property

    ''' <summary>コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Every member gets its own new instance here, so no two CAddress objects share a member
        ' after construction.
        myAbbrCollection = New CAbbrCollection()
        myGroupAbbrCollection = New CGroupAbbrCollection()
        myProgramKeyCollection = New CProgramKeyCollection()

        ' Three distinct instances, so changing the AbbrConfiguration leaves
        ' GroupAbbrConfiguration and ProgramKeyConfiguration as they were.
        myAbbrConfiguration = New CAddressConfiguration()
        myGroupAbbrConfiguration = New CAddressConfiguration()
        myProgramKeyConfiguration = New CAddressConfiguration()

        myDefulatAddressSetting = New CDefulatAddressSetting()

        myCopyConfiguration = New CCopyConfiguration

        myProgramPageNameInf = New Address.Parameter.CProgramPageNameInf()
    End Sub

    ''' <summary>オブジェクトのコピーを作成する
    ''' </summary>
    ''' <returns>オブジェクトのコピー</returns>
    Public Function Copy() As CAddress
        ' Starts from a fresh CAddress and then replaces each constructor-made member with the
        ' source member's Copy.
        Dim obj As New CAddress()

        With obj
            .AbbrCollection = AbbrCollection.Copy()
            .GroupAbbrCollection = GroupAbbrCollection.Copy()
            .ProgramKeyCollection = ProgramKeyCollection.Copy()
            .AbbrConfiguration = AbbrConfiguration.Copy()
            .GroupAbbrConfiguration = GroupAbbrConfiguration.Copy()
            .ProgramKeyConfiguration = ProgramKeyConfiguration.Copy()
            .DefulatAddressSetting = DefulatAddressSetting.Copy()
            .CopyConfiguration = CopyConfiguration.Copy()

            .ProgramPageNameInf = ProgramPageNameInf.Copy()
        End With

        Return obj
    End Function

    ''' <summary>オブジェクトの内容を比べる
    ''' </summary>
    ''' <param name="objInfo">比べるオブジェクト</param>
    ''' <returns>True:オブジェクトの内容が同じ時</returns>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean

        ' Compares members in the same order as Copy and returns False at the first mismatch; a
        ' Nothing objInfo raises NullReferenceException at the first access.
        With objInfo
            If AbbrCollection.Equals(.AbbrCollection) = False Then Return False
            If GroupAbbrCollection.Equals(.GroupAbbrCollection) = False Then Return False
            If ProgramKeyCollection.Equals(.ProgramKeyCollection) = False Then Return False

            If AbbrConfiguration.Equals(.AbbrConfiguration) = False Then Return False
            If GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False Then Return False
            If ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False Then Return False

            If DefulatAddressSetting.Equals(.DefulatAddressSetting) = False Then Return False

            If CopyConfiguration.Equals(.CopyConfiguration) = False Then Return False

            If ProgramPageNameInf.Equals(.ProgramPageNameInf) = False Then Return False
        End With

        ' Reached only when all nine members report equal.
        Return True
    End Function
End Class
