' Holds an ordered, typed list of CContentSetting entries on top of CollectionBase, so callers and
' the XML serializer see one item type. Add, Insert, Item and the lookup members pass straight
' through to the base List. Copy builds a new collection of per-item copies, and Equals compares
' the items position by position, so the same entries in a different order make the collections
' unequal. IsError and IsEdited scan the items' edit flags and stop at the first match.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' CContentSettingCollectionコレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CContentSettingCollection

        Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' インデックスからCContentSettingオブジェクトを取得設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CContentSetting
            Get
                ' Option Strict needs this explicit cast from the base list's Object; an index
                ' outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CContentSetting)
            End Get
            Set(ByVal value As CContentSetting)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' コレクションにCContentSettingオブジェクトを追加する
        ''' </summary>
        ''' <param name="value">追加するCContentSettingオブジェクト</param>
        ''' <returns>追加先のインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CContentSetting) As Integer
            ' Appends at the end and returns the new index, which equals the old Count, so the
            ' first item added to an empty collection gets 0.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' コレクション内にある指定されたCContentSettingオブジェクトのインデックスを返す
        ''' </summary>
        ''' <param name="value">インデックスを返すCContentSettingオブジェクト</param>
        ''' <returns>指定されたCContentSettingオブジェクトのインデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CContentSetting) As Integer
            ' Matching uses Object.Equals, which CContentSetting does not override, so only the
            ' same instance is found; a different entry with equal properties gives -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' コレクションの指定された位置にCContentSettingオブジェクトを挿入する
        ''' </summary>
        ''' <param name="index">挿入先のインデックス</param>
        ''' <param name="value">挿入するCContentSettingオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CContentSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定されたオブジェクトをコレクションから削除する
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CContentSetting)
            ' Removes the first occurrence by reference; CollectionBase throws ArgumentException
            ' if that instance is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクションに指定されたオブジェクトが含まれているかどうかを返す
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>しているならTrue、そうでないならFalse</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CContentSetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CContentSettingCollection
            Dim objInfo As New CContentSettingCollection

            For ii As Integer = 0 To Me.Count - 1
                ' Each item's Copy makes a new CContentSetting, so editing the copy leaves this
                ' collection's items untouched.
                objInfo.Add(Me.Item(ii).Copy)
            Next

            Return objInfo

        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CContentSettingCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For ii As Integer = 0 To Me.Count - 1
                ' Uses CContentSetting's typed Equals, which compares ContentNo, IsEntry and
                ' Content but not EditFlag, so items that differ only in edit state still count as
                ' equal.
                If Not objInfo.Item(ii).Equals(Me.Item(ii)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' 1件以上Errorが存在しているか判断する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            For ii As Integer = 0 To Me.Count - 1
                If Me.Item(ii).IsError Then
                    Return True
                End If
            Next
            ' An empty collection also reaches this line, so it never reports an error; IsEdited
            ' below behaves the same way.
            Return False
        End Function

        ''' <summary>
        ''' １件以上編集されているか判断する
        ''' </summary>
        ''' <returns>True:編集されている False:編集されていない</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            For ii As Integer = 0 To Me.Count - 1
                If Me.Item(ii).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class

End Namespace
