' Defines enumerations for device functions, their availability and their load source. It also
' defines per-function load settings and a collection of those settings. Each CLoadConfig records,
' for one EFunction, whether it may be operated, loaded or written, where it is loaded from, and
' when it was last accessed. An unset LastAccessDate equals the shared INITIAL_ACCESSDATE, which
' IsNoAccess uses to detect a function never accessed. The collection reports no access only when
' none of its entries has been accessed. Copy and Equals work field by field, and the collection
' versions apply them element by element in order.
Option Strict On
Option Explicit On 

Imports System
Imports Microsoft.VisualBasic


Namespace BackupOpSpPh10.MfpData.DeviceManagement

#Region " 列挙体定義 "

    ''' <summary>
    ''' Serves only as a container for the enums below. Members take implicit values from 0 in
    ''' declaration order, so BasicInfo, Enable and FromDevice are each the default value of their
    ''' enum type.
    ''' </summary>
    Public Class CEnumDefine

        ''' <summary>
        ''' 機能種別
        ''' </summary>
        Public Enum EFunction
            ''' <summary>
            ''' 基本情報(ｻﾎﾟｰﾄ外、なくなる予定)
            ''' </summary>
            BasicInfo

            ''' <summary>
            ''' 管理者情報
            ''' </summary>
            Administrator

            ''' <summary>
            ''' 認証
            ''' </summary>
            Authentication

            ''' <summary>
            ''' アドレス帳
            ''' </summary>
            Address

            ''' <summary>
            ''' ボックス
            ''' </summary>
            Box

            ''' <summary>
            ''' HDDバックアップ
            ''' </summary>
            HddBackup

            ''' <summary>
            ''' フォントダウンロード
            ''' </summary>
            FontDownload

            ''' <summary>
            ''' パスワード変更
            ''' </summary>
            ChangePassword

            ''' <summary>
            ''' 日付設定
            ''' </summary>
            ChangeDateTime

            ''' <summary>
            ''' ネットワーク情報消去
            ''' </summary>
            ClearNetworkSetting

            ''' <summary>
            ''' 一括複写
            ''' </summary>
            BulkCopy

            ''' <summary>
            ''' アドレス帳一括メンテナンス
            ''' </summary>
            AddressBulkMaintenance

            ''' <summary>
            ''' ユーザー一括メンテナンス
            ''' </summary>
            UserBulkMaintenance

            ''' <summary>
            ''' 認証情報一括メンテナンス
            ''' </summary>
            TrackBulkMaintenance

            ''' <summary>
            ''' ルート証明書書き込み
            ''' </summary>
            RootCertificateBulkMaintenance

            ''' <summary>
            ''' コンフィグファイル書き込み
            ''' </summary>
            BulkConfigFile
        End Enum


        ''' <summary>
        ''' States a function can be in: usable, not supported by the device's version, or not
        ''' permitted under administrator rights.
        ''' </summary>
        Public Enum EFunctionState
            ''' <summary>
            ''' 使用可能
            ''' </summary>
            Enable

            ''' <summary>
            ''' この機能はこのバージョンに対応していません
            ''' </summary>
            NotSupport

            ''' <summary>
            ''' 管理者権限ではこの機能を使用する事は出来ません
            ''' </summary>
            NoPermission
        End Enum

        ''' <summary>
        ''' ロードオプション
        ''' </summary>
        Public Enum ELoadOption
            ''' <summary>
            ''' デバイスより取得
            ''' </summary>
            FromDevice

            ''' <summary>
            ''' ファイルより取得
            ''' </summary>
            FromFile
        End Enum

    End Class

#End Region

#Region " CLoadConfigクラス "
    ''' <summary>
    ''' CLoadConfigクラス
    ''' ロード設定
    ''' </summary>
    Public Class CLoadConfig

#Region " Private変数宣言 "
        ''' <summary>機能種別</summary>
        Private myFunctionKind As CEnumDefine.EFunction = CEnumDefine.EFunction.BasicInfo
        ''' <summary>アクセス可能かどうか</summary>
        Private myCanOperate As Boolean = True
        ''' <summary>最終アクセス日時</summary>
        Private myLastAccessDate As Date = INITIAL_ACCESSDATE
        ''' <summary>読込み可能かどうか</summary>
        Private myDoLoad As Boolean = True
        ''' <summary>書込み可能かどうか</summary>
        Private myDoWrite As Boolean = False
        ''' <summary>読込み時の動作種別</summary>
        Private myLoadOption As CEnumDefine.ELoadOption = CEnumDefine.ELoadOption.FromDevice
