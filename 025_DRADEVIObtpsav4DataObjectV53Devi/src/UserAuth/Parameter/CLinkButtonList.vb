' Typed list of CLinkButton items built on CollectionBase, whose inner list does the storage while
' these members only cast or forward to it. Copy and Equals walk the list by index and call each
' element's own Copy and Equals. A copied list therefore shares no button objects with the source,
' and two lists match only when they hold equal buttons in the same order.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' リンクボタンリスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.UserAuth.Parameter")> _
    Public Class CLinkButtonList
        Inherits CollectionBase

        ''' <summary>
        ''' インデクサー
        ''' </summary>
        ''' <param name="index">index</param>
        ''' <value>CLinkButton</value>
        ''' <returns>CLinkButton</returns>
        Public Default Property Item(ByVal index As Integer) As CLinkButton
            Get
                ' Entries arrive through the typed Add, Insert and setter, and CollectionBase
                ' throws ArgumentNullException for Nothing on those paths, so later code can call
                ' members on each element read here.
                Return CType(List.Item(index), CLinkButton)
            End Get
            Set(ByVal value As CLinkButton)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Addメソッド
        ''' </summary>
        ''' <param name="value">CLinkButton</param>
        ''' <returns>インデックス</returns>
        Public Function Add(ByVal value As CLinkButton) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOfメソッド
        ''' </summary>
        ''' <param name="value">CLinkButton</param>
        ''' <returns>一致したインデックス</returns>
        Public Function IndexOf(ByVal value As CLinkButton) As Integer
            ' IndexOf, Remove and Contains go through Object.Equals, not the typed Equals overload
            ' of CLinkButton. They therefore find a button by Object.Equals rather than by
            ' comparing Id, Name and Entry.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insertメソッド
        ''' </summary>
        ''' <param name="index">index</param>
        ''' <param name="value">CLinkButton</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CLinkButton)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removeメソッド
        ''' </summary>
        ''' <param name="value">CLinkButton</param>
        Public Sub Remove(ByVal value As CLinkButton)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Containsメソッド
        ''' </summary>
        ''' <param name="value">CLinkButton</param>
        ''' <returns>valueが見つかればTrue、見つからなければFalse</returns>
        Public Function Contains(ByVal value As CLinkButton) As Boolean
            Return List.Contains(value)
        End Function


        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CLinkButtonList
            Dim wObj As New CLinkButtonList
            For wIdx As Integer = 0 To Me.Count - 1
                ' Each element is copied with CLinkButton.Copy and added in source order; an empty
                ' list yields an empty new list.
                wObj.Add(Me(wIdx).Copy)
            Next

            Return wObj
        End Function

        ''' <summary>
        ''' 等価比較を実行します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:等しい False:それ以外</returns>
        Public Overloads Function Equals(ByVal objInfo As CLinkButtonList) As Boolean
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False

            For wIdx As Integer = 0 To Me.Count - 1
                ' The counts already match, so index wIdx exists in both lists, and the first
                ' unequal pair ends the loop. Two empty lists return True without entering it.
                If Not objInfo(wIdx).Equals(Me(wIdx)) Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class

End Namespace
