' Typed list of CTonerStatus items built on CollectionBase, serialized under the PartStatus XML
' namespace. Each member forwards to the protected List, so CollectionBase's checks apply: a
' Nothing item is rejected and an index outside 0 to Count-1 throws ArgumentOutOfRangeException.
' Copy and Equals work item by item in index order.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV34.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatusList
        Inherits System.Collections.CollectionBase

#Region "Method"
        ''' <summary>インデックス指定されたアイテム取得/設定</summary>
        Default Public Property Item(ByVal index As Integer) As CTonerStatus
            Get
                Return CType(List.Item(index), CTonerStatus)
            End Get
            Set(ByVal Value As CTonerStatus)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>オブジェクトの追加</summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加されたオブジェクトのインデックス</returns>
        Public Function Add(ByVal value As CTonerStatus) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>オブジェクトのインデックス取得</summary>
        ''' <param name="value">オブジェクト</param>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CTonerStatus) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>オブジェクトの挿入</summary>
        ''' <param name="index">挿入位置のインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTonerStatus)
            List.Insert(index, value)
        End Sub

        ''' <summary>オブジェクトの削除</summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CTonerStatus)
            ' CollectionBase throws ArgumentException when the item is not in the list; IndexOf,
            ' Contains and Remove find items through Equals(Object) on the inner list, not through
            ' a typed Equals overload.
            List.Remove(value)
        End Sub

        ''' <summary>オブジェクトの存在確認</summary>
        ''' <param name="value">調べるオブジェクト</param>
        '''<returns>存在している場合に True</returns>
        Public Function Contains(ByVal value As CTonerStatus) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCTonerStatusListオブジェクト</returns>
        Public Function Copy() As CTonerStatusList
            Dim obj As New CTonerStatusList

            ' Builds a new list in the same order from each item's Copy(); an empty list gives an
            ' empty copy.
            For intLoopCounter As Integer = 0 To Me.Count - 1
                obj.Add(Me.Item(intLoopCounter).Copy)
            Next

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCTonerStatusListオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CTonerStatusList) As Boolean
            ' Shadows hides Object.Equals instead of overriding it, so a call made through an
            ' Object-typed variable still uses reference equality rather than this comparison.
            If objInfo Is Nothing Then
                Return (False)
            End If

            If objInfo.Count <> Me.Count Then
                Return (False)
            End If

            ' Order matters: lists [A, B] and [B, A] holding equal items return False. Each step
            ' calls the Equals of objInfo's item with this list's item at the same index.
            For intLoopCounter As Integer = 0 To Count - 1
                If objInfo.Item(intLoopCounter).Equals(Me.Item(intLoopCounter)) = False Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function
#End Region

    End Class
End Namespace
