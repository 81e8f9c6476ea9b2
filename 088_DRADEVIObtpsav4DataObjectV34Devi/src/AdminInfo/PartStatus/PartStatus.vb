' Describes the reported state of several device parts, including the document feeder, feed and
' output trays, hard disk, key device, platen, RDS and toner, as records made of string fields,
' plus typed lists for feed trays and output trays. Each record's constructor sets every string to
' empty and creates any nested object, so Copy and Equals can call members on every field of a
' fresh or XmlSerializer-built instance. Copy assigns every field to a new instance, using the
' nested object's Copy where one exists. Equals compares fields in declaration order and returns
' False at the first difference. The lists copy and compare element by element in order.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

#Region " 自動原稿送り装置(ADF) "
    ''' <summary>自動原稿送り装置クラス</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.PartStatus")> _
    Public Class CAdfStatus

#Region " Declarations "
        ''' <summary>種別</summary>
        Private myType As String
        ''' <summary>原紙存在状態</summary>
        Private myPaperExist As String
        ''' <summary>開閉状態</summary>
        Private myOpen As String
        ''' <summary>一時救済制御中状態</summary>
        Private myTemporaryRescue As String
#End Region

#Region " Public Properties "
        ''' <summary>種別を取得または設定します。</summary>
        ''' <value>種別(Type)</value>
        ''' <returns>種別を返します。</returns>
        Public Property Type() As String
            Get
                ' The state properties are plain strings with no validation, so whatever text the
                ' source supplies is stored and compared as-is.
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>原紙存在状態を取得または設定します。</summary>
        ''' <value>原紙存在状態(PaperExist)</value>
        ''' <returns>原紙存在状態を返します。</returns>
        Public Property PaperExist() As String
            Get
                Return myPaperExist
            End Get
            Set(ByVal Value As String)
                myPaperExist = Value
            End Set
        End Property

        ''' <summary>開閉状態を取得または設定します。</summary>
        ''' <value>開閉状態(Open)</value>
        ''' <returns>開閉状態を返します。</returns>
        Public Property Open() As String
            Get
                Return myOpen
            End Get
            Set(ByVal Value As String)
                myOpen = Value
            End Set
        End Property

        ''' <summary>一時救済制御中状態</summary>
        ''' <value>一時救済制御中状態(TemporaryRescue)</value>
        ''' <returns>一時救済制御中状態を返します。</returns>
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' 原稿送り装置クラスのインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myType = ""
            ' Empty strings rather than Nothing keep Equals from throwing on a new object, and any
            ' element missing from deserialized XML stays empty.
            myPaperExist = ""
            myOpen = ""
            myTemporaryRescue = ""
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>原稿送り装置のコピーを作成します。</summary>
        ''' <returns>原稿送り装置</returns>
        Public Function Copy() As CAdfStatus
            ' All four fields are immutable strings, so assigning them below is enough to make the
            ' copy independent of the original.
            Dim retInfo As New CAdfStatus    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .Type = Me.Type
                .PaperExist = Me.PaperExist
                .Open = Me.Open
                .TemporaryRescue = Me.TemporaryRescue
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CAdfStatus) As Boolean
            ' objInfo must not be Nothing, because the With block reads its properties directly.
            With objInfo
                ' The comparison is ordinal and case-sensitive, so "Open" and "open" differ. A
                ' Nothing property on this instance throws, while one on objInfo only compares
                ' unequal.
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.PaperExist.Equals(.PaperExist) = False Then
                    Return False
                End If
                If Me.Open.Equals(.Open) = False Then
                    Return False
                End If
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then
                    Return False
                End If
            End With
            ' Reached only when all four fields matched.
            Return True
        End Function
#End Region
    End Class
#End Region

#Region " 給紙トレイ "
    ''' <summary>給紙トレイ一覧状態クラス</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatusList : Inherits CollectionBase
