' Provides a typed list of supported-version records, built on CollectionBase. Add, Item, IndexOf,
' Insert, Remove and Contains each cast or forward to the inner IList. Copy and Equals work
' element by element. Copy calls each element's Copy. Equals compares positions pairwise through
' the element's typed Equals, so order matters and contents, not references, decide the result.
Imports System.Xml.Serialization


Namespace Version

    ''' <summary>
    ''' サポートバージョン一覧
    ''' </summary>
    <XmlType(Namespace:="DataObjectV64s.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits CollectionBase

        ''' <summary>
        ''' リストに要素を追加します。
        ''' </summary>
        ''' <param name="value">要素（要素クラス）</param>
        ''' <returns>追加されたリスト内のインデックスが返ります。</returns>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            ' Returns the zero-based position the element was stored at. On an empty list this is
            ' 0.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' リスト内のインデックスから要素を取得・設定します。
        ''' </summary>
        ''' <param name="index">リスト内のインデックス（Integer）</param>
        ''' <value>設定する要素（要素クラス）</value>
        ''' <returns>取得する要素（要素クラス）</returns>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                ' The stored object is cast back to the element type. An index outside 0 to
                ' Count-1 throws rather than returning Nothing.
                Return CType(MyBase.List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal value As COpenAPISupportVersion)
                MyBase.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' リストから要素を検索します。
        ''' </summary>
        ''' <param name="value">値（要素クラス）</param>
        ''' <returns>見つかった場合、リスト内のインデックス番号（Integer）。<br/>
        ''' 見つからない場合、-1 がセットされます。
        ''' </returns>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            ' The search goes through Object.Equals, which the element class overloads but does
            ' not override. A separate record with equal contents is therefore not found, and the
            ' result is -1.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' リスト[index]に要素を追加します。
        ''' </summary>
        ''' <param name="index">設定先のindex（Integer）</param>
        ''' <param name="value">要素（要素クラス）
        ''' </param>
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' リストから要素を削除します。
        ''' </summary>
        ''' <param name="value">要素（要素クラス）</param>
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            ' Matching is by reference, as in IndexOf. An equal-looking copy does not remove the
            ' stored instance.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 要素の存在チェック
        ''' </summary>
        ''' <param name="value">要素（要素クラス）</param>
        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            ' Uses the same reference match as IndexOf, so a copy of a stored record gives False.
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns>コピーされたクラスインスタンス</returns>
        Public Function Copy() As COpenAPISupportVersionList
            ' The result is a new list whose elements are new objects, so changing it leaves this
            ' list untouched. Every element must be non-Nothing, because each one's Copy is
            ' called.
            Dim newObject As New COpenAPISupportVersionList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                newObject.Add(Me.Item(i).Copy)
            Next
            Return newObject
        End Function

        ''' <summary>
        ''' Two lists are equal only when they have the same count and equal records at every index.
        ''' For example, [A, B] against [B, A] gives False. Two empty lists give True.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' This calls the element class's typed Equals, so records are compared by their
                ' version values. The element at index i in objInfo must be non-Nothing.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

    End Class


End Namespace
