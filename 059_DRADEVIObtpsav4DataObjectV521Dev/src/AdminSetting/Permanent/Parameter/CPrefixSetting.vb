' Models the password prefixes for encrypted documents as PrefixInfo entries inside a
' PrefixInfoList, the names XML serialization uses. Each entry carries a string position, the
' prefix text, and an EEditFlag recording its editing state, which is the only thing IsEdited and
' IsError read. The collection's IsEdited and IsError reduce those per-entry answers to one answer
' for the whole list, returning True as soon as any entry qualifies. Copy carries the edit flag
' across, but Equals compares only Index and Prefix, so a copy later marked Modified still equals
' its source.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 暗号化文書用パスワードプレフィクスに使用するCPrefixSettingクラスの定義です
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="PrefixInfo")> _
    Public Class CPrefixSetting
#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region
#Region "Member"
        ''' <summary>
        ''' コレクション内index　配列の位置です
        ''' </summary>
        ''' <remarks></remarks>
        Private myIndex As String = ""
        ''' <summary>
        ''' プレフィクス
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrefix As String = ""
        ''' <summary>
        ''' 編集フラグでEEditFlagの任意の値をセットすることにより編集状況をあらわします
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
#End Region
#Region "Properties"
        ''' <summary>
        ''' コレクション内index　配列の位置
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                ' Index is a string rather than a number, so Equals compares it as text: "1" and
                ' "01" are different.
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' プレフィクス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Prefix() As String
            Get
                Return myPrefix
            End Get
            Set(ByVal Value As String)
                myPrefix = Value
            End Set
        End Property
        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                ' IsEdited and IsError depend only on this flag, so their answers change only when
                ' it is set. ClearData leaves it untouched.
                myEditFlag = Value
            End Set
        End Property
#End Region
#Region "Public Methods"
        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>インスタンスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrefixSetting
            ' All three fields are copied, including EditFlag, so the duplicate keeps the source's
            ' editing state instead of starting as NotRegistered like a freshly constructed entry.
            Dim objInfo As CPrefixSetting = New CPrefixSetting
            With objInfo
                .Index = Me.Index
                .Prefix = Me.Prefix
                .EditFlag = Me.EditFlag
            End With
            Copy = objInfo
        End Function
        ''' <summary>
        ''' 同値判定メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>同値判定結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPrefixSetting) As Boolean
            ' objInfo, and this entry's Index and Prefix, must not be Nothing. EditFlag is not
            ' compared, so an entry marked Modified equals a NotRegistered one with the same Index
            ' and Prefix.
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                If Not Prefix.Equals(.Prefix) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' 編集中を返す
        ''' </summary>
        ''' <returns>編集中かの判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Modified, Appended and Deleted count as edited. Every other value, including
            ' NotRegistered, OnError and OnErrorDuplicate, falls to Case Else and gives False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' エラーを返す
        ''' </summary>
        ''' <returns>エラー判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate give True. No value listed here counts as both
            ' edited and in error.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' クリア
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearData()
            ' Only the prefix text is cleared. Index and EditFlag stay as they were, so a cleared
            ' entry keeps its position and editing state.
            Prefix = ""
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' 暗号化文書用パスワードプレフィクスの設定：List
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="PrefixInfoList")> _
    Public Class CPrefixSettingCollection
        Inherits CollectionBase
#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region
#Region "Properties"
        ''' <summary>
        ''' インデクサの定義
        ''' </summary>
        ''' <param name="index">設定したい要素番号</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CPrefixSetting
            Get
                ' CType fails if a stored element is not a CPrefixSetting. An index outside 0 to
                ' Count - 1 raises ArgumentOutOfRangeException from the inner list.
                Return CType(List.Item(index), CPrefixSetting)
            End Get
            Set(ByVal Value As CPrefixSetting)
                List.Item(index) = Value
            End Set
        End Property
#End Region
#Region "Public Methods"
        ''' <summary>
        ''' 追加メソッド
        ''' </summary>
        ''' <param name="value">List終端に追加したいオブジェクト</param>
        ''' <returns>設定に成功した場合のList内要素番号</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CPrefixSetting) As Integer
            ' Nothing is rejected with ArgumentNullException by CollectionBase's default
            ' validation. Otherwise the new element's index is returned; adding to a list of 2
            ' returns 2.
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' indexOfメソッド
        ''' </summary>
        ''' <param name="value">検索したいオブジェクト</param>
        ''' <returns>オブジェクトが見つかった場合はList内要素番号。見つからない場合-1。</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CPrefixSetting) As Integer
            ' Matching uses Object.Equals, which CPrefixSetting does not override, so only the
            ' very same instance is found. An equal-valued copy gives -1.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' InsertMeThodメソッド
        ''' </summary>
        ''' <param name="index">要素の挿入先の要素番号</param>
        ''' <param name="value">挿入したいオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPrefixSetting)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Removeメソッド
        ''' </summary>
        ''' <param name="value">削除したいオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CPrefixSetting)
            ' Only the same instance is removed. Passing an instance that is not in the list
            ' raises ArgumentException, even when an equal-valued entry is present.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' Containsメソッド
        ''' </summary>
        ''' <param name="value">検索したいオブジェクト</param>
        ''' <returns>オブジェクトが見つかった場合はTrue。見つからない場合False。</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CPrefixSetting) As Boolean
            ' Uses the same instance test as IndexOf.
            Return List.Contains(value)
        End Function
        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>コピー内容</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrefixSettingCollection
            ' Each element goes through CPrefixSetting.Copy, so the new list holds separate
            ' entries that keep their Index, Prefix and EditFlag.
            Dim objInfos As CPrefixSettingCollection = New CPrefixSettingCollection
            Dim i As Integer
            For i = 0 To Count - 1
                objInfos.Add(Me.Item(i).Copy)
            Next
            Return objInfos
        End Function
        ''' <summary>
        ''' 同値判定
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrefixSettingCollection) As Boolean
            ' Nothing gives False rather than an exception, and the counts must match before any
            ' element is compared.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Count - 1
                ' The comparison is positional and uses CPrefixSetting.Equals, so edit flags are
                ' ignored. The same prefixes in a different order do not compare equal.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
        ''' <summary>
        ''' エラー中を返す
        ''' </summary>
        ''' <returns>エラー判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim i As Integer
            ' The scan stops at the first entry in error, and an empty list returns False. For
            ' entries flagged NotRegistered then OnErrorDuplicate, it returns True at the second
            ' item.
            For i = 0 To Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' 編集中を返す
        ''' </summary>
        ''' <returns>編集判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim i As Integer
            ' The same short-circuit scan with IsEdited: [NotRegistered, Deleted] gives True,
            ' while a list holding only NotRegistered or error flags gives False.
            For i = 0 To Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region
    End Class
End Namespace
