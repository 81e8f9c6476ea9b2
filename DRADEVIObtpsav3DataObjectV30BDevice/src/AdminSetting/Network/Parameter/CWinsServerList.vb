' A typed CollectionBase of CWinsServer entries. Add, Insert, Remove, IndexOf and Contains pass
' straight to the inner list, while Copy, Equals and the two lookups walk it by position. Copy and
' Equals give CWins a deep copy and a value comparison of the whole list. GetItemByIndex and
' GetItemByPriority return the first entry whose field matches.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

Namespace AdminSetting.Network.Parameter

    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CWinsServerList
        Inherits System.Collections.CollectionBase

#Region "インデクサ関連"
        ''' <summary>
        ''' CWinsServerListクラスのインデクサ値取得メソッドです
        ''' </summary>
        ''' <param name="index">インデクサ値</param>
        ''' <value>CWinsServerクラスのインスタンス</value>
        ''' <returns>CWinsServerクラスのインスタンス</returns>
        Default Public Property Item(ByVal index As Integer) As CWinsServer
            Get
                ' An index outside 0..Count-1 throws ArgumentOutOfRangeException, and CType throws
                ' InvalidCastException if a non-CWinsServer was stored through the untyped IList
                ' view.
                Return CType(List.Item(index), CWinsServer)
            End Get
            Set(ByVal Value As CWinsServer)
                List.Item(index) = Value
            End Set
        End Property
#End Region

#Region "Add"
        ''' <summary>
        ''' CWinsServerListクラスのアイテム追加メソッドです
        ''' </summary>
        ''' <param name="Value">追加するCWinsServerオブジェクト</param>
        ''' <returns>Listにおける追加したアイテムのインデックス値</returns>
        Public Function Add(ByVal Value As CWinsServer) As Integer
            ' Returns the new element's position, which equals the old Count; CollectionBase
            ' rejects Nothing with ArgumentNullException.
            Return List.Add(Value)
        End Function

#End Region

#Region "IndexOf"
        ''' <summary>
        ''' CWinsServerListクラスのインデックス取得メソッドです
        ''' </summary>
        ''' <param name="value">検索対象のCWinsServerオブジェクト</param>
        ''' <returns>検索結果として得られたインデックス値(発見できない場合は-1が返る)</returns>
        Public Function IndexOf(ByVal value As CWinsServer) As Integer
            ' Matches by reference because CWinsServer does not override Object.Equals, so a
            ' value-equal object made by Copy gives -1.
            Return List.IndexOf(value)
        End Function
#End Region

#Region "Insert"
        ''' <summary>
        ''' CWinsServerListクラスの指定位置へのアイテム挿入メソッドです
        ''' </summary>
        ''' <param name="index">挿入する位置(0～要素数)</param>
        ''' <param name="value">追加するCWinsServerオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CWinsServer)
            ' index may range from 0 to Count; passing Count appends.
            List.Insert(index, value)
        End Sub
#End Region

#Region "Remove"
        ''' <summary>
        ''' CWinsServerListクラスのアイテム削除メソッドです
        ''' </summary>
        ''' <param name="value">取り除かれるCWinsServerオブジェクト</param>
        Public Sub Remove(ByVal value As CWinsServer)
            ' Also matches by reference; CollectionBase throws ArgumentException when the object
            ' is not in the list.
            List.Remove(value)
        End Sub

#End Region

#Region "Contains"
        ''' <summary>
        ''' CWinsServerListクラスのアイテム存在チェックメソッドです
        ''' </summary>
        ''' <param name="value">検索対象のCWinsServerオブジェクト</param>
        ''' <returns>True(存在する) : False(存在しない)</returns>
        Public Function Contains(ByVal value As CWinsServer) As Boolean
            Return List.Contains(value)
        End Function
#End Region

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーしたCWinsServerList</returns>
        Public Function Copy() As CWinsServerList

            Dim myList As CWinsServerList = New CWinsServerList

            Dim i As Integer
            For i = 0 To Count - 1
                ' Each element's Copy is added in the same order, so the new list shares no
                ' CWinsServer instances with this one.
                myList.Add(Me(i).Copy())
            Next i

            Return myList
        End Function

        ''' <summary>
        ''' 一致確認
        ''' </summary>
        ''' <param name="objInfo">CWinsServerListオブジェクト</param>
        ''' <returns>True(一致) : False(不一致) </returns>
        Public Overloads Function Equals(ByVal objInfo As CWinsServerList) As Boolean

            ' A Nothing argument returns False instead of throwing.
            If objInfo Is Nothing Then Return False
            If Not (objInfo.Count = Count) Then Return False
            Dim i As Integer
            ' Order matters: the same servers in a different order compare unequal.
            For i = 0 To Count - 1
                ' Uses CWinsServer's value Equals, so two separately built lists with matching
                ' fields are equal.
                If Not (objInfo(i).Equals(Me.Item(i))) Then Return False
            Next i

            Return True
        End Function

        ''' <summary>
        ''' Indexの設定されたCWinsServerオブジェクトの取得メソッドです
        ''' </summary>
        ''' <param name="_Index">取得したいCWinsServerオブジェクトのIndex</param>
        ''' <returns>CWinsServerオブジェクトの参照値</returns>
        Public Function GetItemByIndex(ByVal _Index As String) As CWinsServer

            Dim i As Integer

            For i = 0 To Count - 1
                ' VB string = compares text, and Nothing matches "". The live element is returned,
                ' not a copy, so changes through it alter this list.
                If Me(i).Index = _Index Then
                    Return Me(i)
                End If
            Next i

            ' No match, including on an empty list, gives Nothing, which callers must test for.
            Return Nothing

        End Function

        ''' <summary>
        ''' Priorityの設定されたCWinsServerオブジェクトの取得メソッドです
        ''' </summary>
        ''' <param name="_Priority">取得したいCWinsServerオブジェクトのPriority</param>
        ''' <returns>CWinsServerオブジェクトの参照値</returns>
        Public Function GetItemByPriority(ByVal _Priority As String) As CWinsServer
            Dim i As Integer

            For i = 0 To Count - 1
                ' The first match wins when duplicates exist; with two "Primary" entries, the
                ' earlier one is returned.
                If Me(i).Priority = _Priority Then
                    Return Me(i)
                End If
            Next i

            Return Nothing
        End Function

    End Class
End Namespace
