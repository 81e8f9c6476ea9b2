' Gathers a device's address-book data into one object. It holds speed dial, group and program key
' collections, a configuration object for each of those three kinds, default address settings,
' copy settings, and a second speed dial collection for the VLAN network. Every member is created
' by its initializer, so a new instance has no Nothing members until a setter assigns one. Copy
' builds a new CAddress and replaces eight members with the Copy of the matching member of Me.
' Equals compares those same eight in a fixed order and returns False at the first that differs.
' Copy throws on a Nothing member of Me, and Equals also throws on a Nothing argument.
Option Strict On
Option Explicit On

''=====================================================
'ファイル名     : Device/DeviceAddress.vb
'機能           : アドレス帳情報
'                 アドレス帳情報の取得／設定を行うためのクラス
'                 CAddress       　　アドレス帳情報
'更新履歴       : V1.0.0(2008/05/08) V2.0.3から移行　　　()内は開発者，開発・修正日，開発内容(記事)
'=========================================================================================
#Region " アドレス帳情報クラス "
''' <summary>
''' The XmlType namespace only sets the XML namespace XmlSerializer uses for this type. It is
''' separate from the .NET namespace, and this class sits outside the Box namespace that the box
''' classes use.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device")> _
Public Class CAddress

#Region " 定数宣言 "
#End Region

#Region " 変数宣言 "
#End Region

#Region " コンストラクタ "
#End Region

#Region " デストラクタ "
#End Region

#Region " プロパティ "
    ''' <summary> 短縮先情報コレクション </summary>
    Private myAbbrCollection As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAbbrCollection
    ''' <summary> 短縮先情報コレクション </summary>
    Public Property AbbrCollection() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAbbrCollection
        Get
            Return Me.myAbbrCollection
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAbbrCollection)
            ' The setter stores whatever it is given, including Nothing, and Copy and Equals
            ' dereference this member without a check.
            Me.myAbbrCollection = value
        End Set
    End Property

    ''' <summary>The speed dials on the device's second (VLAN) network (bulk maintenance, 004).</summary>
    Public Property AbbrCollectionVLAN() As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAbbrCollection
    ''' <summary> グループ先情報コレクション </summary>
    Private myGroupAbbrCollection As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CGroupAbbrCollection
    ''' <summary> グループ先情報コレクション </summary>
    Public Property GroupAbbrCollection() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CGroupAbbrCollection
        Get
            Return Me.myGroupAbbrCollection
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CGroupAbbrCollection)
            Me.myGroupAbbrCollection = value
        End Set
    End Property

    ''' <summary> プログラムキー情報コレクション </summary>
    Private myProgramKeyCollection As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CProgramKeyCollection
    ''' <summary> プログラムキー情報コレクション </summary>
    Public Property ProgramKeyCollection() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CProgramKeyCollection
        Get
            Return Me.myProgramKeyCollection
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CProgramKeyCollection)
            Me.myProgramKeyCollection = value
        End Set
    End Property
    ''' <summary> 短縮先設定情報 </summary>
    Private myAbbrConfiguration As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAddressConfiguration
    ''' <summary> 短縮先設定情報 </summary>
    Public Property AbbrConfiguration() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAddressConfiguration
        Get
            Return Me.myAbbrConfiguration
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAddressConfiguration)
            ' AbbrConfiguration, GroupAbbrConfiguration and ProgramKeyConfiguration are three
            ' separate CAddressConfiguration instances, so changing one does not affect the others
            ' unless a caller assigns the same object to two of them.
            Me.myAbbrConfiguration = value
        End Set
    End Property
    ''' <summary> グループ先設定情報 </summary>
    Private myGroupAbbrConfiguration As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAddressConfiguration
    ''' <summary> グループ先設定情報 </summary>
    Public Property GroupAbbrConfiguration() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAddressConfiguration
        Get
            Return Me.myGroupAbbrConfiguration
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAddressConfiguration)
            Me.myGroupAbbrConfiguration = value
        End Set
    End Property

    ''' <summary> プログラムキー設定情報 </summary>
    Private myProgramKeyConfiguration As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAddressConfiguration
    ''' <summary> プログラムキー設定情報 </summary>
    Public Property ProgramKeyConfiguration() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAddressConfiguration
        Get
            Return Me.myProgramKeyConfiguration
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAddressConfiguration)
            Me.myProgramKeyConfiguration = value
        End Set
    End Property

    ''' <summary> 初期化のアドレス情報 </summary>
    Private myDefulatAddressSetting As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CDefulatAddressSetting
    ''' <summary> 初期化のアドレス情報 </summary>
    Public Property DefulatAddressSetting() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CDefulatAddressSetting
        Get
            Return Me.myDefulatAddressSetting
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CDefulatAddressSetting)
            Me.myDefulatAddressSetting = value
        End Set
    End Property

    ''' <summary> コピー時の初期化情報 </summary>
    Private myCopyConfiguration As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CCopyConfiguration
    ''' <summary> コピー時の初期化情報 </summary>
    Public Property CopyConfiguration() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CCopyConfiguration
        Get
            Return Me.myCopyConfiguration
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CCopyConfiguration)
            Me.myCopyConfiguration = value
        End Set
    End Property

#End Region

#Region " 公開メソッド "
    ''' <summary> 複製メソッド </summary>
    ''' <returns> 複製されたオブジェクト </returns>
    Public Function Copy() As CAddress
        ' The new object's initializer members are discarded for the eight assigned below. Each is
        ' replaced by what the matching member's Copy returns, rather than by Me's own instance.
        Dim objCopy As New CAddress

        With objCopy
            .AbbrCollection = Me.AbbrCollection.Copy()
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy()
            .AbbrConfiguration = Me.AbbrConfiguration.Copy()
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy()
            .CopyConfiguration = Me.CopyConfiguration.Copy()
        End With

        Return objCopy
    End Function
    ''' <summary> アドレス帳情報の比較メソッド </summary>
    ''' <param name="objInfo">比較対象のオブジェクトのインスタンス</param>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        ' Because this Equals is Overloads, the inherited Equals(Object) stays visible, and a call
        ' with an Object-typed argument uses reference equality instead of this member-wise check.
        With objInfo
            ' Collections are compared before configurations. For example, two address books whose
            ' speed dial collections differ return False here without looking at the other seven
            ' members.
            If Not (Me.AbbrCollection.Equals(.AbbrCollection)) Then
                Return False
            End If
            If Not (Me.GroupAbbrCollection.Equals(.GroupAbbrCollection)) Then
                Return False
            End If
            If Not (Me.ProgramKeyCollection.Equals(.ProgramKeyCollection)) Then
                Return False
            End If
            If Not (Me.AbbrConfiguration.Equals(.AbbrConfiguration)) Then
                Return False
            End If
            If Not (Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration)) Then
                Return False
            End If
            If Not (Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration)) Then
                Return False
            End If
            If Not (Me.DefulatAddressSetting.Equals(.DefulatAddressSetting)) Then
                Return False
            End If
            If Not (Me.CopyConfiguration.Equals(.CopyConfiguration)) Then
                Return False
            End If
            ' Reaching this point means all eight members compared equal; the Return inside the
            ' With block leaves the function directly.
            Return True
        End With
    End Function


#End Region

End Class
#End Region