#End Region

#Region " Constants宣言 "
        ''' <summary>初期アクセス日付</summary>
        Private Shared INITIAL_ACCESSDATE As DateTime
#End Region

#Region " Property定義 "

        ''' <summary>機能種別</summary>
        Public Property FunctionKind() As CEnumDefine.EFunction
            Set(ByVal value As CEnumDefine.EFunction)
                Me.myFunctionKind = value
            End Set
            Get
                Return Me.myFunctionKind
            End Get
        End Property

        ''' <summary>アクセス可能かどうか</summary>
        Public Property CanOperate() As Boolean
            Set(ByVal value As Boolean)
                Me.myCanOperate = value
            End Set
            Get
                Return Me.myCanOperate
            End Get
        End Property


        ''' <summary>最終アクセス日時</summary>
        Public Property LastAccessDate() As Date
            Set(ByVal value As Date)
                ' Any value other than INITIAL_ACCESSDATE makes IsNoAccess return False for this
                ' config.
                Me.myLastAccessDate = value
            End Set
            Get
                Return Me.myLastAccessDate
            End Get
        End Property


        ''' <summary>読込み可能かどうか</summary>
        Public Property DoLoad() As Boolean
            Set(ByVal value As Boolean)
                Me.myDoLoad = value
            End Set
            Get
                Return Me.myDoLoad
            End Get
        End Property

        ''' <summary>
        ''' 書込み可能かどうか
        ''' </summary>
        Public Property DoWrite() As Boolean
            Set(ByVal value As Boolean)
                Me.myDoWrite = value
            End Set
            Get
                Return Me.myDoWrite
            End Get
        End Property

        ''' <summary>
        ''' 読込み時の動作種別
        ''' </summary>
        Public Property LoadOption() As CEnumDefine.ELoadOption
            Set(ByVal value As CEnumDefine.ELoadOption)
                Me.myLoadOption = value
            End Set
            Get
                Return Me.myLoadOption
            End Get
        End Property

#End Region

#Region " CLoadConfigコンストラクタ "
        ''' <summary>
        ''' CLoadConfigコンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region " Copy "
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>CLoadConfig</returns>
        Public Function Copy() As CLoadConfig
            ' Every field is a value type (enum, Boolean or Date), so this member-wise copy shares
            ' nothing with the source.
            Dim newObj As New CLoadConfig
            With newObj
                .FunctionKind = Me.FunctionKind
                .CanOperate = Me.CanOperate
                .LastAccessDate = Me.LastAccessDate
                .DoLoad = Me.DoLoad
                .DoWrite = Me.DoWrite
                .LoadOption = Me.LoadOption
            End With

            Return newObj
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクトデータ</param>
        ''' <returns>bool</returns>
        Public Function Equals(ByVal objInfo As CLoadConfig) As Boolean
            ' objInfo must not be Nothing, because the With block reads its properties directly.
            ' The checks stop at the first differing field. This overloads Object.Equals rather
            ' than overriding it, so collection lookups do not use it.
            With objInfo
                If Me.FunctionKind.Equals(.FunctionKind) = False Then
                    Return False
                End If
                If Me.CanOperate.Equals(.CanOperate) = False Then
                    Return False
                End If
                ' Date.Equals compares tick counts only, so two values for the same instant with
                ' different Kind still count as equal.
                If Me.LastAccessDate.Equals(.LastAccessDate) = False Then
                    Return False
                End If
                If Me.DoLoad.Equals(.DoLoad) = False Then
                    Return False
                End If
                If Me.DoWrite.Equals(.DoWrite) = False Then
                    Return False
                End If
                If Me.LoadOption.Equals(.LoadOption) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region


#Region " CLoadConfigコンストラクタ "

        ''' <summary>
        ''' CLoadConfigコンストラクタ
        ''' </summary>
        ''' <param name="_FunctionKind">機能種別</param>
        Public Sub New(ByVal _FunctionKind As CEnumDefine.EFunction)
            ' Sets only the function kind. Every other field keeps its initializer: CanOperate
            ' True, DoLoad True, DoWrite False, LoadOption FromDevice and LastAccessDate equal to
            ' INITIAL_ACCESSDATE.
            Me.myFunctionKind = _FunctionKind
        End Sub
#End Region