#Region " Public Methods "
        ''' <summary>
        ''' 給紙トレイ一覧のプロパティを取得または設定します。
        ''' </summary>
        ''' <param name="index">給紙トレイ一覧のインデックス</param>
        ''' <returns>給紙トレイ</returns>
        Default Public Property Item(ByVal index As Integer) As CFeedTrayStatus
            Get
                ' index must lie between 0 and Count - 1, or List.Item throws
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CFeedTrayStatus)
            End Get
            Set(ByVal Value As CFeedTrayStatus)
                ' Assigning Nothing through the setter is rejected by CollectionBase with
                ' ArgumentNullException.
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>給紙トレイ一覧の追加(Add処理)を行います。</summary>
        ''' <param name="value">給紙トレイ一覧の値</param>
        ''' <returns>終了コード</returns>
        Public Function Add(ByVal value As CFeedTrayStatus) As Integer
            ' Returns the zero-based position of the new tray, for example 0 for the first tray
            ' added. Nothing is rejected.
            Return (List.Add(value))
        End Function

        ''' <summary>インデックス判定を行います。</summary>
        ''' <param name="value">インデックスの値</param>
        ''' <returns>数値</returns>
        Public Function IndexOf(ByVal value As CFeedTrayStatus) As Integer
            ' CFeedTrayStatus does not override Object.Equals(Object), so this finds a tray only
            ' by reference. A Copy of a listed tray gives -1.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>給紙トレイ一覧の挿入(Insert処理)を行います。</summary>
        ''' <param name="index">給紙トレイ一覧のインデックス</param>
        ''' <param name="value">給紙トレイ一覧の値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CFeedTrayStatus)
            ' index may range from 0 to Count, and the trays after it shift up by one.
            List.Insert(index, value)
        End Sub

        ''' <summary>給紙トレイ一覧の削除(Remove処理)を行います。</summary>
        ''' <param name="value">給紙トレイ一覧の値</param>
        Public Sub Remove(ByVal value As CFeedTrayStatus)
            ' Removal matches by reference too, and throws ArgumentException when that tray
            ' instance is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>コレクションに指定した要素が含まれているかどうかを確認します。</summary>
        Public Function Contains(ByVal value As CFeedTrayStatus) As Boolean
            ' This is the same reference test as IndexOf, not a field-by-field match.
            Return (List.Contains(value))
        End Function

        ''' <summary>給紙トレイ一覧のコピーを作成します。</summary>
        ''' <returns>給紙トレイ一覧</returns>
        Public Function Copy() As CFeedTrayStatusList
            Dim retInfo As New CFeedTrayStatusList

            ' Trays are copied in their original order through CFeedTrayStatus.Copy, which also
            ' duplicates each tray's PaperSize.
            For i As Integer = 0 To Me.Count - 1
                retInfo.Add(Me.Item(i).Copy)
            Next
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CFeedTrayStatusList) As Boolean
            ' A Nothing argument counts as unequal rather than raising an error.
            If objInfo Is Nothing Then
                Return False
            End If

            '件数を検査
            If objInfo.Count <> Me.Count Then
                ' Lists of different lengths, for example two trays against three, fail before any
                ' tray is compared.
                Return False
            End If

            ' Trays are matched by position through the typed CFeedTrayStatus.Equals, so lists
            ' holding [tray1, tray2] and [tray2, tray1] differ.
            For i As Integer = 0 To Me.Count - 1
                '要素を逐一検査
                If objInfo(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            ' Reached when the counts match and every positional pair matched, which includes two
            ' empty lists.
            Return True
        End Function
#End Region
    End Class

    ''' <summary>給紙トレイ状態クラス</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatus

#Region " Declarations "
        ''' <summary>種別</summary>
        Private myType As String
        ''' <summary>給紙トレイ名称</summary>
        Private myName As String
        ''' <summary>原紙状態</summary>
        Private myPaperStatus As String
        ''' <summary>原紙サイズ</summary>
        Private myPaperSize As CTrayStatusPaperSize
        ''' <summary>原紙種類</summary>
        Private myPaperType As String
        ''' <summary>残量</summary>
        Private myRemain As String
        ''' <summary>一時救済制御中状態</summary>
        Private myTemporaryRescue As String
#End Region

#Region " Public Properties "
        ''' <summary>種別を取得または設定します。</summary>
        ''' <value>種別(Type)</value>
        ''' <returns>種別を返します。</returns>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>給紙トレイ名称を取得または設定します。</summary>
        ''' <value>給紙トレイ名称(Name)</value>
        ''' <returns>給紙トレイ名称を返します。</returns>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>原紙状態を取得または設定します。</summary>
        ''' <value>原紙状態(PaperStatus)</value>
        ''' <returns>原紙状態を返します。</returns>
        Public Property PaperStatus() As String
            Get
                Return myPaperStatus
            End Get
            Set(ByVal Value As String)
                myPaperStatus = Value
            End Set
        End Property

        ''' <summary>原紙サイズを取得または設定します。</summary>
        ''' <value>原紙サイズ(PaperSize)</value>
        ''' <returns>原紙サイズを返します。</returns>
        Public Property PaperSize() As CTrayStatusPaperSize
            Get
                ' PaperSize is the only object-typed field. Assigning Nothing here makes Copy and
                ' Equals throw, because both call its members.
                Return myPaperSize
            End Get
            Set(ByVal Value As CTrayStatusPaperSize)
                myPaperSize = Value
            End Set
        End Property

        ''' <summary>原紙種類を取得または設定します。</summary>
        ''' <value>原紙種類(PaperType)</value>
        ''' <returns>原紙種類を返します。</returns>
        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
        End Property

        ''' <summary>残量を取得または設定します。</summary>
        ''' <value>残量(Remain)</value>
        ''' <returns>残量を返します。</returns>
        Public Property Remain() As String
            Get
                Return myRemain
            End Get
            Set(ByVal Value As String)
                myRemain = Value
            End Set
        End Property

        ''' <summary>一時救済制御中状態</summary>
        ''' <value>一時救済制御中状態(TemporaryRescue)</value>
        ''' <returns>一時救済制御中状態を返します。</returns>
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' 給紙トレイ状態のインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myType = ""
            ' Every string starts empty so that the ordinal Equals calls below never start from
            ' Nothing on a fresh tray.
            myName = ""
            myPaperStatus = ""
            ' PaperSize is created here because Copy and Equals call its members without checking
            ' for Nothing.
            myPaperSize = New CTrayStatusPaperSize
            myPaperType = ""
            myRemain = ""
            myTemporaryRescue = ""
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>給紙トレイ状態のコピーを作成します。</summary>
        ''' <returns>給紙トレイ状態</returns>
        Public Function Copy() As CFeedTrayStatus
            ' The constructor's defaults, including its new PaperSize, are all replaced by the
            ' With block.
            Dim retInfo As New CFeedTrayStatus    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .Type = Me.Type
                .Name = Me.Name
                .PaperStatus = Me.PaperStatus
                ' PaperSize goes through CTrayStatusPaperSize.Copy instead of sharing the
                ' original's instance. The strings can be shared because they are immutable.
                .PaperSize = Me.PaperSize.Copy
                .PaperType = Me.PaperType
                .Remain = Me.Remain
                .TemporaryRescue = Me.TemporaryRescue
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CFeedTrayStatus) As Boolean
            ' objInfo must not be Nothing, because its properties are read inside the With block.
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.PaperStatus.Equals(.PaperStatus) = False Then
                    Return False
                End If
                ' Whether two paper sizes match is decided by CTrayStatusPaperSize.Equals. The
                ' other six fields use ordinal string comparison.
                If Me.PaperSize.Equals(.PaperSize) = False Then
                    Return False
                End If
                If Me.PaperType.Equals(.PaperType) = False Then
                    Return False
                End If
                ' Remain is compared as text, so "50" and "050" count as different even if they
                ' name the same amount.
                If Me.Remain.Equals(.Remain) = False Then
                    Return False
                End If
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then
                    Return False
                End If
            End With
            ' Reached only when all seven fields matched.
            Return True
        End Function
