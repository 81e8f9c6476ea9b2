' Collects a device's address data into one object that the XmlSerializer can read and write: the
' entry, group and program-key collections, a function configuration for each of them, the default
' address setting, the copy configuration, the program page names and a read continuation
' position. The constructor creates every member so that none starts as Nothing. Copy builds a new
' object from each member's own Copy, and Equals compares the nine members in a fixed order.
' ContinueReadIndex takes part in neither method, so a copy starts it at 0 and two objects that
' differ only there compare equal.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Address.Parameter

''' <summary>
''' 宛先情報クラス
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV64s.Device")> _
Public Class CAddress
#Region "Fields"
    ''' <summary>個別単宛情報リスト</summary>
    Private myAbbrCollection As CAbbrCollection
    ''' <summary>個別グループ情報リスト</summary>
    Private myGroupAbbrCollection As CGroupAbbrCollection
    ''' <summary>プログラムキー情報リスト</summary>
    Private myProgramKeyCollection As CProgramKeyCollection
    ''' <summary>単宛機能設定コレクション</summary>
    Private myAbbrConfiguration As CAddressConfiguration
    ''' <summary>グループ機能設定コレクション</summary>
    Private myGroupAbbrConfiguration As CAddressConfiguration
    ''' <summary>キー情報機能設定コレクション</summary>
    Private myProgramKeyConfiguration As CAddressConfiguration
    ''' <summary>デフォルト宛先設定</summary>
    Private myDefulatAddressSetting As CDefulatAddressSetting
    ''' <summary>コピー設定</summary>
    Private myCopyConfiguration As CCopyConfiguration
    ''' <summary>プログラムキー名称情報</summary>
    Private myProgramPageNameInf As CProgramPageNameInf
    ''' <summary>
    ''' 読込継続位置
    ''' </summary>
    Private myContinueReadIndex As Integer
#End Region

#Region "Property"
    ''' <summary>
    ''' 個別単宛情報リスト
    ''' </summary>
    Public Property AbbrCollection() As CAbbrCollection
        Get
            Return myAbbrCollection
        End Get
        Set(ByVal Value As CAbbrCollection)
            myAbbrCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' 個別グループ情報リスト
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
    ''' プログラムキー情報リスト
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
    ''' 単宛情報の機能設定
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
    ''' グループ情報の機能設定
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
    ''' キー情報の機能設定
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
    ''' デフォルト宛先設定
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
    ''' コピー設定
    ''' </summary>
    Public Property CopyConfiguration() As CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get
        Set(ByVal Value As CCopyConfiguration)
            myCopyConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' プログラムキー名称情報
    ''' </summary>
    Public Property ProgramPageNameInf() As CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get
        Set(ByVal Value As CProgramPageNameInf)
            myProgramPageNameInf = Value
        End Set
    End Property

    ''' <summary>
    ''' 読込継続位置
    ''' </summary>
    Public Property ContinueReadIndex() As Integer
        Get
            Return myContinueReadIndex
        End Get
        Set(ByVal Value As Integer)
            myContinueReadIndex = Value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Every member is created before use so that Copy and Equals can read it without Nothing
        ' checks, and members missing from deserialized XML keep these instances.
        ' ContinueReadIndex keeps its Integer default of 0.
        myAbbrCollection = New CAbbrCollection
        myGroupAbbrCollection = New CGroupAbbrCollection
        myProgramKeyCollection = New CProgramKeyCollection
        myAbbrConfiguration = New CAddressConfiguration
        myGroupAbbrConfiguration = New CAddressConfiguration
        myProgramKeyConfiguration = New CAddressConfiguration
        myDefulatAddressSetting = New CDefulatAddressSetting
        myCopyConfiguration = New CCopyConfiguration
        myProgramPageNameInf = New CProgramPageNameInf
    End Sub

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピーされた CAddress オブジェクト</returns>
    Public Function Copy() As CAddress
        Dim objectInfo As New CAddress

        With objectInfo
            ' The result receives the objects returned by each member's Copy rather than this
            ' instance's members, replacing those made by its constructor.
            .AbbrCollection = AbbrCollection.Copy
            .GroupAbbrCollection = GroupAbbrCollection.Copy
            .ProgramKeyCollection = ProgramKeyCollection.Copy
            .AbbrConfiguration = AbbrConfiguration.Copy
            .GroupAbbrConfiguration = GroupAbbrConfiguration.Copy
            .ProgramKeyConfiguration = ProgramKeyConfiguration.Copy
            .DefulatAddressSetting = DefulatAddressSetting.Copy
            .CopyConfiguration = CopyConfiguration.Copy
            .ProgramPageNameInf = ProgramPageNameInf.Copy
        End With

        ' ContinueReadIndex is not carried over, so the copy holds 0 whatever this instance holds.
        Return objectInfo
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較されるオブジェクト</param>
    ''' <returns>True: 同一である false: 同一でない</returns>
    Public Function Equals(ByVal objInfo As CAddress) As Boolean
        ' Declared without Overloads, this Equals shadows Object.Equals by name, so on a
        ' CAddress-typed reference only this typed comparison can be called. A Nothing argument
        ' throws NullReferenceException at the first member access.
        With objInfo
            ' Members are compared in declaration order, and the first mismatch returns False
            ' without checking the rest.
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

        ' Reached only when all nine members compared equal; ContinueReadIndex is never compared.
        Return True
    End Function

#End Region

End Class
