' Models one track entry for user authentication and a typed collection of such entries. Each
' entry bundles a track setting, a track counter, an edit-state flag, a queued counter-clear value
' kept as Boolean text, and a display flag. The edit flag drives the state queries: IsEntry,
' IsEdited, IsError, IsDeleted and IsExist each test it against a fixed set of EEditFlag values,
' and the collection rolls IsError and IsEdited up over its items. The constructor fills in the
' setting and the counter, and Copy, Equals, SetDefault and the collection's lookups call into
' both without null checks. The collection also adds lookups by numeric track ID and by name, plus
' a deep copy that also serves as its clone.
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports System.Security.Permissions

Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.Parameter

Namespace UserAuth

    ''' <summary>
    ''' 部門情報の構造体
    ''' </summary>
    ''' <remarks>XmlSerializerが利用する都合上publicに記述</remarks>
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth")> _
    Public Class CTrackInfo

        '追加 2009/08/31
        '--------------------------------------------------------------------
        'SetTrackInfoBase追加分
        '--------------------------------------------------------------------
        '部門設定
        Private myTrackSetting As CTrackSetting
        '部門カウンタ
        Private myTrackCounter As CTrackCounter

        '追加 2010/01/22
        '--------------------------------------------------------------------
        '部門区分
        '--------------------------------------------------------------------
        '編集区分
        Private myEditFlag As CEnumDefine.EEditFlag
        'キュー情報 - 「部門カウンタクリア」
        Private myExecuteCounterClear As String
        '追加 2015/03/26
        'コントロール可否
        Private myIsDisplay As Boolean = True

        ''' <summary>
        ''' 部門設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackSetting() As CTrackSetting
            Get
                Return myTrackSetting
            End Get
            Set(ByVal Value As CTrackSetting)
                myTrackSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' 部門カウンタ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackCounter() As CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal Value As CTrackCounter)
                myTrackCounter = Value
            End Set
        End Property

        '追加分
        ''' <summary>
        ''' 編集区分
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' キュー情報 - 「部門カウンタクリア」
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property
        '--------------------------------------------------------------------


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both nested objects are created here so that a new entry can be copied, compared,
            ' reset and searched at once.
            myTrackSetting = New CTrackSetting
            myTrackCounter = New CTrackCounter
            ' A new entry starts as NotRegistered, and IsEntry, IsEdited, IsError, IsDeleted and
            ' IsExist all report False for that state.
            myEditFlag = EEditFlag.NotRegistered
            ' The queue value is stored as text. CType(False, String) gives "False", which
            ' IsExecuteCounterClear turns back into a Boolean.
            myExecuteCounterClear = CType(False, String)
        End Sub
        ''' <summary>
        ''' データのコピーを提供する
        ''' </summary>
        ''' <returns>コピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfo
            Dim objInfo As New CTrackInfo
            With objInfo

                ' The setting and the counter are copied through their own Copy, so the new entry
                ' shares neither object with this one.
                .TrackSetting = Me.TrackSetting.Copy
                .TrackCounter = Me.TrackCounter.Copy

                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                ' IsDisplayValue is XmlIgnore, so Copy is the path that carries it. After an XML
                ' round trip the restored entry falls back to the field's initial True.
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' データが等しいかどうか調べる
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等しければTrue</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTrackInfo) As Boolean

            ' Only the setting, the counter and the queue text take part, and the first difference
            ' returns False. EditFlag and IsDisplayValue are not compared, so two entries that
            ' differ only in edit state are equal here.
            With objInfo
                If Not Me.TrackSetting.Equals(.TrackSetting) Then Return False

                If Not Me.TrackCounter.Equals(.TrackCounter) Then Return False

                ' The queue value is compared as text with an ordinal match. "True" and "true"
                ' differ here, although IsExecuteCounterClear reads both as True.
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then Return False
            End With
            Return True

        End Function

        ''' <summary>
        ''' データを初期値にする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the existing setting and counter objects in place rather than replacing them,
            ' so code holding references to them sees the reset values.
            myTrackSetting.SetDefault()

            myTrackCounter.SetDefault()

            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = CType(False, String)
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' データが登録対象データかどうか調べる
        ''' </summary>
        ''' <returns>登録対象ならばTrue</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Registered and the three pending edit states count as entries. NotRegistered,
            ' OnError and OnErrorDuplicate do not.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データが編集中のデータかどうかを返す
        ''' </summary>
        ''' <returns>編集中のデータならばTrue</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Unlike IsEntry, this excludes Registered: only entries with a pending change
            ' (Modified, Appended or Deleted) count as edited.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データが誤っているデータかどうかを返す
        ''' </summary>
        ''' <returns>誤りがあればTrue</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error states count, so a Registered or Deleted entry is not an error
            ' here.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '追加 2010/01/14
        ''' <summary>
        ''' データが削除対象データかどうか調べる
        ''' </summary>
        ''' <returns>削除ならばTrue</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '追加 2009/10/02
        ''' <summary>
        ''' データが存在するかどうか調べる
        ''' </summary>
        ''' <returns>データがあればTrue</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            Dim blnExist As Boolean = False
            ' Both checks only read the flag, so evaluating both with Or has no side effect. For
            ' example, Registered gives True through IsEntry, OnError gives True through IsError,
            ' and NotRegistered gives False.
            blnExist = Me.IsEntry Or Me.IsError
            Return blnExist
        End Function

        ''' <summary>
        ''' キュー情報 - 「部門カウンタクリア」が実行済みかどうかを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsExecuteCounterClear() As Boolean
            Get
                ' The stored text is converted to Boolean implicitly, so it has to hold Boolean or
                ' numeric text. The setter below and the constructor write "True" or "False".
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As Boolean)
                '追加 2015/04/22
                Me.myExecuteCounterClear = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' コントロールを表示するか否かを返す
        ''' </summary>
        ''' 追加 2015/03/26
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' 部門情報コレクションの構造体
    ''' </summary>
    ''' <remarks>XmlSerializerが利用する都合上publicに記述</remarks>
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits System.Collections.CollectionBase
        Implements ICopyPastable

        ''' <summary>
        ''' 部門情報コレクションのインデクサ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Property Item(ByVal index As Integer) As CTrackInfo
            Get
                ' Casts the untyped list element. An index outside 0 to Count-1 makes the
                ' underlying list throw ArgumentOutOfRangeException.
                Return CType(List(index), CTrackInfo)
            End Get
            Set(ByVal value As CTrackInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' コレクションの最後にオブジェクトを追加
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加した位置</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            ' Returns the zero-based position of the new item, which equals Count before the call.
            ' CollectionBase validation rejects Nothing.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' オブジェクトのインデックスを提供する
        ''' </summary>
        ''' <param name="value">検索オブジェクト</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            ' The underlying list matches with Object.Equals, which is reference identity here,
            ' not the typed Equals overload. An equal-valued copy of an entry therefore gives -1.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' コレクションのインデックスの位置にオブジェクトを挿入
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            ' Shifts the item at index and every later item up by one. An index above Count
            ' throws.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' コレクションからオブジェクトを削除
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTrackInfo)
            ' Finds the item by reference, as IndexOf does.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクション内にオブジェクトが存在するかを判断する
        ''' </summary>
        ''' <param name="value">検索オブジェクト</param>
        ''' <returns>あればTrue</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            ' Matches by reference, as IndexOf does, so a value-equal copy returns False.
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' データのコピー
        ''' </summary>
        ''' <returns>コピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfoCollection
            ' Each element is deep-copied through CTrackInfo.Copy in the same order, so the new
            ' collection shares no entries with this one.
            Dim objInfoCollection As New CTrackInfoCollection
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                objInfoCollection.Add(Me(i).Copy)
            Next i
            Return objInfoCollection
        End Function

        ''' <summary>
        ''' データが等しいかどうか調べる
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            'NULLチェック
            If objInfo Is Nothing Then Return False
            'カウントチェック
            If objInfo.Count <> Me.Count Then Return False

            ' Compares position by position, so the same entries in a different order are unequal.
            ' The per-item check is the typed CTrackInfo.Equals, called on the other collection's
            ' item.
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                'データが異なっていたらFALSE
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next i
            Return True
        End Function

        ''' <summary>
        ''' 部門IDを検索キーに要素を返す
        ''' </summary>
        ''' <param name="TrackID">部門ID</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                Dim i As Integer
                ' Scans in order and returns the first entry whose TrackID text parses to the
                ' requested number. Entries with non-numeric IDs are skipped, and Nothing comes
                ' back when none matches. For example, a stored "007" parses to 7 and matches
                ' TrackID 7.
                For i = 0 To (Me.Count - 1)
                    Dim parsedID As Integer
                    If Integer.TryParse(Me.Item(i).TrackSetting.TrackID, parsedID) Then
                        If parsedID = TrackID Then
                            Return Me(i)
                        End If
                    End If
                Next
                Return Nothing
            End Get
        End Property

#Region "Member Functions"

        ''' <summary>
        ''' 部門名称が一致する要素を返す
        ''' </summary>
        ''' <param name="TrackName">部門名称</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' A name that is Nothing or empty returns Nothing at once, so it never matches an
                ' entry whose TrackName is empty.
                If (TrackName Is Nothing) OrElse "".Equals(TrackName) Then
                    Return Nothing
                End If

                Dim i As Integer
                For i = 0 To (Me.Count - 1)
                    ' The match is ordinal and case-sensitive. If names repeat, the first matching
                    ' entry wins.
                    If TrackName.Equals(Item(i).TrackSetting.TrackName) Then
                        Return Me(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' 登録されている件数を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            Dim intCount As Integer = 0

            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                ' Counts only Registered entries, unlike IsEntry. For example, flags of
                ' Registered, Modified and Registered give 2.
                If Me(i).EditFlag() = EEditFlag.Registered Then
                    intCount += 1
                End If
            Next i

            Return intCount
        End Function

        ''' <summary>
        ''' 誤っているデータがあるかどうか調べる
        ''' </summary>
        ''' <returns>ある場合True、ない場合Falseを返す</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                ' Returns True at the first item in an error state. An empty collection gives
                ' False.
                If Me(i).IsError() Then
                    Return True
                End If
            Next i
            Return False
        End Function

        ''' <summary>
        ''' 編集中のデータがある場合はTrue
        ''' </summary>
        ''' <returns>編集中のデータがある場合はTrue</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                ' Returns True at the first item with a pending change. An empty collection gives
                ' False.
                If Me(i).IsEdited() Then
                    Return True
                End If
            Next i
            Return False
        End Function
#End Region

        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' Returns a fixed key, which is also the prefix of the XmlType namespace used on these
            ' classes.
            Return "DataObjectV30B"
        End Function

#Region " Implementation of ICloneable "
        '
        ' Implementation of ICloneable must be public
        '
        ''' <summary>
        ''' オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピー</returns>
        ''' <remarks></remarks>
        Public Overloads Function Clone() As Object Implements System.ICloneable.Clone
            ' Hands back the deep copy made by Copy, typed as Object.
            Return Copy()
        End Function

        ''' <summary>
        ''' オブジェクトのデータをシリアライズする
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only the collection type is recorded in info; no element values are added here.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

#End Region

        ''' <summary>
        ''' データ数を取得する
        ''' </summary>
        ''' <returns>データ数</returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Returns the same value as CollectionBase.Count.
            Return Count
        End Function
    End Class

End Namespace
