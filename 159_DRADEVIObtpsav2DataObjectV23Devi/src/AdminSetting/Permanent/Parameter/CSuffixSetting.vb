' Models one suffix entry, made of an index, the suffix text and an edit-state flag, plus a typed
' collection that reports whether any entry is in error or being edited. Equals compares only the
' index and the suffix, while IsEdited and IsError read only the flag, so equal content and edit
' state are tracked separately. The collection wraps CollectionBase. Its Copy and Equals go item
' by item through the entry's Copy and Equals, and its IsError and IsEdited stop at the first
' entry that matches.
Option Explicit On 

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace AdminSetting.Permanent.Parameter

    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CSuffixSetting                                                           *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*********************************************************************************
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSuffixSetting

#Region "Bindingプロパティ 対応"
#Region "変数"
        ''' <summary>
        ''' Index
        ''' </summary>
        Private myIndex As String
        ''' <summary>
        ''' Suffix
        ''' </summary>
        Private mySuffix As String
        ''' <summary>
        ''' EditFlag
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag
#End Region

#Region "プロパティ"
        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>Suffix</summary>
        Public Property Suffix() As String
            Get
                Return mySuffix
            End Get
            Set(ByVal Value As String)
                mySuffix = Value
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
            ' The index and suffix start empty and the flag starts NotRegistered, so a new entry
            ' is neither edited nor in error.
            myIndex = ""
            mySuffix = ""
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>接尾句設定クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSuffixSetting
            Dim objInfo As New CSuffixSetting

            With objInfo
                .Index = Me.Index
                .Suffix = Me.Suffix
                ' The edit flag travels with the copy, so the copy returns the same IsEdited and
                ' IsError results as Me.
                .EditFlag = Me.EditFlag
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">SuffixSettingクラス</param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSuffixSetting) As Boolean
            ' objInfo must not be Nothing. EditFlag is not compared, so an entry marked Deleted
            ' equals one marked Registered when the index and suffix match.
            With objInfo
                ' The comparison is ordinal, so Index "1" and "01" are unequal.
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If

                If Me.Suffix.Equals(.Suffix) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' 接尾句設定編集フラグの判定を行う
        ''' </summary>
        ''' <returns>True:編集中
        '''          False:編集中でない</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Modified, Appended and Deleted count as edited. NotRegistered, Registered and any
            ' other flag do not.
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
            ' Only OnError and OnErrorDuplicate count, so an entry can be neither edited nor in
            ' error, as when it is Registered.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 接尾句テーブルデータ初期化関数
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearData()
            ' Only the suffix text is cleared. Index and EditFlag keep their values.
            Suffix = ""
        End Sub
#End Region

    End Class

    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CSuffixSettingCollection                                                 *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*********************************************************************************
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSuffixSettingCollection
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
        ''' <value>クラスCSuffixSetting</value>
        ''' <returns>クラスCSuffixSetting</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSuffixSetting
            Get
                ' The cast assumes each stored object is a CSuffixSetting. An index outside 0 to
                ' Count-1 throws ArgumentOutOfRangeException.
                Return CType(List.Item(index), CSuffixSetting)
            End Get
            Set(ByVal Value As CSuffixSetting)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 新規生成、追加処理
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>コレクションのインデックス0～</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSuffixSetting) As Integer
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
        Public Function IndexOf(ByVal value As CSuffixSetting) As Integer
            ' Matching is by reference, because the list calls Object.Equals(Object) and
            ' CSuffixSetting only adds a typed overload. An entry with identical fields yields -1,
            ' and Contains and Remove behave the same way.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert処理
        ''' </summary>
        ''' <param name="index">位置指定</param>
        ''' <param name="value">値</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSuffixSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除処理
        ''' </summary>
        ''' <param name="value">検索キー</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSuffixSetting)
            ' CollectionBase throws ArgumentException when the entry is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 検索処理
        ''' </summary>
        ''' <param name="value">キーとなる値</param>
        ''' <returns>真、偽</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSuffixSetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>クラスCSuffixSettingCollection</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSuffixSettingCollection
            Dim objInfo As New CSuffixSettingCollection

            Dim ii As Integer
            For ii = 0 To Me.Count - 1
                ' Each item's Copy builds a new entry with its flag, so the result shares no
                ' entries with Me.
                objInfo.Add(Me.Item(ii).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">CSuffixSettingCollection</param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSuffixSettingCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' Counts must match first. Two empty collections compare equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim ii As Integer
            For ii = 0 To Me.Count - 1
                ' Items are compared by position with the typed Equals, so order matters and edit
                ' flags are ignored: [A, B] against [B, A] returns False.
                If Not objInfo.Item(ii).Equals(Me.Item(ii)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' 接尾句コレクションの、エラー状態があるか返す
        ''' </summary>
        ''' <returns>True:エラーあり
        '''          False:エラーなし</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim ii As Integer
            For ii = 0 To Me.Count - 1
                ' Returns True at the first entry in error. An empty collection returns False.
                If Me.Item(ii).IsError Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' 接尾句コレクションの、編集中かどうかを返す
        ''' </summary>
        ''' <returns>True:編集中
        '''          False:編集中でない</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim ii As Integer
            For ii = 0 To Me.Count - 1
                ' Returns True at the first edited entry, so one Deleted entry makes the
                ' collection count as edited.
                If Me.Item(ii).IsEdited Then
                    Return True
                End If
            Next

            Return False
        End Function
#End Region

    End Class

End Namespace
