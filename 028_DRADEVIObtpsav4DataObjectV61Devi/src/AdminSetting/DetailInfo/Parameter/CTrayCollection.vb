' Models paper trays as XML-serializable data: a tray, the paper size it holds, and a typed list
' of trays. The XmlType attributes fix the element names Tray, TrayList and PaperSize. Copy and
' Equals cascade downward: the collection calls CTray's methods for each item, and CTray calls
' those of CTrayUnitPaperSize and its other nested objects. One call therefore copies or compares
' the whole tray tree, as deep as the nested Copy and Equals go.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo.Parameter

''' <summary>
''' トレイ情報
''' </summary>
<XmlType(TypeName:="Tray")> Public Class CTray

    ''' <summary>
    ''' New gives every field an empty string or a new object. Copy and Equals dereference each
    ''' field without checks, so setting a property to Nothing makes those calls fail.
    ''' </summary>
    Private myTrayID As String
    Private myType As String
    Private myName As String
    Private myPaperSize As CTrayUnitPaperSize
    Private myWide As String
    Private myMediaType As String
    Private myCurrentLevel As CCommonPaperCurrentLevel
    Private myCustomPaperData As CCustomPaperData

    ''' <summary>
    ''' トレイID
    ''' </summary>
    Public Property TrayID() As String
        Get
            Return myTrayID
        End Get
        Set(ByVal Value As String)
            myTrayID = Value
        End Set
    End Property

    ''' <summary>
    ''' トレイの種類
    ''' </summary>
    ''' <remarks>
    ''' FixedTray(FixedTray):固定のトレイ
    ''' UniversalTray(UniversalTray):万能トレイ
    ''' Lct(Lct):LCT
    ''' Lcc(Lcc):LCC
    ''' MultiManual(MultiManual):多目的トレイ
    ''' </remarks>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            ' The setter accepts any text. The TrayType_ constants below list the expected values,
            ' but nothing here enforces them.
            myType = Value
        End Set
    End Property

    ''' <summary>トレイの種類(FixedTray):固定のトレイ</summary>
    Public Const TrayType_FixedTray = "FixedTray"
    ''' <summary>トレイの種類(UniversalTray):万能トレイ</summary>
    Public Const TrayType_UniversalTray = "UniversalTray"
    ''' <summary>トレイの種類(Lct):LCT</summary>
    Public Const TrayType_Lct = "Lct"
    ''' <summary>トレイの種類(Lcc):LCC</summary>
    Public Const TrayType_Lcc = "Lcc"
    ''' <summary>トレイの種類(MultiManual):多目的トレイ</summary>
    Public Const TrayType_MultiManual = "MultiManual"

    ''' <summary>
    ''' トレイの名前
    ''' </summary>
    ''' <remarks>
    ''' 多目的トレイの場合 "0"
    ''' それ以外 <Trayコメント取得情報(コメント取得タイプ:トレイ)>.<取得情報>.<TrayId(Id):トレイのＩＤ(TrayType)>のTrayTypeとして定義されている番号
    ''' </remarks>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property

    ''' <summary>
    ''' トレイ用紙サイズ
    ''' </summary>
    Public Property PaperSize() As CTrayUnitPaperSize
        Get
            Return myPaperSize
        End Get
        Set(ByVal Value As CTrayUnitPaperSize)
            myPaperSize = Value
        End Set
    End Property

    ''' <summary>
    ''' トレイ幅 mm (万能トレイの場合)
    ''' </summary>
    ''' <remarks>
    ''' 万能トレイの時のみ設定: 0 ～   ×  幅指定されていない場合(用紙サイズが固定)
    ''' </remarks>
    Public Property Wide() As String
        Get
            Return myWide
        End Get
        Set(ByVal Value As String)
            ' The width is stored as text and is not parsed or range-checked, so any string
            ' round-trips through XML unchanged.
            myWide = Value
        End Set
    End Property

    ''' <summary>
    ''' メディアタイプ
    ''' </summary>
    ''' <remarks>
    ''' [多目的トレイでない場合]
    ''' Type=FixedTrayの場合
    '''　 固定のトレイの用紙タイプ(プラテン[APS]設定選択トレイか、用紙固定トレイによって下記の通りとなる)
    '''　　○プラテン設定選択トレイの場合
    '''　　　普通紙
    '''　　　厚め紙
    '''　　　ＯＨＰフィルム
    '''　　　再生紙
    '''　　　薄め紙
    '''　　　色付き紙
    '''　　　厚紙
    '''　　　厚紙より薄い紙
    '''　　　最も厚い用紙
    '''　　　タブ付き紙
    '''　　　はがき
    ''' プラテン用紙設定トレイ以外の場合
    '''　　1箇所ごとに異なる
    '''　　普通紙
    '''　　厚め紙
    '''　　薄め紙
    '''　　再生紙
    '''　　色付き紙
    '''　　用紙が選択されていない
    ''' Type=UniversalTrayの場合
    '''　 Properties.RelationOfPropertiesInit.TrayInit=設定する　の時に常に設定
    '''　　普通紙
    '''　　厚め紙
    '''　　薄め紙
    '''　　再生紙
    '''　　色付き紙
    '''　　用紙が選択されていない
    ''' 上記以外の場合(自動ＬＣＴなど)
    '''　 常に設定
    '''　　普通紙
    '''　　厚め紙
    '''　　薄め紙
    '''　　再生紙
    '''　　色付き紙
    '''　　用紙が選択されていない
    ''' [多目的トレイの場合]
    ''' 常に設定
    '''　普通紙
    '''　厚め紙
    '''　薄め紙
    '''　再生紙
    '''　色付き紙
    ''' </remarks>
    Public Property MediaType() As String
        Get
            Return myMediaType
        End Get
        Set(ByVal Value As String)
            myMediaType = Value
        End Set
    End Property

    ''' <summary>
    ''' 残量
    ''' </summary>
    Public Property CurrentLevel() As CCommonPaperCurrentLevel
        Get
            Return myCurrentLevel
        End Get
        Set(ByVal Value As CCommonPaperCurrentLevel)
            myCurrentLevel = Value
        End Set
    End Property

    ''' <summary>
    ''' カスタム用紙登録情報(万能トレイ画面から設定されている場合データが入ります)
    ''' </summary>
    Public Property CustomPaperData() As CCustomPaperData
        Get
            Return myCustomPaperData
        End Get
        Set(ByVal Value As CCustomPaperData)
            myCustomPaperData = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Every reference field gets a non-Nothing value, so a new tray can be copied and compared
        ' at once. This includes one that XmlSerializer creates before filling it, and an XML
        ' element that lacks a child keeps these defaults.
        myTrayID = ""
        myType = ""
        myName = ""
        myPaperSize = New CTrayUnitPaperSize
        myWide = ""
        myMediaType = ""
        myCurrentLevel = New CCommonPaperCurrentLevel
        myCustomPaperData = New CCustomPaperData
    End Sub

    ''' <summary>
    ''' 設定値クラスのコピーを生成する
    ''' </summary>
    Public Function Copy() As CTray
        'インスタンス作成
        Dim tmp As New CTray
        'インスタンスの値をコピーする
        With tmp
            .TrayID = Me.TrayID
            .Type = Me.Type
            .Name = Me.Name
            ' Nested objects go through their own Copy, so editing the copy's paper size, level or
            ' custom paper data leaves this tray unchanged. The strings can be shared because they
            ' are immutable.
            .PaperSize = Me.PaperSize.Copy
            .Wide = Me.Wide
            .MediaType = Me.MediaType
            .CurrentLevel = Me.CurrentLevel.Copy
            .CustomPaperData = Me.CustomPaperData.Copy
        End With
        Return tmp
    End Function

    ''' <summary>
    ''' 対象の設定値クラスと中身が同じかを判断する
    ''' </summary>
    ''' <returns>
    ''' True  : 対象の設定値クラスと中身が同じ
    ''' False : 対象の設定値クラスと中身が一部でも違う
    ''' </returns>
    Public Function Equals(ByVal objInfo As CTray) As Boolean

        'すべてのプロパティの設定値を判断する
        With objInfo
            ' Checks run in field order and return at the first mismatch. String fields use
            ' ordinal, case-sensitive String.Equals, and nested objects use their own Equals.
            ' objInfo must not be Nothing, because reading .TrayID from it would raise
            ' NullReferenceException.
            If Me.TrayID.Equals(.TrayID) = False Then
                Return False
            End If
            If Me.Type.Equals(.Type) = False Then
                Return False
            End If
            If Me.Name.Equals(.Name) = False Then
                Return False
            End If
            If Me.PaperSize.Equals(.PaperSize) = False Then
                Return False
            End If
            If Me.Wide.Equals(.Wide) = False Then
                Return False
            End If
            If Me.MediaType.Equals(.MediaType) = False Then
                Return False
            End If
            If Me.CurrentLevel.Equals(.CurrentLevel) = False Then
                Return False
            End If
            If Me.CustomPaperData.Equals(.CustomPaperData) = False Then
                Return False
            End If
        End With
        Return True

    End Function

