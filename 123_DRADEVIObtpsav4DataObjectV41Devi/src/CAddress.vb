''' <summary>
''' アドレス
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device")> _
Public Class CAddress
    ''' <summary>
    ''' Every part is created along with the object, so a new CAddress can be copied or compared
    ''' straight away. Copy and Equals both call into each part and expect none of them to be
    ''' Nothing.
    ''' </summary>
    Private myAbbrCollection As New Address.CAbbrCollection                    'アドレス帳
    Private myGroupAbbrCollection As New Address.CGroupAbbrCollection         'グループ
    Private myProgramKeyCollection As New Address.CProgramKeyCollection       'プログラムキー
    ''' <summary>
    ''' These are three separate configuration instances of one type, one each for the address book,
    ''' groups and program keys. Each is copied and compared on its own.
    ''' </summary>
    Private myAbbrConfiguration As New Address.CAddressConfiguration          'アドレス帳保存
    Private myGroupAbbrConfiguration As New Address.CAddressConfiguration     'グループ保存
    Private myProgramKeyConfiguration As New Address.CAddressConfiguration    'プログラムキー保存
    Private myDefulatAddressSetting As New Address.CDefulatAddressSetting     '複写のデフォルト設定（あて先）
    Private myCopyConfiguration As New Address.CCopyConfiguration             '複写時アドレス帳 & プログラムキー選択
    Private myProgramPageNameInf As New Address.Parameter.CProgramPageNameInf 'プログラムページ名

    ''' <summary>アドレス帳</summary>
    Public Property AbbrCollection() As Address.CAbbrCollection
        Get
            Return myAbbrCollection
        End Get
        Set(ByVal Value As Address.CAbbrCollection)
            ' The setters store whatever they are given. A part set to Nothing would make Copy and
            ' Equals throw when they reach it.
            myAbbrCollection = Value
        End Set
    End Property
    ''' <summary>グループ </summary>
    Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get
        Set(ByVal Value As Address.CGroupAbbrCollection)
            myGroupAbbrCollection = Value
        End Set
    End Property
    ''' <summary>プログラムキー</summary>
    Public Property ProgramKeyCollection() As Address.CProgramKeyCollection
        Get
            Return myProgramKeyCollection
        End Get
        Set(ByVal Value As Address.CProgramKeyCollection)
            myProgramKeyCollection = Value
        End Set
    End Property
    ''' <summary>アドレス帳：保存先設定</summary>
    Public Property AbbrConfiguration() As Address.CAddressConfiguration
        Get
            Return myAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            myAbbrConfiguration = Value
        End Set
    End Property
    ''' <summary>グループ：保存先設定</summary>
    Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            myGroupAbbrConfiguration = Value
        End Set
    End Property
    ''' <summary>プログラムキー：保存先設定</summary>
    Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            myProgramKeyConfiguration = Value
        End Set
    End Property
    ''' <summary>複写のデフォルト設定（あて先）</summary>
    Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting
        Get
            Return myDefulatAddressSetting
        End Get
        Set(ByVal Value As Address.CDefulatAddressSetting)
            myDefulatAddressSetting = Value
        End Set
    End Property
    ''' <summary>複写時アドレス帳 & プログラムキー選択</summary>
    Public Property CopyConfiguration() As Address.CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get
        Set(ByVal Value As Address.CCopyConfiguration)
            myCopyConfiguration = Value
        End Set
    End Property
    ''' <summary>複写時プログラムページ名</summary>
    Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get
        Set(ByVal Value As Address.Parameter.CProgramPageNameInf)
            myProgramPageNameInf = Value
        End Set
    End Property


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 複製する
    ''' </summary>
    ''' <returns>複製した自身のインスタンス</returns>
    Public Overloads Function Copy() As CAddress
        ' The parts created by the constructor are overwritten below, one per field, with copies
        ' taken from this instance.
        Dim clone As New CAddress

        With clone
            ' Each part goes through its own Copy rather than sharing the source's reference. The
            ' order follows the field order, and a part added to the class needs a line here and
            ' one in Equals.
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
        Return clone
    End Function

    ''' <summary>
    ''' データを比較する
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>データが等しい場合、true</returns>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean

        ' objInfo must not be Nothing. Parts are compared in field order and the first mismatch
        ' returns False. For example, a difference only in ProgramPageNameInf is found after eight
        ' equal comparisons.
        With objInfo
            If Not Me.AbbrCollection.Equals(.AbbrCollection) Then
                Return False
            End If
            If Not Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) Then
                Return False
            End If
            If Not Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) Then
                Return False
            End If
            If Not Me.AbbrConfiguration.Equals(.AbbrConfiguration) Then
                Return False
            End If
            If Not Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) Then
                Return False
            End If
            If Not Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) Then
                Return False
            End If
            If Not Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) Then
                Return False
            End If
            If Not Me.CopyConfiguration.Equals(.CopyConfiguration) Then
                Return False
            End If
            If Not Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) Then
                Return False
            End If
        End With

        ' This is reached only when all nine parts compare equal.
        Return True
    End Function
End Class
