' Models one subject entry, made of a number, a registered flag and a title, together with an
' edit-state flag, plus a collection that reports whether any entry is in error or being edited.
' The entry keeps Entry as text and IsEntry as a Boolean view of it. The edit flag drives
' IsEntryByFlag, IsEdited, IsError and IsExist, each through its own grouping of the same enum
' values. SetDefault and ClearData reset different sets of fields, and IsDefault matches the
' subject number numerically. The collection's Copy and Equals go item by item through the entry's
' Copy and Equals, and its IsError and IsEdited stop at the first entry that matches.
Option Explicit On 

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace AdminSetting.Permanent.Parameter

    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CSubjectSetting                                                          *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*********************************************************************************
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSubjectSetting

#Region "Bindingプロパティ 対応"
#Region "変数"
        ''' <summary>
        ''' SubjectNo
        ''' </summary>
        Private mySubjectNo As String
        ''' <summary>
        ''' Entry
        ''' </summary>
        Private myEntry As String
        ''' <summary>
        ''' SubjectTitle
        ''' </summary>
        Private mySubjectTitle As String
        ''' <summary>
        ''' EditFlag
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag
#End Region

#Region "プロパティ"
        ''' <summary>SubjectNo</summary>
        Public Property SubjectNo() As String
            Get
                Return mySubjectNo
            End Get
            Set(ByVal Value As String)
                mySubjectNo = Value
            End Set
        End Property
        ''' <summary>Entry</summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property
        ''' <summary>SubjectTitle</summary>
        Public Property SubjectTitle() As String
            Get
                Return mySubjectTitle
            End Get
            Set(ByVal Value As String)
                mySubjectTitle = Value
            End Set
        End Property
        ''' <summary>EditFlag</summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
#End Region
#End Region

#Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            mySubjectNo = ""
            ' Entry starts as CStr(False), which is "False", so IsEntry reads False and the text
            ' matches what the IsEntry setter would write.
            myEntry = CStr(False)
            mySubjectTitle = ""
            ' A new entry is NotRegistered, so IsEntryByFlag, IsEdited, IsError and IsExist all
            ' return False until the flag changes.
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>件名設定クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSubjectSetting
            Dim objInfo As New CSubjectSetting

            With objInfo
                .SubjectNo = Me.SubjectNo
                .Entry = Me.Entry
                .SubjectTitle = Me.SubjectTitle
                ' EditFlag is copied too, so the copy reports the same edit and error state as Me.
                .EditFlag = Me.EditFlag
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">CSubjectSettingクラス</param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSubjectSetting) As Boolean
            ' objInfo must not be Nothing. Only the number, Entry and the title are compared, each
            ' ordinally, and EditFlag is not, so an entry marked Modified equals an unmarked one
            ' with the same text.
            With objInfo
                If Me.SubjectNo.Equals(.SubjectNo) = False Then
                    Return False
                End If

                ' Entry is compared as text, so "False" and "false" are unequal here although
                ' IsEntry reads both as False.
                If Me.Entry.Equals(.Entry) = False Then
                    Return False
                End If

                If Me.SubjectTitle.Equals(.SubjectTitle) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' デフォルト件名データ初期化関数
        ''' </summary>
        ''' <param name="_DoInit">初期化フラグ(True:初期化する、False:初期化しない)</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit True, the subject number and edit flag go back to their constructor
            ' values as well. With False they survive, so an entry numbered "3" keeps "3" and its
            ' flag.
            If _DoInit Then
                mySubjectNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            ' These two resets run in both cases and use the same values as the constructor.
            myEntry = CStr(False)
            mySubjectTitle = ""
        End Sub

        ''' <summary>
        ''' キーが初期キーであるか判定する関数
        ''' </summary>
        ''' <param name="strDefaultNo">件名番号</param>
        ''' <returns>True  : 初期キー
        '''          False : 初期キーでない</returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both sides must be numeric text before conversion, so an empty subject number never
            ' counts as the default key.
            If Not IsNumeric(mySubjectNo) Then
                Return False
            End If

            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If

            ' The numbers are compared after conversion, so "03" matches "3". Numeric text beyond
            ' the range of Integer passes IsNumeric but makes the conversion throw
            ' OverflowException.
            If CType(mySubjectNo, Integer) <> CType(strDefaultNo, Integer) Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' 件名設定編集フラグによって、登録状態の判定を行う
        ''' </summary>
        ''' <returns>True:登録済
        '''          False:登録データでない</returns>
        ''' <remarks></remarks>
        Public Function IsEntryByFlag() As Boolean
            ' Modified, Appended and Registered count as registered. Any other flag, including
            ' Deleted and NotRegistered, returns False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Registered
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 件名テーブルの、編集中かどうかを返す
        ''' </summary>
        ''' <returns>True:編集中
        '''          False:編集中でない</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Here Deleted counts as edited and Registered does not, which is the reverse of the
            ' grouping in IsEntryByFlag for those two flags.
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
        ''' エラー状態かどうかを返す
        ''' </summary>
        ''' <returns>True:エラー
        '''          False:エラーでない</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error flags qualify, so an entry can be edited without being in error.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データが既に存在しているフラグが持つか判定する関数
        ''' </summary>
        ''' <returns>True:存在する
        '''          False:存在しない</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. The entry exists when its flag is Modified, Appended,
            ' Registered, OnError or OnErrorDuplicate, so a Deleted or NotRegistered entry does
            ' not exist by this test.
            Return IsEntryByFlag() Or IsError()
        End Function

        ''' <summary>登録有無</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' Reads the same field as Entry; XmlIgnore keeps this Boolean view out of XML so
                ' only Entry is written. Text that CBool cannot read, such as an empty string,
                ' throws InvalidCastException.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr stores "True" or "False", which CBool reads back unchanged.
                myEntry = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 件名、サブタイトルパラメータのデフォルト値設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearData()
            ' Only the title is cleared. Entry, the number and the flag keep their values, whereas
            ' SetDefault also resets Entry.
            SubjectTitle = ""
        End Sub
