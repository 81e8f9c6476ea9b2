' Models one numbered content entry and a typed list of such entries, both shaped for
' XmlSerializer under the type names ContentInfo and ContentInfoList. Each entry carries a number,
' a registration flag kept as text, the content text and an edit-state flag. The edit state
' decides whether an entry counts as registered, edited or in error, and IsExist combines the
' registered and error checks. Copy and Equals exist at both levels: the list versions walk the
' items by index and call the item versions. As a result, list equality depends on order and, like
' item equality, ignores edit state.
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    '''     件名/内容設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="ContentInfo")> Public Class CContentSetting

        ''' <summary>件名/内容番号</summary>
        Private myContentNo As String = ""
        ''' <summary>
        ''' Any string is accepted here. Only IsDefault reads it as a number, so non-numeric or
        ''' empty text just makes IsDefault return False. Equals compares it with case-sensitive
        ''' String.Equals, so "7" and "07" differ there even though IsDefault treats them alike.
        ''' </summary>
        Public Property ContentNo() As String
            Get
                Return myContentNo
            End Get
            Set(ByVal value As String)
                myContentNo = value
            End Set
        End Property

        ''' <summary>登録フラグ ON/OFF</summary>
        Private myEntry As String = False
        ''' <summary>
        ''' Holds the registration flag as text, and the initializer turns False into "False".
        ''' IsEntry converts this text to Boolean, so text that is neither Boolean nor numeric makes
        ''' IsEntry, Equals and IsEntryByFlag throw InvalidCastException.
        ''' </summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        ''' <summary>件名/内容</summary>
        Private myContent As String = ""
        ''' <summary>
        ''' Free text. ClearData and SetDefault empty it, and Equals compares it exactly, including
        ''' case.
        ''' </summary>
        Public Property Content() As String
            Get
                Return myContent
            End Get
            Set(ByVal value As String)
                myContent = value
            End Set
        End Property

        ''' <summary>
        '''     編集フラグ
        ''' </summary>
        Private myEditFlag As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Public and not marked XmlIgnore, so the edit state is written to XML along with the
        ''' data. Copy carries it over but Equals leaves it out, so two entries in different states
        ''' still compare equal.
        ''' </summary>
        Public Property EditFlag() As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        '************************************************************************************************************************
#Region " コンストラクタとデストラクタ "

        ''' <summary>
        '''     初期化
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

        '************************************************************************************************************************
#Region " メソッド "

        ''' <summary>
        '''     このオブジェクトの内容を別のオブジェクトにコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CContentSetting
            ' Builds a fresh instance and sets all four serialized properties from this one.
            ' Strings are immutable and the flag is an enum value, so later edits to either object
            ' do not affect the other.
            Dim objInfo As New CContentSetting
            With objInfo
                .ContentNo = ContentNo
                .Entry = Entry
                .Content = Content
                .EditFlag = EditFlag
            End With
            Return objInfo
        End Function

        ''' <summary>
        '''     プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CContentSetting) As Boolean

            ' objInfo must not be Nothing, because With dereferences it at once and a
            ' NullReferenceException follows. The checks stop at the first mismatch.
            With objInfo
                If Me.ContentNo.Equals(.ContentNo) = False Then
                    Return False
                End If
                ' Compares through IsEntry rather than Entry. Text that converts to the same
                ' Boolean, such as "True" and "true", therefore counts as equal even though the
                ' raw strings differ.
                If Me.IsEntry.Equals(.IsEntry) = False Then
                    Return False
                End If
                If Me.Content.Equals(.Content) = False Then
                    Return False
                End If
                Return True
            End With
        End Function

        ''' <summary>
        '''     初期化
        ''' </summary>
        ''' <param name="_DoInit">初期化するか（False時は、内容のみ初期化）</param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit True, the number and edit state return to empty and NotRegistered, as
            ' after construction. With False, the entry keeps its number and state and only its
            ' flag and text are reset.
            If _DoInit Then
                myContentNo = String.Empty
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            ' Assigning False to the string field stores "False", the same as the initializer, so
            ' IsEntry reads False afterwards.
            myEntry = False
            myContent = String.Empty
        End Sub

        ''' <summary>
        '''     初期値／デフォルト値判定
        ''' </summary>
        ''' <param name="strDefaultNo">Default値</param>
        ''' <returns>デフォルト値か否か</returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both strings must pass IsNumeric before CInt runs; otherwise the result is False
            ' rather than an exception.
            If IsNumeric(myContentNo) = False Then Return False
            If IsNumeric(strDefaultNo) = False Then Return False
            ' Compares as integers, so "007" and "7" match. Numeric text beyond the Integer range
            ' passes IsNumeric but makes CInt throw OverflowException.
            If CInt(myContentNo) = CInt(strDefaultNo) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        '''     編集フラグ登録状態確認
        ''' </summary>
        ''' <returns>編集フラグがユーザ登録状態である場合、内容の有無状態を返す</returns>
        Public Function IsEntryByFlag() As Boolean
            ' Only the Registered, Modified and Appended states report the registration flag.
            ' Every other state, errors included, yields False whatever Entry holds. For example,
            ' Appended with Entry "True" gives True, while Deleted with Entry "True" gives False.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    If Me.IsEntry = True Then
                        Return True
                    Else
                        Return False
                    End If
                Case CEnumDefine.EEditFlag.NotRegistered, CEnumDefine.EEditFlag.Deleted
                    Return False

                Case Else
                    Return False

            End Select
        End Function


        ''' <summary>
        '''     編集フラグ編集状態確認
        ''' </summary>
        ''' <returns>編集フラグが編集状態である場合、Trueを返す</returns>
        Public Function IsEdited() As Boolean
            ' Registered and NotRegistered count as unedited. Deleted counts as edited even though
            ' IsEntryByFlag treats it as absent. The collection's IsEdited relies on this check
            ' for each item.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        '''     エラー確認
        ''' </summary>
        ''' <returns>Errorである場合、Trueを返す</returns>
        Public Function IsError() As Boolean
            ' Only the two error states match, and IsEntryByFlag returns False for both. These
            ' checks therefore never report an entry as both registered and in error.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        '''     データが存在するか否か(I/O)：実データとして有効なNoではなく、画面行が設定される可能性がある
        ''' </summary>
        ''' <returns>存在している場合、Trueを返す</returns>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, but both only read fields. For example, OnErrorDuplicate
            ' gives False from IsEntryByFlag and True from IsError, so the entry still counts as
            ' existing.
            Return (IsEntryByFlag() Or IsError())
        End Function

        ''' <summary>
        ''' Boolean view of the Entry text, excluded from XML so the flag is serialized only once.
        ''' Writing True stores "True" in the shared field, so Entry and IsEntry always reflect the
        ''' same state.
        ''' </summary>
        <XmlIgnore()> Public Property IsEntry As Boolean
            Get
                Return myEntry
            End Get
            Set(value As Boolean)
                myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' Content情報をクリアする
        ''' </summary>
        Public Sub ClearData()

            ' Clears only the text. The number, registration flag and edit state stay, unlike
            ' SetDefault(False), which also resets the flag.
            Me.Content = String.Empty
        End Sub

