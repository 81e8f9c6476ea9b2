' Keeps an ordered list of CContentSetting entries on top of CollectionBase and adds typed access,
' a whole-list copy, a comparison and status checks. Copy and Equals walk the list by index and
' hand each element to that element's own Copy or Equals, so order matters. IsError and IsEdited
' scan each element's edit flag and stop at the first hit.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' コンテンツ情報リストを定義するクラス<br/>
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CContentSettingCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <value>CContentSettingのインスタンス</value>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CContentSetting
            Get
                ' The stored object is cast back to CContentSetting. An index outside 0 to Count-1
                ' makes the underlying list throw ArgumentOutOfRangeException.
                Return CType(Me.List(index), CContentSetting)
            End Get
            Set(ByVal Value As CContentSetting)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 項目追加処理<br/>
        ''' </summary>
        ''' <param name="value">追加するCContentSettingのインスタンス</param>
        ''' <returns>追加したインデックス位置</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CContentSetting) As Integer
            ' Returns the zero-based position of the new item, which equals the count before the
            ' call.
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' インデックス特定処理
        ''' </summary>
        ''' <param name="value">CContentSettingのインスタンス</param>
        ''' <returns>該当があった場合、その位置</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CContentSetting) As Integer
            ' Matching goes through Object.Equals, which CContentSetting does not override. Only
            ' the same instance is found, not an equal copy, and -1 means no match.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 項目挿入処理<br/>
        ''' </summary>
        ''' <param name="index">挿入する位置</param>
        ''' <param name="value">挿入するCContentSettingのインスタンス</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CContentSetting)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 項目削除処理<br/>
        ''' </summary>
        ''' <param name="value">CContentSettingのインスタンス</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CContentSetting)
            ' Like IndexOf, removal matches by instance, so passing a copied entry does not remove
            ' the original.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 項目包含検索<br/>
        ''' </summary>
        ''' <param name="value">検索するCContentSettingのインスタンス</param>
        ''' <returns>包含する場合 True</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CContentSetting) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CContentSettingCollection
            Dim objInfo As New CContentSettingCollection()

            For i As Integer = 0 To Count() - 1
                ' Each element is cloned through CContentSetting.Copy, so changes to the new
                ' list's entries leave this list's entries untouched.
                objInfo.Add(Me.Item(i).Copy())
            Next

            Return (objInfo)
        End Function

        ''' <summary>
        ''' 同一性評価<br/>
        ''' 引数のインスタンスと内容について同一かを評価する
        ''' </summary>
        ''' <param name="objInfo">評価対象のインスタンス</param>
        ''' <returns>評価結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function [Equals](ByVal objInfo As CContentSettingCollection) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            End If
            ' Lists of different lengths can never match, so length is checked before any element
            ' is compared.
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If

            For i As Integer = 0 To Count() - 1
                ' The element comparison checks ContentNo, Entry and Content but not EditFlag. Two
                ' lists that differ only in edit flags count as equal.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function

        ''' <summary>
        ''' エラーの状態かどうかを判定
        ''' </summary>
        ''' <returns>エラーである場合 True</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' An empty list returns False. Example: flags Registered then OnError give True on the
            ' second element.
            For i As Integer = 0 To Count() - 1
                If Me.Item(i).IsError() Then
                    Return True
                End If
            Next

            Return (False)
        End Function

        ''' <summary>
        ''' 編集状態かどうかを判定
        ''' </summary>
        ''' <returns>編集状態である場合 True</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Example: flags Registered, Deleted, NotRegistered give True at index 1, because
            ' Deleted counts as an edit. An empty list gives False.
            For i As Integer = 0 To Count() - 1
                If Me.Item(i).IsEdited() Then
                    Return True
                End If
            Next

            Return (False)
        End Function
    End Class
End Namespace
