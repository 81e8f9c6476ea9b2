' Gives a strongly typed list of Comsumable.CConsumable on top of CollectionBase, so callers get
' typed items and XmlSerializer can fill it through the Integer indexer and Add. Every member
' forwards to the inherited List, so the CollectionBase checks apply: Add, Insert and the Item
' setter reject Nothing with ArgumentNullException. Copy and Equals treat the list as ordered,
' copying and comparing items position by position.
Imports System.Xml.Serialization

Namespace AdminInfo
    ''' <summary>
    ''' CConsumableコレクション
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(Namespace:="DataObjectV74.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits CollectionBase

#Region "デフォルトプロパティの定義"
        ''' <summary>
        ''' デフォルトプロパティの定義
        ''' </summary>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As Comsumable.CConsumable
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' inner list.
                Return CType(Me.List.Item(index), Comsumable.CConsumable)
            End Get
            Set(ByVal value As Comsumable.CConsumable)
                Me.List.Item(index) = value
            End Set
        End Property
#End Region

#Region "Addメソッドの定義"
        ''' <summary>
        ''' Addメソッドの定義
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加した位置のインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As Comsumable.CConsumable) As Integer
            ' Items are appended at the end, so the returned index equals Count before the call.
            ' For example, it returns 2 when the list already held two items.
            Return (Me.List.Add(value))
        End Function
#End Region

#Region "IndexOfメソッドの定義"
        ''' <summary>
        ''' IndexOfメソッドの定義
        ''' </summary>
        ''' <param name="value">特定するオブジェクト</param>
        ''' <returns>コレクション内にあればそのインデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As Comsumable.CConsumable) As Integer
            ' Matching goes through Object.Equals(Object) on the items, not the typed Equals
            ' overload. It therefore finds only the same instance unless CConsumable overrides
            ' that method, and it returns -1 when nothing matches.
            Return (Me.List.IndexOf(value))
        End Function
#End Region

#Region "Insertメソッドの定義"
        ''' <summary>
        ''' Insertメソッドの定義
        ''' </summary>
        ''' <param name="index">挿入する位置のインデックス</param>
        ''' <param name="value">挿入するコレクション</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As Comsumable.CConsumable)
            Me.List.Insert(index, value)
        End Sub
#End Region

#Region "Removeメソッドの定義"
        ''' <summary>
        ''' Removeメソッドの定義
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As Comsumable.CConsumable)
            ' CollectionBase throws ArgumentException when value is not in the list, so check
            ' Contains first if the item may be absent.
            Me.List.Remove(value)
        End Sub
#End Region

#Region "Containsメソッドの定義"
        ''' <summary>
        ''' Containsメソッドの定義
        ''' </summary>
        ''' <param name="value">オブジェクトを格納しているか</param>
        ''' <returns>TRUE:格納している</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As Comsumable.CConsumable) As Boolean
            Return (Me.List.Contains(value))
        End Function
#End Region

#Region " Copy メソッド "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CConsumableList
            Dim objInfo As New CConsumableList()
            Dim intLoop As Integer
            ' For an empty list Count - 1 is -1, so the loop body never runs and an empty copy is
            ' returned.
            For intLoop = 0 To Count - 1
                objInfo.Add(Me.Item(intLoop).Copy())
            Next
            Return objInfo

        End Function
#End Region

#Region " Equals メソッド "
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>比較結果(True:同一 False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
            Dim objCompareInfo As CConsumableList
            Dim intLoop As Integer
            objCompareInfo = CType(objInfo, CConsumableList)

            ' A Nothing argument yields False instead of an exception.
            If objCompareInfo Is Nothing Then
                Return False
            End If
            If objCompareInfo.Count <> Me.Count Then
                Return False
            End If
            For intLoop = 0 To Count - 1
                ' Order matters here. Lists holding the same two items as [a, b] and [b, a]
                ' compare unequal unless a equals b.
                If Not objCompareInfo.Item(intLoop).Equals(Me.Item(intLoop)) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

    End Class
End Namespace