#End Region
    End Class
#End Region

#Region " ハードディスク "
    ''' <summary>ハードディスククラス</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.PartStatus")> _
    Public Class CHdd

#Region " Declarations "
        ''' <summary>存在状態</summary>
        Private myExist As String
        '''<summary>状態</summary>
        Private myStatus As String
        ''' <summary>一時救済制御中状態</summary>
        Private myTemporaryRescue As String

#End Region

#Region " Public Properties "
        ''' <summary>存在状態を取得または設定します。</summary>
        ''' <value>存在状態(Exist)</value>
        ''' <returns>存在状態を返します。</returns>
        Public Property Exist() As String
            Get
                Return myExist
            End Get
            Set(ByVal Value As String)
                myExist = Value
            End Set
        End Property

        ''' <summary>状態を取得または設定します。</summary>
        ''' <value>状態(Status)</value>
        ''' <returns>状態を返します。</returns>
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property

        ''' <summary>一時救済制御中状態</summary>
        ''' <value>一時救済制御中状態(TemporaryRescue)</value>
        ''' <returns>一時救済制御中状態を返します。</returns>
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' ハードディスククラスのインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myExist = ""
            ' The three state strings start empty so that Copy and Equals work on a disk record
            ' that was never filled.
            myStatus = ""
            myTemporaryRescue = ""
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>ハードディスクのコピーを作成します。</summary>
        ''' <returns>ハードディスク</returns>
        Public Function Copy() As CHdd
            ' All three fields are immutable strings, so copying the references gives an
            ' independent record.
            Dim retInfo As New CHdd    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .Exist = Me.Exist
                .Status = Me.Status
                .TemporaryRescue = Me.TemporaryRescue
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CHdd) As Boolean
            ' objInfo must not be Nothing. Exist, Status and TemporaryRescue are compared in that
            ' order.
            With objInfo
                If Me.Exist.Equals(.Exist) = False Then
                    Return False
                End If
                ' The comparison is ordinal, so a Status differing only in letter case still
                ' returns False.
                If Me.Status.Equals(.Status) = False Then
                    Return False
                End If
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then
                    Return False
                End If
            End With
            ' Reached only when all three fields matched exactly.
            Return True
        End Function
