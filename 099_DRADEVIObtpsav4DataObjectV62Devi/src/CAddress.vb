' Groups a device's address-book data for XML serialization: three collections (abbreviations,
' group abbreviations and program keys), a separate configuration object for each of them, and
' settings for default registration, copying and program-key pages. Each member is created by its
' field initializer, so a new instance has no empty member, including one built by XmlSerializer
' through the parameterless constructor. Copy builds a new CAddress and replaces each member with
' that member's own Copy result. Equals checks the members one by one in the same order. Both
' methods name every property explicitly, so a member added to the class has to be added to both.
Imports System.Xml.Serialization
''' <summary>
''' Serialized elements of this type are qualified with the DataObjectV62.Device XML namespace, and
''' stored or exchanged XML has to use that same namespace to map back onto it.
''' </summary>
<XmlType(Namespace:="DataObjectV62.Device")> _
Public Class CAddress


    Private myAbbrCollection As New Address.CAbbrCollection

    Public Property AbbrCollection() As Address.CAbbrCollection

        Get

            Return myAbbrCollection

        End Get

        Set(ByVal Value As Address.CAbbrCollection)

            myAbbrCollection = Value

        End Set

    End Property

    Private myGroupAbbrCollection As New Address.CGroupAbbrCollection

    Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection

        Get

            Return myGroupAbbrCollection

        End Get

        Set(ByVal Value As Address.CGroupAbbrCollection)

            myGroupAbbrCollection = Value

        End Set

    End Property


    Private myProgramKeyCollection As New Address.CProgramKeyCollection

    Public Property ProgramKeyCollection() As Address.CProgramKeyCollection

        Get

            Return myProgramKeyCollection

        End Get

        Set(ByVal Value As Address.CProgramKeyCollection)

            myProgramKeyCollection = Value

        End Set

    End Property


    Private myAbbrConfiguration As New Address.CAddressConfiguration

    Public Property AbbrConfiguration() As Address.CAddressConfiguration

        Get

            ' AbbrConfiguration, GroupAbbrConfiguration and ProgramKeyConfiguration share one
            ' type, but each field initializer creates its own instance, so the three
            ' configurations start out as separate objects.
            Return myAbbrConfiguration

        End Get

        Set(ByVal Value As Address.CAddressConfiguration)

            myAbbrConfiguration = Value

        End Set

    End Property


    Private myGroupAbbrConfiguration As New Address.CAddressConfiguration

    Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration

        Get

            Return myGroupAbbrConfiguration

        End Get

        Set(ByVal Value As Address.CAddressConfiguration)

            myGroupAbbrConfiguration = Value

        End Set

    End Property


    Private myProgramKeyConfiguration As New Address.CAddressConfiguration

    Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration

        Get

            Return myProgramKeyConfiguration

        End Get

        Set(ByVal Value As Address.CAddressConfiguration)

            myProgramKeyConfiguration = Value

        End Set

    End Property

#Region "プロパティ"
    ''' <summary>
    ''' デフォルト登録アドレス
    ''' </summary>
    Private myDefulatAddressSetting As New Address.CDefulatAddressSetting
    ''' <summary>
    ''' デフォルト登録
    ''' </summary>
    Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting
        Get
            Return myDefulatAddressSetting
        End Get
        Set(ByVal Value As Address.CDefulatAddressSetting)
            myDefulatAddressSetting = Value
        End Set
    End Property


#End Region

#Region "プロパティ"
    Private myCopyConfiguration As New Address.CCopyConfiguration
    Public Property CopyConfiguration() As Address.CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get
        Set(ByVal Value As Address.CCopyConfiguration)
            myCopyConfiguration = Value
        End Set
    End Property


#End Region

#Region "プログラムキーページ情報"
    ''' <summary>
    ''' プログラムキーページ情報
    ''' </summary>
    Private myProgramPageNameInf As New Address.Parameter.CProgramPageNameInf
    ''' <summary>
    ''' プログラムキーページ情報
    ''' </summary>
    Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get
        Set(ByVal Value As Address.Parameter.CProgramPageNameInf)
            myProgramPageNameInf = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    ''' <returns>コピーされたCデバイスオブジェクト</returns>
    Public Function Copy() As CAddress
        '新しいインスタンスを作成する
        Dim myObj As New CAddress
        With myObj
            ' The default members created by New CAddress are discarded here as each is replaced
            ' by the source member's Copy. A member left out of this block would stay at that
            ' fresh default instead of matching the source. Every source member must be non-null,
            ' since a property set to Nothing makes its Copy call throw.
            .AbbrCollection = Me.AbbrCollection.Copy()
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy()
            .AbbrConfiguration = Me.AbbrConfiguration.Copy()
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy()
            .CopyConfiguration = Me.CopyConfiguration.Copy()
            .ProgramPageNameInf = Me.ProgramPageNameInf.Copy()
        End With
        Return myObj
    End Function

    ''' <summary>
    ''' 全てのパラメータ情報が一致するか確認する
    ''' </summary>
    ''' <param name="objInfo">デバイス管理情報</param>
    ''' <returns>True：一致　False：不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        With objInfo
            ' objInfo must not be Nothing, because the first member access through the With block
            ' would throw. Members are compared in declaration order, and the first mismatch
            ' returns False without checking the rest.
            If Me.AbbrCollection.Equals(.AbbrCollection) = False Then
                Return False
            End If
            If Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) = False Then
                Return False
            End If
            If Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) = False Then
                Return False
            End If
            If Me.AbbrConfiguration.Equals(.AbbrConfiguration) = False Then
                Return False
            End If
            If Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False Then
                Return False
            End If
            If Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False Then
                Return False
            End If
            If Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) = False Then
                Return False
            End If
            If Me.CopyConfiguration.Equals(.CopyConfiguration) = False Then
                Return False
            End If
            If Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) = False Then
                Return False
            End If
        End With
        ' Reached only when all nine members reported equal. The parameter is typed CAddress and
        ' the method is declared Overloads, so it does not override Object.Equals, and comparisons
        ' made through an Object reference still use the inherited reference check.
        Return True
    End Function
End Class
