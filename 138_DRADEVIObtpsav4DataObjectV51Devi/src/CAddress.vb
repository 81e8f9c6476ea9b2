' Groups a device's address data into one object: three address lists, three limit objects of one
' configuration type, a default-address setting, a copy setting and a page-name record. Every part
' is created along with the object, so a new instance has no Nothing parts. Copy and Equals walk
' the same nine parts in the same order and hand each part to that part's own Copy or Equals. A
' new part must be added to both methods, as well as getting a field and property, or duplicates
' will drop it and comparisons will ignore it.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter

''' <summary>
''' XmlType sets the XML namespace used when XmlSerializer writes this type, and the serializer
''' fills it through the public read-write properties.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device")> Public Class CAddress

#Region " メンバー "

    ''' <summary>
    ''' アドレス帳(アドレス帳名前順リスト)
    ''' </summary>
    Private myAbbrCollection As New Device.Address.CAbbrCollection()

    ''' <summary>
    ''' アドレス帳(グループ名前順リスト)
    ''' </summary>
    Private myGroupAbbrCollection As New Device.Address.CGroupAbbrCollection()

    ''' <summary>
    ''' アドレス帳(プログラムキーリスト)
    ''' </summary>
    Private myProgramKeyCollection As New Device.Address.CProgramKeyCollection()

    ''' <summary>
    ''' アドレス帳制限
    ''' </summary>
    Private myAbbrConfiguration As New Device.Address.CAddressConfiguration()

    ''' <summary>
    ''' グループアドレス帳制限
    ''' </summary>
    Private myGroupAbbrConfiguration As New Device.Address.CAddressConfiguration()

    ''' <summary>
    ''' プログラムキー制限
    ''' </summary>
    Private myProgramKeyConfiguration As New Device.Address.CAddressConfiguration()

    ''' <summary>
    ''' デフォルトアドレス設定
    ''' </summary>
    Private myDefulatAddressSetting As New Device.Address.CDefulatAddressSetting()

    ''' <summary>
    ''' コピーアドレス設定
    ''' </summary>
    Private myCopyConfiguration As New Device.Address.CCopyConfiguration()

    ''' <summary>
    ''' プログラムキーページ名
    ''' </summary>
    Private myProgramPageNameInf As New Device.Address.Parameter.CProgramPageNameInf()

#End Region

