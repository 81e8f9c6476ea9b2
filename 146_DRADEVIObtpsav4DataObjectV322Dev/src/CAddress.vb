' Collects one device's address data as a single XML-serializable object. It holds three
' collections, three separate instances of CAddressConfiguration, and three further setting
' objects. Every field starts as a new instance, so a fresh object has no Nothing members, and the
' public parameterless constructor is what XmlSerializer needs to build one. Copy and Equals visit
' the same nine members and hand each one to that member's own Copy or Equals, so each member type
' decides what copying and equality mean for it. Adding a member means updating the field, the
' property, Copy and Equals together.
#Region " Option "
Option Strict On
Option Explicit On
#End Region

#Region " Impors "
#End Region

''' <summary>
''' アドレス情報クラス
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device")> _
Public Class CAddress
#Region " Field "
    ''' <summary>個別短縮宛先</summary>
    Private myAbbrCollection As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection
    ''' <summary>グループ短縮宛先</summary>
    Private myGroupAbbrCollection As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbrCollection
    ''' <summary>プログラムキー</summary>
    Private myProgramKeyCollection As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKeyCollection
    ''' <summary>個別短縮宛先設定</summary>
    Private myAbbrConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAddressConfiguration
    ''' <summary>グループ短縮宛先設定</summary>
    Private myGroupAbbrConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAddressConfiguration
    '''<summary>プログラムキー</summary>
    Private myProgramKeyConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAddressConfiguration
    ''' <summary>デフォルト宛先設定</summary>
    Private myDefulatAddressSetting As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CDefulatAddressSetting
    ''' <summary>複写設定</summary>
    Private myCopyConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CCopyConfiguration
    ''' <summary>プログラムページ名称</summary>
    Private myProgramPageNameInf As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CProgramPageNameInf
#End Region

#Region " Constructor "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region " Property "
    ''' <summary>個別短縮宛先リストを取得／設定します</summary>
    Public Property AbbrCollection() As Address.CAbbrCollection
        Get
            ' Hands out the stored collection itself, so edits through it change this object; use
            ' Copy to work on a detached version.
            Return Me.myAbbrCollection
        End Get
        Set(ByVal Value As Address.CAbbrCollection)
            ' Stores the given reference as is; Copy and Equals call into this member, so it must
            ' not be set to Nothing.
            Me.myAbbrCollection = Value
        End Set
    End Property

    ''' <summary>グループ短縮宛先リストを取得／設定します</summary>
    Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection
        Get
            Return Me.myGroupAbbrCollection
        End Get
        Set(ByVal Value As Address.CGroupAbbrCollection)
            Me.myGroupAbbrCollection = Value
        End Set
    End Property

    ''' <summary>プログラムキーリストを取得／設定します</summary>
    Public Property ProgramKeyCollection() As Address.CProgramKeyCollection
        Get
            Return Me.myProgramKeyCollection
        End Get
        Set(ByVal Value As Address.CProgramKeyCollection)
            Me.myProgramKeyCollection = Value
        End Set
    End Property

    ''' <summary>個別短縮宛先設定を取得／設定します</summary>
    Public Property AbbrConfiguration() As Address.CAddressConfiguration
        Get
            ' The three configuration properties share one type but refer to separate objects, so
            ' setting one leaves the other two untouched.
            Return Me.myAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            Me.myAbbrConfiguration = Value
        End Set
    End Property

    ''' <summary>グループ短縮宛先設定を取得／設定します</summary>
    Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration
        Get
            Return Me.myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            Me.myGroupAbbrConfiguration = Value
        End Set
    End Property

    ''' <summary>プログラムキー設定を取得／設定します</summary>
    Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration
        Get
            Return Me.myProgramKeyConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            Me.myProgramKeyConfiguration = Value
        End Set
    End Property

    ''' <summary>デフォルト宛先を取得／設定します</summary>
    Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting
        Get
            Return Me.myDefulatAddressSetting
        End Get
        Set(ByVal Value As Address.CDefulatAddressSetting)
            Me.myDefulatAddressSetting = Value
        End Set
    End Property

    ''' <summary>複写設定を取得／設定します</summary>
    Public Property CopyConfiguration() As Address.CCopyConfiguration
        Get
            Return Me.myCopyConfiguration
        End Get
        Set(ByVal Value As Address.CCopyConfiguration)
            Me.myCopyConfiguration = Value
        End Set
    End Property

    ''' <summary>プログラムページ名称を取得／設定します</summary>
    Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf
        Get
            Return Me.myProgramPageNameInf
        End Get
        Set(ByVal Value As Address.Parameter.CProgramPageNameInf)
            Me.myProgramPageNameInf = Value
        End Set
    End Property
#End Region

#Region " Method "
    ''' <summary>
    ''' コピー作成
    ''' </summary>
    ''' <returns>複製オブジェクト</returns>
    Public Function Copy() As CAddress
        ' Starts from a fresh instance whose default members are then overwritten, so the result
        ' holds whatever each member's Copy returns instead of this object's references.
        Dim objCopy As New CAddress
        With objCopy
            ' The collections are copied through their own Copy, so the depth of the copy depends
            ' on how each collection copies its elements.
            .AbbrCollection = Me.myAbbrCollection.Copy
            .GroupAbbrCollection = Me.myGroupAbbrCollection.Copy
            .ProgramKeyCollection = Me.myProgramKeyCollection.Copy
            ' Each configuration is copied on its own, so the copy keeps three distinct
            ' configuration objects, just like the original.
            .AbbrConfiguration = Me.myAbbrConfiguration.Copy
            .GroupAbbrConfiguration = Me.myGroupAbbrConfiguration.Copy
            .ProgramKeyConfiguration = Me.myProgramKeyConfiguration.Copy
            .DefulatAddressSetting = Me.myDefulatAddressSetting.Copy
            .CopyConfiguration = Me.myCopyConfiguration.Copy
            .ProgramPageNameInf = Me.myProgramPageNameInf.Copy
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' 同値比較
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns>同値の場合は、trueを返す</returns>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        ' Needs a non-Nothing argument. As an Overloads method, it is chosen only for arguments
        ' typed as CAddress.
        With objInfo
            ' The collections are compared first, then the three configurations, then the
            ' remaining settings; the first difference returns False at once.
            If Me.myAbbrCollection.Equals(.AbbrCollection) = False Then Return False
            If Me.myGroupAbbrCollection.Equals(.GroupAbbrCollection) = False Then Return False
            If Me.myProgramKeyCollection.Equals(.ProgramKeyCollection) = False Then Return False

            If Me.myAbbrConfiguration.Equals(.AbbrConfiguration) = False Then Return False
            If Me.myGroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False Then Return False
            If Me.myProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False Then Return False

            If Me.myDefulatAddressSetting.Equals(.DefulatAddressSetting) = False Then Return False
            If Me.myCopyConfiguration.Equals(.CopyConfiguration) = False Then Return False
            If Me.myProgramPageNameInf.Equals(.ProgramPageNameInf) = False Then Return False
        End With
        ' Reached only when all nine members report equal.
        Return True
    End Function

#End Region

End Class ' CAddress