#End Region
    End Class
#End Region

#Region " 鍵デバイス状態 "
    ''' <summary>鍵デバイス状態クラス</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.PartStatus")> _
    Public Class CKeyDevice

#Region " Declarations "
        ''' <summary>種別</summary>
        Private myType As String
        '''<summary>状態</summary>
        Private myStatus As String
        ''' <summary>搭載状態</summary>
        Private myInstalled As String
#End Region

#Region " Public Properties "
        ''' <summary>種別を取得または設定します。</summary>
        ''' <value>種別(Type)</value>
        ''' <returns>種別を返します。</returns>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>状態を取得または設定します。</summary>
        ''' <value>状態(Status)</value>
        ''' <returns>状態を返します。</returns>
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property

        ''' <summary>搭載状態を取得または設定します。</summary>
        ''' <value>搭載状態(Installed)</value>
        ''' <returns>搭載状態を返します。</returns>
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' 鍵デバイス状態クラスのインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myType = ""
            ' Type, Status and Installed start empty, so two fresh key-device records compare
            ' equal.
            myStatus = ""
            myInstalled = ""
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>鍵デバイス状態のコピーを作成します。</summary>
        ''' <returns>鍵デバイス状態</returns>
        Public Function Copy() As CKeyDevice
            ' The copy receives the three strings by reference, which is enough because strings
            ' are immutable.
            Dim retInfo As New CKeyDevice    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .Type = Me.Type
                .Status = Me.Status
                .Installed = Me.Installed
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CKeyDevice) As Boolean
            ' objInfo must not be Nothing. A Nothing field on this instance throws
            ' NullReferenceException, while a Nothing field on objInfo only yields False.
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Status.Equals(.Status) = False Then
                    Return False
                End If
                ' Installed is checked last, so it is read only when Type and Status already
                ' matched.
                If Me.Installed.Equals(.Installed) = False Then
                    Return False
                End If
            End With
            ' Reached only when all three strings matched.
            Return True
        End Function
#End Region
    End Class
#End Region

#Region " 機器分析用"

    ''' <summary>
    ''' 機器分析用 紙排出トレイ状態一覧クラス
    ''' </summary>
    ''' <remarks>コレクションクラス</remarks>
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.PartStatus")> _
    Public Class COutputTrayStatusList : Inherits CollectionBase

#Region " Public Methods "
        ''' <summary>
        ''' 紙排出トレイ状態一覧のプロパティを取得または設定します。
        ''' </summary>
        ''' <param name="index">紙排出トレイ状態一覧のインデックス</param>
        ''' <returns>紙排出トレイ状態</returns>
        Default Public Property Item(ByVal index As Integer) As COutputTray
            Get
                ' index must lie between 0 and Count - 1. The stored object is cast back to
                ' COutputTray.
                Return CType(List.Item(index), COutputTray)
            End Get
            Set(ByVal Value As COutputTray)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 紙排出トレイ状態一覧の追加(Add処理)を行います。
        ''' </summary>
        ''' <param name="value">紙排出トレイ状態の値</param>
        ''' <returns>終了コード</returns>
        Public Function Add(ByVal value As COutputTray) As Integer
            ' Returns the new tray's zero-based index. CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' インデックス判定をおこないます。
        ''' </summary>
        ''' <param name="value">インデックスの値</param>
        ''' <returns>数値</returns>
        Public Function IndexOf(ByVal value As COutputTray) As Integer
            ' COutputTray does not override Object.Equals(Object), so this matches by reference
            ' only and returns -1 for an equal-valued copy.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 紙排出トレイ状態一覧の挿入(Insert処理)を行います。
        ''' </summary>
        ''' <param name="index">紙排出トレイ状態一覧のインデックス</param>
        ''' <param name="value">紙排出トレイ状態の値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 紙排出トレイ状態一覧の削除(Remove処理)を行います。
        ''' </summary>
        ''' <param name="value">紙排出トレイ状態の値</param>
        Public Sub Remove(ByVal value As COutputTray)
            ' Removal matches by the same reference test and throws ArgumentException when the
            ' instance is absent.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクションに指定した要素が含まれているかどうかを確認します。
        ''' </summary>
        Public Function Contains(ByVal value As COutputTray) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' 紙排出トレイ状態一覧のコピーを作成します。
        ''' </summary>
        ''' <returns>紙排出トレイ状態一覧</returns>
        Public Function Copy() As COutputTrayStatusList
            Dim retInfo As New COutputTrayStatusList

            ' Each tray is copied through COutputTray.Copy in the original order. An empty list
            ' gives an empty copy.
            For i As Integer = 0 To Me.Count - 1
                retInfo.Add(Me.Item(i).Copy)
            Next
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As COutputTrayStatusList) As Boolean
            ' A Nothing argument counts as unequal rather than raising an error.
            If objInfo Is Nothing Then
                Return False
            End If

            '件数を検査
            If objInfo.Count <> Me.Count Then
                ' Different lengths return False before any element is compared.
                Return False
            End If

            ' Comparison is positional through the typed COutputTray.Equals, so a reordered list
            ' compares unequal.
            For i As Integer = 0 To Me.Count - 1
                '要素を逐一検査
                If objInfo(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            ' Reached when the counts match and every index pair matched, which includes two empty
            ' lists.
            Return True

        End Function
#End Region
    End Class

    ''' <summary>紙排出トレイクラス</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.PartStatus")> _
    Public Class COutputTray

#Region " Declarations "
        ''' <summary>種別</summary>
        Private myType As String
        ''' <summary>状態</summary>
        Private myStatus As String

#End Region

#Region " Public Properties "
        ''' <summary>種別を取得または設定します。</summary>
        ''' <value>種別(Type)</value>
        ''' <returns>種別を返します。</returns>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>状態を取得または設定します。</summary>
        ''' <value>状態(Status)</value>
        ''' <returns>状態を返します。</returns>
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' 紙排出トレイのインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myType = ""
            ' Both strings start empty, keeping Equals from calling a method on Nothing.
            myStatus = ""
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>紙排出トレイのコピーを作成します。</summary>
        ''' <returns>紙排出トレイ</returns>
        Public Function Copy() As COutputTray
            ' Type and Status are immutable strings, so the copy is independent once both are
            ' assigned.
            Dim retInfo As New COutputTray    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .Type = Me.Type
                .Status = Me.Status
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As COutputTray) As Boolean
            ' objInfo must not be Nothing, because the With block reads its properties directly.
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                ' Status is read only after Type matched, and is compared ordinally and
                ' case-sensitively.
                If Me.Status.Equals(.Status) = False Then
                    Return False
                End If
            End With
            ' Reached only when both fields matched.
            Return True
        End Function
#End Region
    End Class

#End Region

#Region " 原稿台 "
    ''' <summary>原稿台クラス</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.PartStatus")> _
    Public Class CPlaten

#Region " Declarations "
        ''' <summary>原紙存在状態</summary>
        Private myPaperExist As String
        ''' <summary>開閉状態</summary>
        Private myOpen As String
        ''' <summary>一時救済制御中状態</summary>
        Private myTemporaryRescue As String
#End Region

#Region " Public Properties "
        ''' <summary>原紙存在状態を取得または設定します。</summary>
        ''' <value>原紙存在状態(PaperExist)</value>
        ''' <returns>原紙存在状態を返します。</returns>
        Public Property PaperExist() As String
            Get
                Return myPaperExist
            End Get
            Set(ByVal Value As String)
                myPaperExist = Value
            End Set
        End Property

        ''' <summary>開閉状態を取得または設定します。</summary>
        ''' <value>開閉状態(Open)</value>
        ''' <returns>開閉状態を返します。</returns>
        Public Property Open() As String
            Get
                Return myOpen
            End Get
            Set(ByVal Value As String)
                myOpen = Value
            End Set
        End Property

        ''' <summary>一時救済制御中状態</summary>
        ''' <value>一時救済制御中状態(TemporaryRescue)</value>
        ''' <returns>一時救済制御中状態を返します。</returns>
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' 原稿台クラスのインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myPaperExist = ""
            ' The platen record has no Type field, unlike the feeder record, and all three of its
            ' strings start empty.
            myOpen = ""
            myTemporaryRescue = ""
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>原稿台のコピーを作成します。</summary>
        ''' <returns>原稿台</returns>
        Public Function Copy() As CPlaten
            ' The three strings are assigned directly, because immutable strings need no deeper
            ' copy.
            Dim retInfo As New CPlaten    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .PaperExist = Me.PaperExist
                .Open = Me.Open
                .TemporaryRescue = Me.TemporaryRescue
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CPlaten) As Boolean
            ' objInfo must not be Nothing. A Nothing field on this instance throws
            ' NullReferenceException.
            With objInfo
                If Me.PaperExist.Equals(.PaperExist) = False Then
                    Return False
                End If
                If Me.Open.Equals(.Open) = False Then
                    Return False
                End If
                ' TemporaryRescue is compared only after PaperExist and Open matched.
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then
                    Return False
                End If
            End With
            ' Reached only when all three fields matched.
            Return True
        End Function
#End Region
    End Class
#End Region

#Region " RDS "
    ''' <summary>RDSクラス</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.PartStatus")> _
    Public Class CRds

#Region " Declarations "
        ''' <summary>モデム</summary>
        Private myModem As String
        ''' <summary>コントローラ</summary>
        Private myController As String
#End Region

#Region " Public Properties "
        ''' <summary>モデムを取得または設定します。</summary>
        ''' <value>モデム(Modem)</value>
        ''' <returns>モデムを返します。</returns>
        Public Property Modem() As String
            Get
                Return myModem
            End Get
            Set(ByVal Value As String)
                myModem = Value
            End Set
        End Property

        ''' <summary>コントローラを取得または設定します。</summary>
        ''' <value>コントローラ(Controller)</value>
        ''' <returns>コントローラを返します。</returns>
        Public Property Controller() As String
            Get
                Return myController
            End Get
            Set(ByVal Value As String)
                myController = Value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' RDSクラスの初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myModem = ""
            ' Modem and Controller both start empty, so two fresh records compare equal.
            myController = ""
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>RDSのコピーを作成します。</summary>
        ''' <returns>RDS</returns>
        Public Function Copy() As CRds
            ' The copy takes both strings by reference, which keeps it independent because strings
            ' are immutable.
            Dim retInfo As New CRds    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .Modem = Me.Modem
                .Controller = Me.Controller
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CRds) As Boolean
            ' objInfo must not be Nothing. Modem is compared before Controller, each ordinally and
            ' case-sensitively.
            With objInfo
                If Me.Modem.Equals(.Modem) = False Then
                    Return False
                End If
                If Me.Controller.Equals(.Controller) = False Then
                    Return False
                End If
            End With
            ' Reached only when both fields matched.
            Return True
        End Function
#End Region
    End Class
#End Region


#Region " トナー状態"
    ''' <summary>トナー状態クラス</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatus

#Region " Declarations "
        ''' <summary>色</summary>
        Private myColor As String
        ''' <summary>存在状態</summary>
        Private myExist As String
        ''' <summary>状態</summary>
        Private myStatus As String
        ''' <summary>一時救済制御中状態</summary>
        Private myTemporaryRescue As String
        ''' <summary>残量パーセント</summary>
        Private myLevelPer As String
#End Region

#Region " Public Properties "
        ''' <summary>色を取得または設定します。</summary>
        ''' <value>色(Color)</value>
        ''' <returns>色を返します。</returns>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

        ''' <summary>存在状態を取得または設定します。</summary>
        ''' <value>存在状態(Exist)</value>
        ''' <returns>存在状態を返します。</returns>
        Public Property Exist() As String
            Get
                Return myExist
            End Get
            Set(ByVal Value As String)
                myExist = Value
            End Set
        End Property

        ''' <summary>状態を取得または設定します。</summary>
        ''' <value>状態(Status)</value>
        ''' <returns>状態を返します。</returns>
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property

        ''' <summary>一時救済制御中状態を取得または設定します。</summary>
        ''' <value>一時救済制御中状態(TemporaryRescue)</value>
        ''' <returns>一時救済制御中状態を返します。</returns>
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property

        ''' <summary>残量パーセントを取得または設定します。</summary>
        ''' <value>残量パーセント(LevelPer)</value>
        ''' <returns>残量パーセントを返します。</returns>
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property


#End Region

#Region " Constructor "
        ''' <summary>
        ''' トナー状態クラスのインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myColor = ""
            ' All five strings start empty, so a record never filled from XML still supports Copy
            ' and Equals.
            myExist = ""
            myStatus = ""
            myTemporaryRescue = ""
            myLevelPer = ""
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>トナー状態のコピーを作成します。</summary>
        ''' <returns>トナー状態</returns>
        Public Function Copy() As CTonerStatus
            ' Each of the five fields is a string, so assigning them below is enough to give an
            ' independent copy.
            Dim retInfo As New CTonerStatus    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .Color = Me.Color
                .Exist = Me.Exist
                .Status = Me.Status
                .TemporaryRescue = Me.TemporaryRescue
                .LevelPer = Me.LevelPer
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CTonerStatus) As Boolean
            ' objInfo must not be Nothing, because its properties are read inside the With block.
            With objInfo
                ' Color is compared ordinally, so the check is case-sensitive and a Nothing Color
                ' on this instance throws.
                If Me.Color.Equals(.Color) = False Then
                    Return False
                End If
                If Me.Exist.Equals(.Exist) = False Then
                    Return False
                End If
                If Me.Status.Equals(.Status) = False Then
                    Return False
                End If
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then
                    Return False
                End If
                ' LevelPer is compared as text and never parsed, so "80" and "80.0" count as
                ' different.
                If Me.LevelPer.Equals(.LevelPer) = False Then
                    Return False
                End If
            End With
            ' Reached only when all five fields matched.
            Return True
        End Function
#End Region
    End Class
#End Region

End Namespace