#Region " アクセス履歴があるか調べる関数 "
        ''' <summary>
        ''' アクセスをまだ一度もしていない場合True
        ''' それ以外の場合False
        ''' </summary>
        ''' <returns>bool</returns>
        Public Function IsNoAccess() As Boolean
            ' INITIAL_ACCESSDATE is a Shared DateTime that is never assigned, so it holds
            ' DateTime's default value (MinValue). A config therefore counts as never accessed
            ' exactly while LastAccessDate still equals that value.
            If Me.LastAccessDate.Equals(INITIAL_ACCESSDATE) Then
                Return True
            Else
                Return False
            End If
        End Function
#End Region


    End Class
#End Region

#Region " CLoadConfigCollectionクラス "
    ''' <summary>
    ''' CLoadConfigCollectionクラス
    ''' CLoadConfigクラスのコレクション
    ''' </summary>
    Public Class CLoadConfigCollection
        Inherits CollectionBase


#Region " Public Property Item 定義 "

        ''' <summary>
        ''' インデックスによる検索
        ''' </summary>
        ''' <param name="index">インデックス</param>
        Default Public Property Item(ByVal index As Integer) As CLoadConfig
            Get
                Return CType(List.Item(index), CLoadConfig)
            End Get
            Set(ByVal Value As CLoadConfig)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region " Public Function定義 "

#Region " Add "
        ''' <summary>
        ''' Add
        ''' </summary>
        ''' <param name="value">値</param>
        Public Function Add(ByVal value As CLoadConfig) As Integer
            ' Returns the index at which the item was appended, as reported by IList.Add.
            Dim index As Integer = List.Add(value)
            Return index
        End Function
#End Region

#Region " IndexOf "
        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value">値</param>
        Public Function IndexOf(ByVal value As CLoadConfig) As Integer
            ' IndexOf, Remove and Contains all go through Object.Equals, which CLoadConfig does
            ' not override. They therefore find an entry only by reference, not by equal field
            ' values.
            Dim index As Integer = List.IndexOf(value)
            Return index
        End Function
#End Region

#Region " Insert "
        ''' <summary>
        ''' Insert
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CLoadConfig)
            List.Insert(index, value)
        End Sub
#End Region

#Region " Remove "
        ''' <summary>
        ''' Remove
        ''' </summary>
        ''' <param name="value">値</param>
        Public Sub Remove(ByVal value As CLoadConfig)
            List.Remove(value)
        End Sub
#End Region

#Region " Contains "
        ''' <summary>
        ''' Contains
        ''' </summary>
        ''' <param name="value">値</param>
        ''' <returns>bool</returns>
        Public Function Contains(ByVal value As CLoadConfig) As Boolean
            Return List.Contains(value)
        End Function
#End Region

#Region " Copy "
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>CLoadConfigCollection</returns>
        Public Function Copy() As CLoadConfigCollection
            Dim newObj As New CLoadConfigCollection
            For i As Integer = 0 To Me.Count - 1
                ' Each element is duplicated with CLoadConfig.Copy, so the new collection shares
                ' no CLoadConfig instance with this one. Add is used here because these configs
                ' carry no key that would be renumbered.
                newObj.Add(Me(i).Copy)
            Next
            Return newObj
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクトデータ</param>
        ''' <returns>bool</returns>
        Public Function Equals(ByVal objInfo As CLoadConfigCollection) As Boolean

            ' Nothing or a different count means unequal. Otherwise elements are compared pairwise
            ' at the same index, so the same configs in a different order compare unequal.
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If

            With objInfo
                For i As Integer = 0 To Me.Count - 1
                    If .Item(i).Equals(Me.Item(i)) = False Then
                        Return False
                    End If
                Next
            End With

            Return True

        End Function
#End Region

#Region " ItemByFunction プロパティ "
        ''' <summary>
        ''' ItemByFunction プロパティ
        ''' 機能種別判定
        ''' </summary>
        ''' <param name="func">機能種別</param>
        Public ReadOnly Property ItemByFunction(ByVal func As CEnumDefine.EFunction) As CLoadConfig
            Get
                ' Returns the first entry with this function kind, or Nothing when the kind is
                ' absent. The result is the live stored object, not a copy, so changing it alters
                ' the collection directly; if a kind appears twice, the later entry is never
                ' returned.
                For i As Integer = 0 To Me.Count - 1
                    If Me.Item(i).FunctionKind = func Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property
#End Region

#Region " アクセス履歴がないか調べる関数 "
        ''' <summary>
        ''' 一度でもアクセスされた項目がある場合Falseを返す
        ''' </summary>
        ''' <returns>bool</returns>
        Public Function IsNoAccess() As Boolean
            ' An empty collection returns True, since no entry in it has been accessed.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsNoAccess() = False Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region


#End Region

    End Class
#End Region

End Namespace
