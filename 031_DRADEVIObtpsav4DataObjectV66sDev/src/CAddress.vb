' A container for one device's address data: personal and group abbreviation lists, program keys,
' a count configuration for each of those three, a default address setting, a copy configuration
' and page names. Every backing field starts as a new instance, so a fresh CAddress has no Nothing
' parts until a setter assigns one. Copy rebuilds all nine parts through each part's own Copy.
' Equals checks the same nine parts in a fixed order and stops at the first difference. How deep a
' copy or comparison goes is decided by those part methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.Parameter
''' <summary>
''' XmlSerializer writes the public read/write properties under this namespace, and by default each
''' element takes its property name.
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV66s.Device")> _
Public Class CAddress

#Region "Property"
    ''' <summary>
    ''' The initializer lets callers reach the list right after construction without creating it
    ''' first.
    ''' </summary>
    Private myAbbrCollection As New CAbbrCollection
    ''' <summary>
    ''' A~J個人短縮リスト情報
    ''' </summary>
    ''' <value></value>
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

    Private myGroupAbbrCollection As New CGroupAbbrCollection
    ''' <summary>
    ''' グループ短縮リスト情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property GroupAbbrCollection() As CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get
        Set(ByVal value As CGroupAbbrCollection)
            myGroupAbbrCollection = value
        End Set
    End Property

    Private myProgramKeyCollection As New CProgramKeyCollection
    ''' <summary>
    ''' Program Dial情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ProgramKeyCollection() As CProgramKeyCollection
        Get
            Return myProgramKeyCollection
        End Get
        Set(ByVal value As CProgramKeyCollection)
            myProgramKeyCollection = value
        End Set
    End Property


    ''' <summary>
    ''' AbbrConfiguration, GroupAbbrConfiguration and ProgramKeyConfiguration are three separate
    ''' CAddressConfiguration instances, one per list kind. Changing one leaves the others
    ''' untouched.
    ''' </summary>
    Private myAbbrConfiguration As New CAddressConfiguration
    ''' <summary>
    ''' 登録数情報(Abbr)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AbbrConfiguration() As CAddressConfiguration
        Get
            Return myAbbrConfiguration
        End Get
        Set(ByVal value As CAddressConfiguration)
            myAbbrConfiguration = value
        End Set
    End Property

    Private myGroupAbbrConfiguration As New CAddressConfiguration
    ''' <summary>
    ''' 登録数情報(GroupAbbr)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property GroupAbbrConfiguration() As CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get
        Set(ByVal value As CAddressConfiguration)
            myGroupAbbrConfiguration = value
        End Set
    End Property

    Private myProgramKeyConfiguration As New CAddressConfiguration
    ''' <summary>
    ''' 登録数情報(ProgramKey)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ProgramKeyConfiguration() As CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get
        Set(ByVal value As CAddressConfiguration)
            myProgramKeyConfiguration = value
        End Set
    End Property

    ''' <summary>
    ''' Renaming this property would change its serialized element name, so existing XML would no
    ''' longer map onto it.
    ''' </summary>
    Private myDefulatAddressSetting As New CDefulatAddressSetting
    ''' <summary>
    ''' アドレスデフォルト設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DefulatAddressSetting() As CDefulatAddressSetting
        Get
            Return myDefulatAddressSetting
        End Get
        Set(ByVal value As CDefulatAddressSetting)
            myDefulatAddressSetting = value
        End Set
    End Property

    Private myCopyConfiguration As New CCopyConfiguration
    ''' <summary>
    ''' 登録方法設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CopyConfiguration() As CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get
        Set(ByVal value As CCopyConfiguration)
            myCopyConfiguration = value
        End Set
    End Property

    Private myProgramPageNameInf As New CProgramPageNameInf
    ''' <summary>
    ''' ページ名称情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ProgramPageNameInf() As CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get
        Set(ByVal value As CProgramPageNameInf)
            myProgramPageNameInf = value
        End Set
    End Property

#End Region

#Region "Constructor"
    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor to build instances while reading.
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CAddress
        ' The default parts made by the new instance's initializers are all replaced below.
        Dim ret As New CAddress
        With ret
            ' Each assignment takes a fresh object from the source part's Copy, so the two
            ' CAddress instances hold no part in common unless a part's Copy returns itself.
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
        Return ret
    End Function
#End Region

    ''' <summary>
    ''' objInfo must not be Nothing, since its members are read through With. Each check calls
    ''' Equals on this instance's part, so a Nothing part on this side throws.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAddress) As Boolean

        With objInfo
            ' The checks run in declaration order and return at the first mismatch, so later parts
            ' are not compared once one differs.
            If AbbrCollection.Equals(.AbbrCollection) = False Then
                Return False
            End If

            If GroupAbbrCollection.Equals(.GroupAbbrCollection) = False Then
                Return False
            End If

            If ProgramKeyCollection.Equals(.ProgramKeyCollection) = False Then
                Return False
            End If

            If AbbrConfiguration.Equals(.AbbrConfiguration) = False Then
                Return False
            End If

            If GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False Then
                Return False
            End If

            If ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False Then
                Return False
            End If

            If DefulatAddressSetting.Equals(.DefulatAddressSetting) = False Then
                Return False
            End If

            If CopyConfiguration.Equals(.CopyConfiguration) = False Then
                Return False
            End If

            If ProgramPageNameInf.Equals(.ProgramPageNameInf) = False Then
                Return False
            End If
        End With

        ' True is reached only after all nine parts compared equal.
        Return True
    End Function

End Class
