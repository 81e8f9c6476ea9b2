' Holds one device's address-book data as nine settings objects: three entry collections
' (individual, group and program), one configuration object for each of those three, and
' default-address, destination-copy and program-page-name settings. Each field starts with its own
' new instance, so a freshly constructed object, including one built by XmlSerializer, has every
' member filled. Copy builds a new CAddress and replaces every member with that member's own Copy
' result. Equals walks the same nine members in the same order and stops at the first one whose
' own Equals reports a difference.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

''' <summary>アドレス帳</summary>
<XmlTypeAttribute(NAMESPACE:="DataObjectV65.Device")> Public Class CAddress
    ''' <summary>アドレス帳個別設定</summary>
    Private myAbbrCollection As Address.CAbbrCollection = New Address.CAbbrCollection
    ''' <summary>アドレス帳個別設定</summary>
    Public Property AbbrCollection() As Address.CAbbrCollection
        Get
            Return (Me.myAbbrCollection)
        End Get
        Set(ByVal value As Address.CAbbrCollection)
            ' The setter stores whatever it is given without a check, and Copy and Equals
            ' dereference this member, so assigning Nothing makes both of them throw.
            Me.myAbbrCollection = value
        End Set
    End Property
    ''' <summary>グループ登録設定</summary>
    Private myGroupAbbrCollection As Address.CGroupAbbrCollection = New Address.CGroupAbbrCollection
    ''' <summary>グループ登録設定</summary>
    Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection
        Get
            Return (Me.myGroupAbbrCollection)
        End Get
        Set(ByVal value As Address.CGroupAbbrCollection)
            Me.myGroupAbbrCollection = value
        End Set
    End Property
    ''' <summary>プログラム登録設定</summary>
    Private myProgramKeyCollection As Address.CProgramKeyCollection = New Address.CProgramKeyCollection
    ''' <summary>プログラム登録設定</summary>
    Public Property ProgramKeyCollection() As Address.CProgramKeyCollection
        Get
            Return (Me.myProgramKeyCollection)
        End Get
        Set(ByVal value As Address.CProgramKeyCollection)
            Me.myProgramKeyCollection = value
        End Set
    End Property
    ''' <summary>アドレス帳個別設定</summary>
    Private myAbbrConfiguration As Address.CAddressConfiguration = New Address.CAddressConfiguration
    ''' <summary>アドレス帳個別設定</summary>
    Public Property AbbrConfiguration() As Address.CAddressConfiguration
        Get
            ' The abbreviation, group and program configurations share the CAddressConfiguration
            ' type, but each field is initialized with its own instance and is copied and compared
            ' on its own.
            Return (Me.myAbbrConfiguration)
        End Get
        Set(ByVal value As Address.CAddressConfiguration)
            Me.myAbbrConfiguration = value
        End Set
    End Property
    ''' <summary>グループ登録設定</summary>
    Private myGroupAbbrConfiguration As Address.CAddressConfiguration = New Address.CAddressConfiguration
    ''' <summary>グループ登録設定</summary>
    Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration
        Get
            Return (Me.myGroupAbbrConfiguration)
        End Get
        Set(ByVal value As Address.CAddressConfiguration)
            Me.myGroupAbbrConfiguration = value
        End Set
    End Property
    ''' <summary>プログラム登録設定</summary>
    Private myProgramKeyConfiguration As Address.CAddressConfiguration = New Address.CAddressConfiguration
    ''' <summary>プログラム登録設定</summary>
    Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration
        Get
            Return (Me.myProgramKeyConfiguration)
        End Get
        Set(ByVal value As Address.CAddressConfiguration)
            Me.myProgramKeyConfiguration = value
        End Set
    End Property
    ''' <summary>アドレス帳の規定値設定</summary>
    Private myDefulatAddressSetting As Address.CDefulatAddressSetting = New Address.CDefulatAddressSetting
    ''' <summary>アドレス帳の規定値設定</summary>
    Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting
        Get
            Return (Me.myDefulatAddressSetting)
        End Get
        Set(ByVal value As Address.CDefulatAddressSetting)
            Me.myDefulatAddressSetting = value
        End Set
    End Property
    ''' <summary>宛先リストコピー設定</summary>
    Private myCopyConfiguration As Address.CCopyConfiguration = New Address.CCopyConfiguration
    ''' <summary>宛先リストコピー設定</summary>
    Public Property CopyConfiguration() As Address.CCopyConfiguration
        Get
            Return (Me.myCopyConfiguration)
        End Get
        Set(ByVal value As Address.CCopyConfiguration)
            Me.myCopyConfiguration = value
        End Set
    End Property
    ''' <summary>登録名ページ設定</summary>
    Private myProgramPageNameInf As Address.Parameter.CProgramPageNameInf = New Address.Parameter.CProgramPageNameInf
    ''' <summary>登録名ページ設定</summary>
    Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf
        Get
            Return (Me.myProgramPageNameInf)
        End Get
        Set(ByVal value As Address.Parameter.CProgramPageNameInf)
            Me.myProgramPageNameInf = value
        End Set
    End Property
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー先</returns>
    Public Function Copy() As CAddress
        ' The new object's initializer-created members are all overwritten below, so the result
        ' holds only the Copy results of this object's members.
        Dim myAddress As CAddress = New CAddress
        With myAddress
            ' Each child's own Copy decides how deep the copy goes. These nine assignments must
            ' stay in step with the nine properties, or an omitted member would silently keep the
            ' blank default from the new object.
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
        Return myAddress
    End Function
    ''' <summary>
    ''' コピー対象から変更があるかの比較を行う
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' <returns>True - 比較元と比較先に変更なし / False - 比較元と比較先に変更がある</returns>
    Public Function Equals(ByVal objInfo As CAddress) As Boolean
        ' objInfo must not be Nothing, because its members are read in the With block without a
        ' check. How a Nothing member of objInfo is handled is left to each child's Equals.
        With objInfo
            ' Members are compared in declaration order, and the first mismatch returns False, so
            ' the remaining members' Equals calls are skipped.
            If (Not Me.AbbrCollection.Equals(.AbbrCollection)) Then
                Return (False)
            End If
            If (Not Me.GroupAbbrCollection.Equals(.GroupAbbrCollection)) Then
                Return (False)
            End If
            If (Not Me.ProgramKeyCollection.Equals(.ProgramKeyCollection)) Then
                Return (False)
            End If
            If (Not Me.AbbrConfiguration.Equals(.AbbrConfiguration)) Then
                Return (False)
            End If
            If (Not Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration)) Then
                Return (False)
            End If
            If (Not Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration)) Then
                Return (False)
            End If
            If (Not Me.DefulatAddressSetting.Equals(.DefulatAddressSetting)) Then
                Return (False)
            End If
            If (Not Me.CopyConfiguration.Equals(.CopyConfiguration)) Then
                Return (False)
            End If
            ' A property added to the class needs a check here as well as a line in Copy;
            ' otherwise changes to it would go undetected.
            If (Not Me.ProgramPageNameInf.Equals(.ProgramPageNameInf)) Then
                Return (False)
            End If
        End With
        ' This is reached only when all nine member comparisons succeed, meaning nothing differs
        ' from objInfo.
        Return (True)
    End Function

End Class
