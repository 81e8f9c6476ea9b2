' Holds one text entry keyed by a number string, with its registration value and an edit-state
' flag, plus a list type that gathers such entries under the XML name ContentInfoList. The flag
' drives the state queries: IsEntryByFlag and IsError feed IsExist, and the collection's IsError
' and IsEdited run each item's own check and stop at the first True. Copy duplicates every field,
' but Equals compares only number, registration and text, so an entry that differs from its copy
' only in EditFlag still compares equal.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 文言設定情報
    ''' </summary>
    <XmlType("ContentInfo")> _
    Public Class CContentSetting

#Region "Field"
        ''' <summary>
        ''' Starts as an empty string and is parsed as a number only inside IsDefault.
        ''' </summary>
        Private myContentNo As String
        ''' <summary>
        ''' Kept as a string although read and written as a Boolean through IsEntry; the constructor
        ''' and SetDefault store False, which implicit conversion turns into the text "False".
        ''' </summary>
        Private myEntry As String
        Private myContent As String
        ''' <summary>
        ''' Starts at NotRegistered and is reset by SetDefault only when its argument is True.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag
#End Region

#Region "Property"
        ''' <summary>
        ''' 文言NO
        ''' </summary>
        Public Property ContentNo() As String
            Set(ByVal value As String)
                myContentNo = value
            End Set
            Get
                Return myContentNo
            End Get
        End Property

        ''' <summary>
        ''' 登録状態
        ''' </summary>
        Public Property Entry() As String
            Set(ByVal value As String)
                myEntry = value
            End Set
            Get
                Return myEntry
            End Get
        End Property

        ''' <summary>
        ''' 文言
        ''' </summary>
        Public Property Content() As String
            Set(ByVal value As String)
                myContent = value
            End Set
            Get
                Return myContent
            End Get
        End Property

        ''' <summary>
        ''' 編集状態
        ''' </summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
            Get
                Return myEditFlag
            End Get
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every string field gets a non-Nothing value here, which Equals needs because it
            ' calls Equals on this instance's own strings.
            myContentNo = ""
            myEntry = False
            myContent = ""
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' 自身をコピーする
        ''' </summary>
        Public Function Copy() As CContentSetting
            Dim b As New CContentSetting

            With b
                .ContentNo = ContentNo
                ' Entry is copied as its stored string, so a value such as "0" keeps its text
                ' rather than becoming "False".
                .Entry = Entry
                .Content = Content
                .EditFlag = EditFlag
            End With

            Return b
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CContentSetting) As Boolean
            ' objInfo must not be Nothing, as its members are read directly. EditFlag is left out
            ' of the comparison, so two entries that differ only in edit state are equal.
            With objInfo
                If Not ContentNo.Equals(.ContentNo) Then
                    Return False
                End If
                ' Compares the Boolean views, so stored strings "False" and "0" count as the same
                ' registration state.
                If Not IsEntry.Equals(.IsEntry) Then
                    Return False
                End If
                If Not Content.Equals(.Content) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' 初期化する
        ''' </summary>
        ''' <param name="_DoInit">編集フラグを含めて初期化する場合 True</param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With True the entry loses its number and goes back to NotRegistered. With False it
            ' keeps its number and flag, and only registration and text are reset, so an existing
            ' entry can be blanked while still tracked as edited or registered.
            If _DoInit Then
                myContentNo = ""
                myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            myEntry = False
            myContent = ""
        End Sub

        ''' <summary>
        ''' デフォルトキーか？
        ''' </summary>
        ''' <param name="strDefaultNo">デフォルトキー</param>
        ''' <returns>デフォルトキーの場合 True</returns>
        ''' <remarks>
        ''' デフォルトキーでない場合には False を返す
        ''' </remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both strings must pass IsNumeric before CInt runs, so a blank or non-numeric number
            ' yields False instead of a conversion error. The comparison is by integer value:
            ' "007" against "7" gives 7 = 7 and returns True.
            If Not IsNumeric(myContentNo) Then
                Return False
            End If
            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If
            If CInt(myContentNo) = CInt(strDefaultNo) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 有効な設定かを調べる
        ''' </summary>
        ''' <returns>有効情報の場合 True</returns>
        Public Function IsEntryByFlag() As Boolean
            ' True only when the flag marks a live entry and Entry reads True. NotRegistered,
            ' Deleted and the error flags give False.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, _
                    Common.CEnumDefine.EEditFlag.Appended, _
                    Common.CEnumDefine.EEditFlag.Registered
                    If IsEntry Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集されている情報であるか？
        ''' </summary>
        ''' <returns>編集されている場合 True</returns>
        Public Function IsEdited() As Boolean
            ' Deleted counts as an edit, so a removed entry still shows as a pending change.
            ' Registered and NotRegistered do not count.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, _
                    Common.CEnumDefine.EEditFlag.Appended, _
                    Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラーであるか？
        ''' </summary>
        ''' <returns>エラーの場合 True</returns>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count as errors, whatever Entry holds.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                    Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 有効な設定を含むか？
        ''' </summary>
        ''' <returns>有効な設定情報を含む場合 True</returns>
        Public Function IsExist() As Boolean
            ' Or evaluates both checks. An entry counts as present when it is a live registered
            ' entry or when it is in an error state, so error rows count even with Entry False.
            Return IsEntryByFlag() Or IsError()
        End Function
#End Region

#Region "Function"

        ''' <summary>
        ''' Left out of XML so the registration is written once, through the Entry string; this
        ''' property is only the Boolean view of that same field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Set(ByVal value As Boolean)
                myEntry = value
            End Set
            Get
                ' CBool accepts "True"/"False" and numeric text, with zero reading as False and
                ' any other number as True; any other text, including an empty string, makes the
                ' getter throw.
                Return CBool(myEntry)
            End Get
        End Property

