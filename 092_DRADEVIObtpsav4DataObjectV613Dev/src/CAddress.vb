' Bundles the address-related device data into one XML-serializable object in the
' DataObjectV613.Device namespace: three entry collections, three configurations, a default
' setting, a copy configuration and a program-key page-name object. Every backing field starts as
' a new instance, so any property of a fresh object can be read without a Nothing check unless a
' setter was given Nothing. Copy and Equals each cover all nine members in the same order and hand
' off to each member's own Copy or Equals. The depth of the copy and the meaning of equality
' therefore come from those member types.
Imports System.Xml.Serialization

''' <summary>
''' XmlType puts the serialized type in the DataObjectV613.Device namespace, which has to match when
''' XML written with it is read back.
''' </summary>
<XmlType(Namespace:="DataObjectV613.Device")> _
Public Class CAddress
    ''' <summary>
    ''' アドレス帳情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myAbbrCollection As New Address.CAbbrCollection
    ''' <summary>
    ''' Each property name becomes its XML element name by default, so renaming any property here
    ''' changes the serialized form and stops XML written under the old name from filling it.
    ''' </summary>
    Public Property AbbrCollection() As Address.CAbbrCollection
        Set(ByVal value As Address.CAbbrCollection)
            myAbbrCollection = value
        End Set
        Get
            Return myAbbrCollection
        End Get
    End Property
    ''' <summary>
    ''' グループ情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myGroupAbbrCollection As New Address.CGroupAbbrCollection
    Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection
        Set(ByVal value As Address.CGroupAbbrCollection)
            myGroupAbbrCollection = value
        End Set
        Get
            Return myGroupAbbrCollection
        End Get
    End Property
    ''' <summary>
    ''' プログラムキー情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myProgramKeyCollection As New Address.CProgramKeyCollection
    Public Property ProgramKeyCollection() As Address.CProgramKeyCollection
        Set(ByVal value As Address.CProgramKeyCollection)
            myProgramKeyCollection = value
        End Set
        Get
            Return myProgramKeyCollection
        End Get
    End Property
    ''' <summary>
    ''' アドレス帳設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myAbbrConfiguration As New Address.CAddressConfiguration
    ''' <summary>
    ''' AbbrConfiguration, GroupAbbrConfiguration and ProgramKeyConfiguration share the type
    ''' CAddressConfiguration but start as three separate instances, so changing one leaves the
    ''' others alone; assigning one object to two of them would join them.
    ''' </summary>
    Public Property AbbrConfiguration() As Address.CAddressConfiguration
        Set(ByVal value As Address.CAddressConfiguration)
            myAbbrConfiguration = value
        End Set
        Get
            Return myAbbrConfiguration
        End Get
    End Property
    ''' <summary>
    ''' グループ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myGroupAbbrConfiguration As New Address.CAddressConfiguration
    Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration
        Set(ByVal value As Address.CAddressConfiguration)
            myGroupAbbrConfiguration = value
        End Set
        Get
            Return myGroupAbbrConfiguration
        End Get
    End Property
    ''' <summary>
    ''' プログラムキー設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myProgramKeyConfiguration As New Address.CAddressConfiguration
    Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration
        Set(ByVal value As Address.CAddressConfiguration)
            myProgramKeyConfiguration = value
        End Set
        Get
            Return myProgramKeyConfiguration
        End Get
    End Property
    ''' <summary>
    ''' デフォルト設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myDefulatAddressSetting As New Address.CDefulatAddressSetting
    Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting
        Set(ByVal value As Address.CDefulatAddressSetting)
            myDefulatAddressSetting = value
        End Set
        Get
            Return myDefulatAddressSetting
        End Get
    End Property
    ''' <summary>
    ''' コピーアドレス帳設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myCopyConfiguration As New Address.CCopyConfiguration
    Public Property CopyConfiguration() As Address.CCopyConfiguration
        Set(ByVal value As Address.CCopyConfiguration)
            myCopyConfiguration = value
        End Set
        Get
            Return myCopyConfiguration
        End Get
    End Property

    ''' <summary>
    ''' プログラムキーページ名設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myProgramPageNameInf As New Address.Parameter.CProgramPageNameInf
    ''' <summary>
    ''' ProgramPageNameInf comes from the Address.Parameter namespace rather than Address like the
    ''' other members, but it is copied and compared in the same way.
    ''' </summary>
    Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf
        Set(ByVal value As Address.Parameter.CProgramPageNameInf)
            myProgramPageNameInf = value
        End Set
        Get
            Return myProgramPageNameInf
        End Get
    End Property

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>ディープコピー</returns>
    ''' <remarks>ディープコピー</remarks>
    Public Function Copy() As CAddress
        ' Assigning each member's Copy keeps the result from sharing any collection or
        ' configuration instance with Me, as far as each member's Copy goes; a member set to
        ' Nothing makes this throw.
        Dim _copy As New CAddress
        _copy.AbbrCollection = Me.AbbrCollection.Copy
        _copy.GroupAbbrCollection = Me.GroupAbbrCollection.Copy
        _copy.ProgramKeyCollection = Me.ProgramKeyCollection.Copy
        _copy.AbbrConfiguration = Me.AbbrConfiguration.Copy
        _copy.GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy
        _copy.ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy
        _copy.DefulatAddressSetting = Me.DefulatAddressSetting.Copy
        _copy.CopyConfiguration = Me.CopyConfiguration.Copy
        _copy.ProgramPageNameInf = Me.ProgramPageNameInf.Copy
        Return _copy
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAddress) As Boolean
        ' objInfo must not be Nothing. Comparison stops with False at the first member that
        ' differs, in the same order as Copy, and reaches True only when all nine match.
        With objInfo
            If Not Me.AbbrCollection.Equals(.AbbrCollection) Then Return False
            If Not Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) Then Return False
            If Not Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) Then Return False
            If Not Me.AbbrConfiguration.Equals(.AbbrConfiguration) Then Return False
            If Not Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) Then Return False
            If Not Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) Then Return False
            If Not Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) Then Return False
            If Not Me.CopyConfiguration.Equals(.CopyConfiguration) Then Return False
            If Not Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) Then Return False
        End With
        Return True
    End Function

End Class