End Class

''' <summary>
''' Typed CTray list on CollectionBase. XmlSerializer writes and reads it through the Integer
''' indexer and Add.
''' </summary>
<XmlType(TypeName:="TrayList")> Public Class CTrayCollection
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As CTray
        Get
            Item = CType(MyBase.List(index), CTray)
        End Get
        Set(ByVal Value As CTray)
            MyBase.List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CTray) As Integer
        Add = MyBase.List.Add(value)
    End Function

    ''' <summary>
    ''' CTray.Equals is an overload that takes a CTray, not an override of Object.Equals. IndexOf,
    ''' Contains and Remove therefore find only the same instance, and a tray made by CTray.Copy is
    ''' not found.
    ''' </summary>
    Public Function IndexOf(ByVal value As CTray) As Integer
        IndexOf = MyBase.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
        MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CTray)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CTray) As Boolean
        Contains = MyBase.List.Contains(value)
    End Function

    Public Function Copy() As CTrayCollection
        Dim tmp As New CTrayCollection
        For i As Integer = 0 To Me.Count - 1
            ' Each tray is duplicated with CTray.Copy, so the new list shares no tray objects. A
            ' Nothing item raises NullReferenceException here.
            tmp.Add(Me.Item(i).Copy)
        Next
        Return tmp
    End Function

    Public Function Equals(ByVal objInfo As CTrayCollection) As Boolean

        If objInfo Is Nothing Then
            Return False
        End If

        ' A count mismatch returns early, and then items are compared by index, so the same trays
        ' in another order give False. Example: two lists of 3 trays that differ only in the
        ' SizeCode of the third tray pass indices 0 and 1 and return False at index 2.
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        For i As Integer = 0 To Me.Count - 1
            If objInfo(i).Equals(Me(i)) = False Then
                Return False
            End If
        Next
        Return True
    End Function

End Class


''' <summary>
''' トレイサイズ用データクラス
''' </summary>
<XmlType(TypeName:="PaperSize")> Public Class CTrayUnitPaperSize

    ''' <summary>
    ''' As in CTray, the constructor gives every field a non-Nothing value, and Copy and Equals rely
    ''' on that.
    ''' </summary>
    Private mySizeCode As String
    Private myDimension As CCommonDimension
    Private myFeedDirection As String

    ''' <summary>
    ''' サイズコード
    ''' </summary>
    ''' <remarks>
    ''' [多目的トレイでない場合]
    ''' Type=FixedTrayの場合
    '''　 固定のトレイ以外の場合
    '''     1箇所ごとに異なる
    ''' [多目的トレイの場合]
    '''     常に設定
    ''' </remarks>
    Public Property SizeCode() As String
        Get
            Return mySizeCode
        End Get
        Set(ByVal Value As String)
            mySizeCode = Value
        End Set
    End Property

    ''' <summary>
    ''' 幅と高さ(単位：μｍ)
    ''' </summary>
    Public Property Dimension() As CCommonDimension
        Get
            Return myDimension
        End Get
        Set(ByVal Value As CCommonDimension)
            myDimension = Value
        End Set
    End Property

    ''' <summary>
    ''' 給紙方向
    ''' </summary>
    ''' <remarks>
    ''' 横置き:long
    ''' 縦置き:short
    ''' 不明:""
    ''' [多目的トレイでない場合]
    ''' Type=FixedTrayの場合
    '''　 固定のトレイの時以外設定
    ''' Type=UniversalTrayの場合
    '''　 Properties.RelationOfPropertiesInit.TrayInit=設定する　の時
    ''' 上記以外の場合(自動ＬＣＴなど)
    '''　 常に設定
    ''' [多目的トレイの場合]
    ''' 常に設定
    ''' </remarks>
    Public Property FeedDirection() As String
        Get
            Return myFeedDirection
        End Get
        Set(ByVal Value As String)
            myFeedDirection = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        mySizeCode = ""
        myDimension = New CCommonDimension
        myFeedDirection = ""
    End Sub

    ''' <summary>
    ''' 設定値クラスのコピーを生成する
    ''' </summary>
    Public Function Copy() As CTrayUnitPaperSize
        'インスタンス作成
        Dim tmp As New CTrayUnitPaperSize
        'インスタンスの値をコピーする
        With tmp
            .SizeCode = Me.SizeCode
            ' Dimension is copied through its own Copy, so the copy gets a separate size object.
            ' The SizeCode and FeedDirection strings are shared, which is harmless because strings
            ' are immutable.
            .Dimension = Me.Dimension.Copy
            .FeedDirection = Me.FeedDirection
        End With
        Return tmp
    End Function

    ''' <summary>
    ''' 対象の設定値クラスと中身が同じかを判断する
    ''' </summary>
    ''' <returns>
    ''' True  : 対象の設定値クラスと中身が同じ
    ''' False : 対象の設定値クラスと中身が一部でも違う
    ''' </returns>
    Public Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean

        'すべてのプロパティの設定値を判断する
        With objInfo
            ' Follows the same pattern as CTray.Equals: ordinal string checks, Dimension handed to
            ' its own Equals, and False at the first mismatch. For example, equal SizeCode and
            ' Dimension with FeedDirection "long" versus "short" fails at the third check.
            If Me.SizeCode.Equals(.SizeCode) = False Then
                Return False
            End If
            If Me.Dimension.Equals(.Dimension) = False Then
                Return False
            End If
            If Me.FeedDirection.Equals(.FeedDirection) = False Then
                Return False
            End If
        End With
        Return True

    End Function
End Class

End Namespace