#End Region

#Region "データクリア"

        ''' <summary>
        ''' Clears only the text, unlike SetDefault, so number, registration and edit flag stay as
        ''' they were.
        ''' </summary>
        Public Sub ClearData()
            Content = ""
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' 文言設定情報コレクション
    ''' </summary>
    <XmlType("ContentInfoList")> _
    Public Class CContentSettingCollection
        Inherits System.Collections.CollectionBase

#Region "Default Constructor"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Indexer"
        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">コレクションインデックス</param>
        Default Public Property Item(ByVal index As Integer) As CContentSetting
            Set(ByVal value As CContentSetting)
                List(index) = value
            End Set
            Get
                ' DirectCast needs the stored object to be a CContentSetting. A bad index raises
                ' ArgumentOutOfRangeException from the underlying list.
                Return DirectCast(List(index), CContentSetting)
            End Get
        End Property
#End Region

#Region "Compare"
        ''' <summary>
        ''' オブジェクトの追加
        ''' </summary>
        ''' <param name="value">追加オブジェクト</param>
        ''' <returns>追加したオブジェクトのインデックス</returns>
        Public Function Add(ByVal value As CContentSetting) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' オブジェクトが格納されているインデックスの取得
        ''' </summary>
        ''' <param name="value">取得対象オブジェクト</param>
        ''' <returns>オブジェクトのインデックス</returns>
        Public Function IndexOf(ByVal value As CContentSetting) As Integer
            ' The list matches with Object.Equals, which the typed Equals overload does not
            ' replace, so this finds the same instance rather than an equal copy; the result is -1
            ' when absent.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' オブジェクトの挿入
        ''' </summary>
        ''' <param name="index">挿入インデックス</param>
        ''' <param name="value">挿入オブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CContentSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' オブジェクトの削除
        ''' </summary>
        ''' <param name="value">削除オブジェクト</param>
        Public Sub Remove(ByVal value As CContentSetting)
            ' Removes the first entry matched by reference, as in IndexOf; nothing happens if it
            ' is absent.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' オブジェクトがコレクション内に存在しているかの確認
        ''' </summary>
        ''' <param name="value">確認オブジェクト</param>
        ''' <returns>オブジェクトが存在する場合、True．それ以外なら、False</returns>
        Public Function Contains(ByVal value As CContentSetting) As Boolean
            Return (List.Contains(value))
        End Function
#End Region

#Region "自身のコレクションをコピーする"
        ''' <summary>
        ''' 自身のコレクションをコピーする
        ''' </summary>
        ''' <returns>複製した情報</returns>
        Public Function Copy() As CContentSettingCollection
            ' Each item goes through its own Copy, so editing the new collection's entries leaves
            ' this one untouched; an empty collection yields an empty copy.
            Dim infoCol As New CContentSettingCollection
            Dim i As Integer
            For i = 0 To Count - 1
                infoCol.Add(Item(i).Copy)
            Next
            Return infoCol
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CContentSettingCollection) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            ' Counts must match first so the loop below never indexes past the end of objInfo.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' Items are compared position by position, so the same entries in another order count
            ' as different.
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

#Region "文言設定情報に誤りがあるかチェックする"
        ''' <summary>
        ''' 文言設定情報にエラーがあるかチェックする
        ''' </summary>
        ''' <returns>エラーがある場合 True</returns>
        Public Function IsError() As Boolean
            Dim i As Integer
            ' Stops at the first item whose flag is OnError or OnErrorDuplicate; an empty
            ' collection returns False.
            For i = 0 To Me.Count - 1
                If Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

#Region "文言設定情報に編集中の項目があるかチェックする"
        ''' <summary>
        ''' 文言設定情報に編集中の項目があるかチェックする
        ''' </summary>
        ''' <returns>編集中の項目がある場合 True</returns>
        Public Function IsEdited() As Boolean
            Dim i As Integer
            ' Stops at the first item that reports an edit; an empty collection returns False.
            For i = 0 To Me.Count - 1
                If Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

#End Region

    End Class

End Namespace
