' Gathers the address-book data into one object serialized to XML: three collections of entries,
' group entries and program keys, plus five settings objects. Every field starts with a new
' instance, so a fresh object can be copied and compared at once. Copy fills a new instance with
' each member's Copy result. Equals checks the eight members in declaration order and stops at the
' first one that differs. Three properties share the type CAddressConfiguration but hold separate
' instances.
Imports System.Xml.Serialization

''' <summary>
''' アドレス帳関連情報
''' </summary>
<XmlType(Namespace:="DataObjectV40.Device")> _
Public Class CAddress

    ''' <summary>
    ''' The new instance here means the getter never returns Nothing on a fresh object. Copy and
    ''' Equals call into every member without a Nothing check, so a setter given Nothing makes them
    ''' throw.
    ''' </summary>
    Private myAbbrCollection As New Device.Address.CAbbrCollection

    ''' <summary>アドレスコレクション</summary>
    Public Property AbbrCollection() As Device.Address.CAbbrCollection
        Get
            Return (myAbbrCollection)
        End Get
        Set(ByVal value As Device.Address.CAbbrCollection)
            myAbbrCollection = value
        End Set
    End Property

    Private myGroupAbbrCollection As New Device.Address.CGroupAbbrCollection

    ''' <summary>グループアドレスコレクション</summary>
    Public Property GroupAbbrCollection() As Device.Address.CGroupAbbrCollection
        Get
            Return (myGroupAbbrCollection)
        End Get
        Set(ByVal value As Device.Address.CGroupAbbrCollection)
            myGroupAbbrCollection = value
        End Set
    End Property


    Private myProgramKeyCollection As New Device.Address.CProgramKeyCollection

    ''' <summary>プログラムキーコレクション</summary>
    Public Property ProgramKeyCollection() As Device.Address.CProgramKeyCollection
        Get
            Return (myProgramKeyCollection)
        End Get
        Set(ByVal value As Device.Address.CProgramKeyCollection)
            myProgramKeyCollection = value
        End Set
    End Property


    ''' <summary>
    ''' The same configuration type is used for addresses, group addresses and program keys. Each
    ''' has its own instance, so changing one leaves the other two unchanged.
    ''' </summary>
    Private myAbbrConfiguration As New Device.Address.CAddressConfiguration

    ''' <summary>アドレスの設定</summary>
    Public Property AbbrConfiguration() As Device.Address.CAddressConfiguration
        Get
            Return (myAbbrConfiguration)
        End Get
        Set(ByVal value As Device.Address.CAddressConfiguration)
            myAbbrConfiguration = value
        End Set
    End Property

    Private myGroupAbbrConfiguration As New Device.Address.CAddressConfiguration

    ''' <summary>グループアドレスの設定</summary>
    Public Property GroupAbbrConfiguration() As Device.Address.CAddressConfiguration
        Get
            Return (myGroupAbbrConfiguration)
        End Get
        Set(ByVal value As Device.Address.CAddressConfiguration)
            myGroupAbbrConfiguration = value
        End Set
    End Property


    Private myProgramKeyConfiguration As New Device.Address.CAddressConfiguration

    ''' <summary>プログラムキーの設定</summary>
    Public Property ProgramKeyConfiguration() As Device.Address.CAddressConfiguration
        Get
            Return (myProgramKeyConfiguration)
        End Get
        Set(ByVal value As Device.Address.CAddressConfiguration)
            myProgramKeyConfiguration = value
        End Set
    End Property

    Private myDefulatAddressSetting As New Device.Address.CDefulatAddressSetting

    ''' <summary>デフォルト送信先設定</summary>
    Public Property DefulatAddressSetting() As Device.Address.CDefulatAddressSetting
        Get
            Return (myDefulatAddressSetting)
        End Get
        Set(ByVal value As Device.Address.CDefulatAddressSetting)
            myDefulatAddressSetting = value
        End Set
    End Property

    Private myCopyConfiguration As New Device.Address.CCopyConfiguration

    ''' <summary>コピー時の設定</summary>
    Public Property CopyConfiguration() As Device.Address.CCopyConfiguration
        Get
            Return (myCopyConfiguration)
        End Get
        Set(ByVal value As Device.Address.CCopyConfiguration)
            myCopyConfiguration = value
        End Set
    End Property

    ''' <summary>
    ''' The copied object's members come only from the members' own Copy methods. Its defaults are
    ''' created and then replaced, and how deep each copy goes is decided by those members' Copy.
    ''' </summary>
    Public Function Copy() As CAddress
        Dim ret As New CAddress
        With ret
            .AbbrCollection = Me.AbbrCollection.Copy
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy
            .AbbrConfiguration = Me.AbbrConfiguration.Copy
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy
            .CopyConfiguration = Me.CopyConfiguration.Copy
        End With
        Return (ret)
    End Function

    ''' <summary>
    ''' アドレス帳関連情報が同一であるかどうか
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>比較結果</returns>
    Public Function Equals(ByVal objInfo As CAddress) As Boolean
        ' There is no Nothing check, so passing Nothing throws when the first member is read. The
        ' result is True only if all eight member comparisons succeed.
        With objInfo
            If Not Me.AbbrCollection.Equals(.AbbrCollection) Then
                Return (False)
            ElseIf Not Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) Then
                Return (False)
            ElseIf Not Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) Then
                Return (False)
            ElseIf Not Me.AbbrConfiguration.Equals(.AbbrConfiguration) Then
                Return (False)
            ElseIf Not Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) Then
                Return (False)
            ElseIf Not Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) Then
                Return (False)
            ElseIf Not Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) Then
                Return (False)
            ElseIf Not Me.CopyConfiguration.Equals(.CopyConfiguration) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function

End Class