#Region " プロパティ "

    ''' <summary>
    ''' アドレス帳(アドレス帳名前順リスト)取得／設定
    ''' </summary>
    Public Property AbbrCollection() As Device.Address.CAbbrCollection
        Get
            Return Me.myAbbrCollection
        End Get
        Set(ByVal Value As Device.Address.CAbbrCollection)
            ' Setters store the reference as given, with no copy and no check; because Copy and
            ' Equals call into every part, no part may be Nothing when either runs, and a caller
            ' that keeps the assigned object still shares it with this instance.
            Me.myAbbrCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' アドレス帳(グループ名前順リスト)取得／設定
    ''' </summary>
    Public Property GroupAbbrCollection() As Device.Address.CGroupAbbrCollection
        Get
            Return Me.myGroupAbbrCollection
        End Get
        Set(ByVal Value As Device.Address.CGroupAbbrCollection)
            Me.myGroupAbbrCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' アドレス帳(プログラムキーリスト)取得／設定
    ''' </summary>
    Public Property ProgramKeyCollection() As Device.Address.CProgramKeyCollection
        Get
            Return Me.myProgramKeyCollection
        End Get
        Set(ByVal Value As Device.Address.CProgramKeyCollection)
            Me.myProgramKeyCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' アドレス帳制限取得／設定
    ''' </summary>
    Public Property AbbrConfiguration() As Device.Address.CAddressConfiguration
        Get
            ' The three configuration properties hold separate instances of one type, so a change
            ' to one list's limits does not reach the other two, and Copy duplicates each of them
            ' on its own.
            Return Me.myAbbrConfiguration
        End Get
        Set(ByVal Value As Device.Address.CAddressConfiguration)
            Me.myAbbrConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' グループアドレス帳制限取得／設定
    ''' </summary>
    Public Property GroupAbbrConfiguration() As Device.Address.CAddressConfiguration
        Get
            Return Me.myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As Device.Address.CAddressConfiguration)
            Me.myGroupAbbrConfiguration = Value
        End Set
    End Property


    ''' <summary>
    ''' プログラムキー制限取得／設定
    ''' </summary>
    Public Property ProgramKeyConfiguration() As Device.Address.CAddressConfiguration
        Get
            Return Me.myProgramKeyConfiguration
        End Get
        Set(ByVal Value As Device.Address.CAddressConfiguration)
            Me.myProgramKeyConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' デフォルトアドレス設定取得／設定
    ''' </summary>
    Public Property DefulatAddressSetting() As Device.Address.CDefulatAddressSetting
        Get
            Return Me.myDefulatAddressSetting
        End Get
        Set(ByVal Value As Device.Address.CDefulatAddressSetting)
            ' The property name keeps the field's spelling, and XmlSerializer uses that name as
            ' the element name by default, so renaming it changes the serialized form.
            Me.myDefulatAddressSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' コピーアドレス設定取得／設定
    ''' </summary>
    Public Property CopyConfiguration() As Device.Address.CCopyConfiguration
        Get
            Return Me.myCopyConfiguration
        End Get
        Set(ByVal Value As Device.Address.CCopyConfiguration)
            Me.myCopyConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' プログラムキーページ名取得／設定
    ''' </summary>
    Public Property ProgramPageNameInf() As Device.Address.Parameter.CProgramPageNameInf
        Get
            Return Me.myProgramPageNameInf
        End Get
        Set(ByVal Value As Device.Address.Parameter.CProgramPageNameInf)
            Me.myProgramPageNameInf = Value
        End Set
    End Property
#End Region

#Region " 一般メソッド "

    ''' <summary>
    ''' インスタンスの複製を作成する
    ''' </summary>
    ''' <returns></returns>
    Public Function Copy() As CAddress
        ' Every default part of the new instance is replaced below by a copy of this instance's
        ' matching part, so none of the fresh defaults survive.
        Dim targetObj As New CAddress()
        With targetObj
            'アドレス帳(アドレス帳名前順リスト)
            .AbbrCollection = Me.AbbrCollection.Copy()

            'アドレス帳(グループ名前順リスト)
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy()

            'アドレス帳(プログラムキーリスト)
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy()

            'アドレス帳制限
            .AbbrConfiguration = Me.AbbrConfiguration.Copy()

            'グループアドレス帳制限
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()

            'プログラムキー制限
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()

            'デフォルトアドレス設定
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy()

            'コピーアドレス設定
            .CopyConfiguration = Me.CopyConfiguration.Copy()

            'プログラムキーページ名
            .ProgramPageNameInf = Me.ProgramPageNameInf.Copy()

        End With
        Return targetObj
    End Function

    ''' <summary>
    ''' インスタンスの一致を判定する
    ''' </summary>
    ''' <param name="objInfo">判定対象インスタンス</param>
    ''' <returns>判定結果</returns>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        ' Parts are compared in declaration order, and the first mismatch returns False without
        ' checking later parts; objInfo must not be Nothing, because its parts are read directly.
        With objInfo
            'アドレス帳(アドレス帳名前順リスト)
            If Me.AbbrCollection.Equals(.AbbrCollection) = False Then Return False

            'アドレス帳(グループ名前順リスト)
            If Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) = False Then Return False

            'アドレス帳(プログラムキーリスト)
            If Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) = False Then Return False

            'アドレス帳制限
            If Me.AbbrConfiguration.Equals(.AbbrConfiguration) = False Then Return False

            'グループアドレス帳制限
            If Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False Then Return False

            'プログラムキー制限
            If Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False Then Return False

            'デフォルトアドレス設定
            If Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) = False Then Return False

            'コピーアドレス設定
            If Me.CopyConfiguration.Equals(.CopyConfiguration) = False Then Return False

            'プログラムキーページ名
            If Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) = False Then Return False

        End With
        ' Reached only when all nine parts report equal.
        Return True

    End Function


#End Region

End Class
