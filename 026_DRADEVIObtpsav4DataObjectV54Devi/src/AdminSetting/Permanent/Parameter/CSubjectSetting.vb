Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' +[V3.5] 機能/Scan To Folder を設定する CSubjectSetting クラス
    ''' </summary>
    <XmlType("SubjectInfo")> _
    Public Class CSubjectSetting

        ' Subject No.
        Private mySubjectNo As String
        ' 登録選択肢
        Private myEntry As String
        ' Subject Title
        Private mySubjectTitle As String
        '[11]Edit Flag 状態
        Private myEditFlag As EEditFlag

        ''' <summary>
        ''' +[V3.5]Subject No.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property SubjectNo() As String
            Get
                Return (mySubjectNo)
            End Get
            Set(ByVal Value As String)
                mySubjectNo = Value
            End Set
        End Property

        ''' <summary>
        ''' +[V3.5]登録選択肢を取得または設定する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property Entry() As String
            Get
                Return (myEntry)
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        '''+[V3.5]Subject Titleを示す文字列を取得または設定する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property SubjectTitle() As String
            Get
                Return (mySubjectTitle)
            End Get
            Set(ByVal Value As String)
                mySubjectTitle = Value
            End Set
        End Property

        ''' <summary>
        ''' [V3.5]Edit Flagを示す文字列を取得または設定する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property EditFlag() As EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' +[V3.5]クラスの初期化を行う。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.new()

            ' メンバの初期化
            mySubjectNo = ""
            ' Entry is stored as Boolean text so that IsEntry can read it back with CBool.
            ' SubjectNo starts non-numeric, so IsDefault returns False until it is set.
            myEntry = CStr(False)
            mySubjectTitle = ""
            ' NotRegistered falls outside every case of IsEntryByFlag, IsEdited and IsError. A new
            ' entry is therefore neither registered, edited nor in error.
            myEditFlag = EEditFlag.NotRegistered

        End Sub

        ''' <summary>
        ''' [V3.5]CSubjectSettingオブジェクトを複製する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSubjectSetting

            ' Copy carries EditFlag as well, even though Equals ignores it.
            Dim objInfo As New CSubjectSetting
            With objInfo
                .SubjectNo = Me.SubjectNo
                .Entry = Me.Entry
                .SubjectTitle = Me.SubjectTitle
                .EditFlag = Me.EditFlag
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' [V3.5]自己の値と引数で与えた特定クラスの値が等値かを判定する
        ''' </summary>
        ''' <param name="objInfo">CSubjectSettingオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks>True:等しい False:等しくない</remarks>
        Public Function Equals(ByVal objInfo As CSubjectSetting) As Boolean

            ' objInfo must not be Nothing.
            With objInfo
                If Not Me.SubjectNo.Equals(.SubjectNo) Then Return False
                ' Entry is compared through IsEntry, so "True" and "true" count as equal. Text
                ' that CBool cannot read raises InvalidCastException. EditFlag is not compared, so
                ' entries that differ only in edit state are equal.
                If Not IsEntry.Equals(.IsEntry) Then Return False
                If Not Me.SubjectTitle.Equals(.SubjectTitle) Then Return False
            End With
            Return True

        End Function

        ''' <summary>
        ''' [V3.5]クラスの初期化を行う。
        ''' </summary>
        ''' <param name="_DoInit">SubjectNo/Flagを初期化するか指定</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            ' With _DoInit False, the number and edit state are kept while Entry and SubjectTitle
            ' return to their defaults.
            If _DoInit = True Then
                mySubjectNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If

            myEntry = CStr(False)
            mySubjectTitle = ""

        End Sub
        ''' <summary>
        ''' +[V3.5]SubjectNoが指定した番号と等しいか
        ''' </summary>
        ''' <param name="strDefaultNo">比較する番号</param>
        ''' <returns>True:等しい。False:等しくない。</returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean

            ' Non-numeric text on either side returns False before any conversion is attempted.
            If IsNumeric(mySubjectNo) = False Then Return False
            ' The values compare as integers, so "03" equals "3". CInt rounds half to even, so
            ' "2.5" equals "2". Numeric text outside the Integer range raises OverflowException.
            If IsNumeric(strDefaultNo) = False Then Return False

            ' 数値化
            If CInt(mySubjectNo) = CInt(strDefaultNo) Then
                Return (True)
            Else
                Return (False)
            End If

        End Function
        ''' <summary>
        ''' [V3.5]SubjectSetting登録があるかを返却する
        ''' </summary>
        ''' <returns>True:登録あり/False:なし</returns>
        Public Function IsEntryByFlag() As Boolean

            ' Registered means Modified, Appended or Registered with the entry selected. Deleted and the error
            ' states count as unregistered even when IsEntry is True.
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Registered

                    If IsEntry = True Then
                        Return True
                    Else
                        Return False
                    End If

                Case Else

                    Return False

            End Select
        End Function
        ''' <summary>
        ''' [V3.5]編集ありかを判定する
        ''' </summary>
        ''' <returns>True:編集あり/False:なし</returns>
        Public Function IsEdited() As Boolean

            ' Registered is not an edit here, although IsEntryByFlag counts it as registered. Only
            ' Modified, Appended and Deleted are edits.
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted

                    Return True

                Case Else

                    Return False

            End Select
        End Function
        ''' <summary>
        ''' [V3.5]エラーがあるかを判定する
        ''' </summary>
        ''' <returns>True:エラーあり/False:なし</returns>
        Public Function IsError() As Boolean

            ' Only OnError and OnErrorDuplicate count as errors.
            Select Case myEditFlag
                Case EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate

                    Return True

                Case Else

                    Return False

            End Select
        End Function
        ''' <summary>
        ''' [V3.5]SubjectSetting登録ありもしくはエラーありかを返却する
        ''' </summary>
        ''' <returns>True:登録ありorエラーあり/False:なし</returns>
        Public Function IsExist() As Boolean
            ' Also True for an entry in an NG state, which IsEntryByFlag alone reports as False.
            Return (IsEntryByFlag() Or IsError())
        End Function
        ''' <summary>
        ''' +[V3.5]登録選択肢が選択されている場合、Trueを設定又は取得する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        <XmlIgnore()> _
            Public Property IsEntry() As Boolean
            Get
                ' CBool reads "True" or "False" in any case. Other text raises
                ' InvalidCastException.
                Return CBool(myEntry)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", the form the getter reads back.
                myEntry = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' +[V3.5]内容をクリアする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearData()

            ' メンバの初期化
            Me.SubjectTitle = ""

        End Sub

    End Class 'CSubjectSetting

    ''' <summary>
    ''' +[V3.5] CSubjectSetting クラスのリストを管理するコレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("SubjectInfoList")> _
    Public Class CSubjectSettingCollection
        Inherits CollectionBase

        ''' <summary>
        ''' +[V3.5] 指定されたインデックスにあるCSubjectSettingオブジェクトを取得または設定する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSubjectSetting
            Get
                Return CType(List(index), CSubjectSetting)
            End Get
            Set(ByVal Value As CSubjectSetting)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' +[V3.5] 指定されたCSubjectSettingオブジェクトをコレクションの末尾に追加する
        ''' </summary>
        ''' <param name="value">CSubjectSettingオブジェクト</param>
        ''' <returns>データオブジェクトが最後に追加されたコレクション内への格納位置</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSubjectSetting) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' +[V3.5] 指定されたCSubjectSettingオブジェクトのコレクション内でのインデックスを返却する
        ''' </summary>
        ''' <param name="value">[in]検索するデータオブジェクト</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSubjectSetting) As Integer
            ' IndexOf, Contains and Remove compare through Object.Equals, which this class does
            ' not override. They therefore match by reference, so a copy of an entry is not found.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' +[V3.5] 指定されたCSubjectSettingオブジェクトをコレクション内の指定されたインデックス位置に挿入する
        ''' </summary>
        ''' <param name="index">挿入する位置の、0から始まるインデックス</param>
        ''' <param name="value">挿入するCSubjectSettingオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSubjectSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' +[V3.5] 指定されたCSubjectSettingオブジェクトをコレクションから削除する
        ''' </summary>
        ''' <param name="value">削除するCSubjectSettingオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSubjectSetting)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' +[V3.5] コレクション内に指定されたCSubjectSettingオブジェクトがあるかどうかを判定する
        ''' </summary>
        ''' <param name="value">[in]検索するCSubjectSettingオブジェクト</param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSubjectSetting) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' +[V3.5] CSubjectSettingCollectionオブジェクトを複製する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSubjectSettingCollection

            Dim objInfo As New CSubjectSettingCollection
            For index As Integer = 0 To Count - 1
                ' Each element goes through its own Copy. The new collection keeps the same order
                ' and shares no entries with this one.
                objInfo.Add(Item(index).Copy())
            Next
            Return objInfo

        End Function

        ''' <summary>
        ''' +[V3.5] 自己の値と引数で与えた特定クラスの値が等値かを判定する
        ''' </summary>
        ''' <param name="objInfo">CSubjectSettingCollectionオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSubjectSettingCollection) As Boolean

            ' Only the argument is checked for Nothing. Elements on either side must not be
            ' Nothing.
            If objInfo Is Nothing Then Return False

            ' 要素数が異なれば、中をチェックしなくても判明する
            If objInfo.Count <> Me.Count Then Return False

            For index As Integer = 0 To Count - 1
                ' Order matters, so the same entries in a different order compare unequal.
                ' EditFlag is ignored, as it is in CSubjectSetting.Equals.
                If objInfo(index).Equals(Me.Item(index)) = False Then Return False
            Next

            Return True

        End Function

        ''' <summary>
        ''' +[V3.5]エラーがあるかを判定する
        ''' </summary>
        ''' <returns>True:エラーあり/False:なし</returns>
        Public Function IsError() As Boolean

            ' Stops at the first entry in error. An empty collection has no errors.
            For i As Integer = 0 To Count - 1
                If Item(i).IsError() Then Return True
            Next
            Return False

        End Function
        ''' <summary>
        ''' +[V3.5]編集ありかを判定する
        ''' </summary>
        ''' <returns>True:編集あり/False:なし</returns>
        Public Function IsEdited() As Boolean

            ' An empty collection reports no edits.
            For i As Integer = 0 To Count - 1
                If Item(i).IsEdited() Then Return True
            Next
            Return False

        End Function
    End Class 'CSubjectSettingCollection
End Namespace