#End Region
    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase. Its underlying list rejects Nothing with
    ''' ArgumentNullException on Add, Insert and indexed assignment.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="ContentInfoList")> Public Class CContentSettingCollection
        Inherits CollectionBase

#Region " プロパティ "

        ''' <summary>
        '''     インデクサー
        ''' </summary>
        ''' <param name="index">インデクス</param>
        ''' <returns>設定されているCContentSetting．</returns>
        Default Public Property Item(ByVal index As Integer) As CContentSetting
            Get
                ' The typed members of this class only ever store CContentSetting, so the cast
                ' holds for items added through them. An index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return DirectCast(MyBase.List.Item(index), CContentSetting)
            End Get
            Set(ByVal Value As CContentSetting)
                MyBase.List(index) = Value
            End Set
        End Property

#End Region

#Region " メソッド "

        ''' <summary>
        '''     オブジェクトをリストに追加する
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加した位置(0 から始まるインデックス)</returns>
        Public Function Add(ByVal value As CContentSetting) As Integer
            ' Returns the new zero-based position, which equals the Count before the call.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        '''     オブジェクトのリスト内の位置を検索する
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>検索されたオブジェクト(0 から始まるインデックス)</returns>
        Public Function IndexOf(ByVal value As CContentSetting) As Integer
            ' The search uses Object.Equals, which CContentSetting only overloads and does not
            ' override. It therefore finds the same instance only, and a Copy of an element gives
            ' -1.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        '''     指定されたインデックスにオブジェクトを挿入する
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CContentSetting)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        '''     オブジェクトをリストから削除する
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CContentSetting)
            ' Matches by instance identity, as IndexOf does. CollectionBase throws
            ' ArgumentException when the instance is not in the list.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        '''     オブジェクトがリストの中に含まれるかかを検証する
        ''' </summary>
        ''' <param name="value">検索されるオブジェクト</param>
        ''' <returns>指定されたオブジェクトがリストの中にあるか否か</returns>
        Public Function Contains(ByVal value As CContentSetting) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        '''     このオブジェクトの内容を別のオブジェクトにコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CContentSettingCollection
            ' Copies each item with its own Copy, so edits to the result never reach this list's
            ' items. Count and order are kept.
            Dim objInfo As New CContentSettingCollection
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        '''     プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CContentSettingCollection) As Boolean

            If objInfo Is Nothing Then Return False
            ' Nothing or a different length fails before any item is compared, so two empty lists
            ' are equal.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Pairs items by position, so the same items in another order make the lists
                ' unequal. Item Equals ignores EditFlag, so state differences do not count.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        '''     エラー確認
        ''' </summary>
        ''' <returns>Errorである場合、Trueを返す</returns>
        Public Function IsError() As Boolean
            ' Returns at the first item in an error state; an empty list gives False.
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).IsError) Then
                    Return True
                End If
            Next i
            Return False
        End Function

        ''' <summary>
        '''     編集フラグ編集状態確認
        ''' </summary>
        ''' <returns>編集フラグが編集状態である場合、Trueを返す</returns>
        Public Function IsEdited() As Boolean
            ' True as soon as any item is Modified, Appended or Deleted. An empty list, or one
            ' holding only Registered and NotRegistered items, gives False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then Return True
            Next

            Return False
        End Function

#End Region
    End Class

End Namespace