#End Region

    End Class

    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CSubjectSettingCollection                                                *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*********************************************************************************
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSubjectSettingCollection
        Inherits System.Collections.CollectionBase

#Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' インデックス処理
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value>クラスCSubjectSetting</value>
        ''' <returns>クラスCSubjectSetting</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSubjectSetting
            Get
                ' The cast assumes each stored object is a CSubjectSetting. An index outside 0 to
                ' Count-1 throws ArgumentOutOfRangeException.
                Return CType(List.Item(index), CSubjectSetting)
            End Get
            Set(ByVal Value As CSubjectSetting)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 新規生成、追加処理
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>コレクションのインデックス0～</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSubjectSetting) As Integer
            ' Returns the new item's position, which is the old Count. CollectionBase rejects
            ' Nothing with ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 検索処理
        ''' </summary>
        ''' <param name="value">キーとなる値</param>
        ''' <returns>見つかった場合0～ 見つからない場合 -1</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSubjectSetting) As Integer
            ' The list calls Object.Equals(Object), and CSubjectSetting only adds a typed
            ' overload, so matching is by reference. An entry with identical fields yields -1, and
            ' Contains and Remove behave the same way.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert処理
        ''' </summary>
        ''' <param name="index">位置指定</param>
        ''' <param name="value">値</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSubjectSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除処理
        ''' </summary>
        ''' <param name="value">検索キー</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSubjectSetting)
            ' CollectionBase throws ArgumentException when the entry is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 検索処理
        ''' </summary>
        ''' <param name="value">キーとなる値</param>
        ''' <returns>真、偽</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSubjectSetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>クラスCSubjectSettingCollection</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSubjectSettingCollection
            Dim objInfo As New CSubjectSettingCollection

            Dim ii As Integer
            For ii = 0 To Me.Count - 1
                ' Each item's Copy builds a new entry, EditFlag included, so the result shares no
                ' entries with Me.
                objInfo.Add(Me.Item(ii).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">CSubjectSettingCollection</param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSubjectSettingCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' Counts must match first. Two empty collections pass this check and the empty loop,
            ' so they compare equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim ii As Integer
            For ii = 0 To Me.Count - 1
                ' Items are compared by position with the typed Equals, so EditFlag differences
                ' are ignored but order is not: [A, B] against [B, A] returns False.
                If Not objInfo.Item(ii).Equals(Me.Item(ii)) Then
                    Return False
                End If
            Next

            Return True
        End Function


        ''' <summary>
        ''' 件名コレクションの、エラー状態があるか返す
        ''' </summary>
        ''' <returns>True:エラーあり
        '''          False:エラーなし</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim ii As Integer
            ' Stops at the first entry in error. An empty collection returns False.
            For ii = 0 To Me.Count - 1
                If Me.Item(ii).IsError Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' 件名コレクションの、編集中かどうかを返す
        ''' </summary>
        ''' <returns>True:編集中
        '''          False:編集中でない</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim ii As Integer
            ' Uses the same early exit with each entry's IsEdited, so one Deleted entry is enough
            ' to make the whole collection count as edited.
            For ii = 0 To Me.Count - 1
                If Me.Item(ii).IsEdited Then
                    Return True
                End If
            Next

            Return False
        End Function
#End Region

    End Class

End Namespace
